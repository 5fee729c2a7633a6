Imports FirebirdSql.Data.FirebirdClient
Imports FirebirdSql.Data.Services

Partial Public Class FSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Repairs the open database as "gfix -mend -full -ignore" does, through Firebird's validation
    ''' service, with the settings the program's connection was opened with. The engine validates
    ''' only a database that no one else has attached, so the connection is closed first; the next
    ''' query opens it again. mOutput gets what the service reports (empty for a sound database).
    ''' </summary>
    Public Function mRepairDatabase(ByRef mOutput As String) As Boolean
        Dim sb As New FbConnectionStringBuilder(Firebird.myConnection.ConnectionString)
        Dim mOut As String = ""
        ' The service asks for a password even when embedded.
        sb.Password = Firebird.Password
        Dim mValidation As New FbValidation(sb.ToString)
        mValidation.Options = FbValidationFlags.MendDatabase Or FbValidationFlags.Full Or FbValidationFlags.IgnoreChecksum
        AddHandler mValidation.ServiceOutput, Sub(s, ev) mOut = mOut & ev.Message & vbCrLf
        CloseSQLConnection()
        Try
            mValidation.Execute()
            Return True
        Catch ex As Exception
            mOut = mOut & ex.Message
            Return False
        Finally
            mOutput = mOut
        End Try
    End Function

End Class
