''' <summary>
''' Wraps the WinInet FTP functions through Declare imports: Connect opens an internet session and
''' an FTP connection on port 21 and keeps both handles in fields, UploadFile sends a local file
''' over that connection, and Close releases the handles. Connect must run before UploadFile, which
''' uses the stored connection handle, and Close comes last. The Declare functions bind the ANSI
''' entry points, so string arguments are marshalled as ANSI.
''' </summary>
Public Class clsFtpClient ' Implementuje metody a vlastnosti pro práci s WinInet API
    Private Declare Function InternetCloseHandle Lib "wininet.dll"(ByVal HINet As IntPtr) As Integer
    Private Declare Function InternetOpen Lib "wininet.dll" Alias "InternetOpenA"(ByVal sAgent As String, _
                                                                                 ByVal lAccessType As Integer, ByVal sProxyName As String, _
                                                                                 ByVal sProxyBypass As String, ByVal lFlags As Integer _
                                                                                 ) _
                                                                                  As IntPtr
    Private Declare Function InternetConnect Lib "wininet.dll" Alias "InternetConnectA"(ByVal hInternetSession As IntPtr, _
                                                                                       ByVal sServerName As String, ByVal nServerPort As Integer, _
                                                                                       ByVal sUsername As String, ByVal sPassword As String, _
                                                                                       ByVal lService As Integer, ByVal lFlags As Integer, _
                                                                                       ByVal lContext As IntPtr) As IntPtr
    Private Declare Function FtpPutFile Lib "wininet.dll" Alias "FtpPutFileA"(ByVal hFtpSession As IntPtr, _
                                                                              ByVal lpszLocalFile As String, _
                                                                              ByVal lpszRemoteFile As String, _
                                                                              ByVal dwFlags As Integer, _
                                                                              ByVal dwContext As IntPtr) _
                                                                              As Boolean

    ''' <summary>
    ''' Session handle from InternetOpen; INetConn is opened from it.
    ''' </summary>
    Private INet As IntPtr ' ID spojení relace
    Private INetConn As IntPtr ' ID spojení s FTP serverem
    Private RC As Boolean ' Proměnná pro testování návratových kódů funkcí
    Private sFtpHost As String
    Private sFtpUser As String
    Private sFtpPassword As String

    ''' <summary>
    ''' Stores the arguments in the fields above, then opens the session and the connection.
    ''' </summary>
    Public Function Connect(ByVal sHost As String, ByVal sUser As String, ByVal sPassword As String) As Integer

        sFtpHost = sHost
        sFtpUser = sUser
        sFtpPassword = sPassword

        ' Inicializovat spojení
        INet = InternetOpen("Selnelin FTP Control", 1, _
                            vbNullString, vbNullString, 0)

        INetConn = InternetConnect(INet, sHost, 21, _
                                   sUser, sPassword, 1, _
                                   0, IntPtr.Zero)
        ' The handle is masked into a non-negative Integer; a failed connection yields a zero
        ' handle and so returns 0.
        Connect = CInt(INetConn.ToInt64() And Integer.MaxValue)
    End Function

    Public Function UploadFile(ByVal sSourceFilePath As String, ByVal sDestinationFilePath As String, Optional ByRef sError As String = "") As Integer

        Try
            ' CInt of the Boolean result gives -1 on success and 0 on failure; a caught exception
            ' leaves the default 0.
            UploadFile = CInt(FtpPutFile(INetConn, sSourceFilePath, sDestinationFilePath, 0, IntPtr.Zero))

            Exit Function
        Catch
        End Try
    End Function

    ''' <summary>
    ''' The connection handle is closed before the session handle it was opened from.
    ''' </summary>
    Public Sub Close()
        ' Uzavřít spojení
        InternetCloseHandle(INetConn)
        InternetCloseHandle(INet)
    End Sub
End Class
