' Stand-in for Microsoft.VisualBasic.Compatibility (the VB6 compatibility library), which is not to be had
' here. Only the member that ExternalProcedures.vb uses: VB6.FixedLengthString with its Value.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    Public Class FixedLengthString

        Private mLength As Integer
        Private mValue As String

        Public Sub New(ByVal length As Integer)
            mLength = length
            mValue = New String(ChrW(0), length)
        End Sub

        ' The text, always padded with spaces or cut to the fixed length.
        Public Property Value() As String
            Get
                Return mValue
            End Get
            Set(ByVal v As String)
                If v Is Nothing Then v = ""
                mValue = Strings.Left(v & New String(" "c, mLength), mLength)
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return mValue
        End Function

    End Class

End Namespace
