' Shared helpers used across the program: creating a folder, looking up localized text, and
' localizing a form through SubLokal, plus generating random numbers and strings, replacing text
' and converting dates. Lng, Lng2 and Lng3 search the two-row tables LngTmp, LngTmp2 and LngTmp3.
' Row 0 holds bracketed uppercase keys and row 1 holds the texts. Those tables must be filled
' before any lookup, and Lng2 and Lng3 fall back to Lng. TagLng and LokalForm build on Lng, so the
' main table drives form captions.
Imports System.Security.Cryptography
Imports System.IO
Imports System.Drawing.Printing
Imports FirebirdSql.Data.FirebirdClient

Module Functions

    Private INet As Integer
    Private INetConn As Integer
    Private RC As Boolean
    Private Const INTERNET_SERVICE_FTP As Integer = 1

    Private Declare Function InternetCloseHandle Lib "wininet.dll" (ByVal HINet As Integer) As Integer
    Private Declare Function InternetOpen Lib "wininet.dll" Alias "InternetOpenA" (ByVal sAgent As String, ByVal lAccessType As Integer, ByVal sProxyName As String, ByVal sProxyBypass As String, ByVal lFlags As Integer) As Integer
    Private Declare Function InternetConnect Lib "wininet.dll" Alias "InternetConnectA" (ByVal hInternetSession As Integer, ByVal sServerName As String, ByVal nServerPort As Integer, ByVal sUsername As String, ByVal sPassword As String, ByVal lService As Integer, ByVal lFlags As Integer, ByVal lContext As Integer) As Integer
    Private Declare Function FtpGetFile Lib "wininet.dll" Alias "FtpGetFileA" (ByVal hFtpSession As Integer, ByVal lpszRemoteFile As String, ByVal lpszNewFile As String, ByVal fFailIfExists As Boolean, ByVal dwFlagsAndAttributes As Integer, ByVal dwFlags As Integer, ByVal dwContext As Integer) As Boolean
    Private Declare Function FtpPutFile Lib "wininet.dll" Alias "FtpPutFileA" (ByVal hFtpSession As Integer, ByVal lpszLocalFile As String, ByVal lpszRemoteFile As String, ByVal dwFlags As Integer, ByVal dwContext As Integer) As Boolean
    Private Declare Function InternetOpen Lib "wininet.dll" Alias "InternetOpenA" (ByVal sAgent As String, ByVal lAccessType As Long, ByVal sProxyName As String, ByVal sProxyBypass As String, ByVal lFlags As Long) As Long
    Private Declare Function InternetConnect Lib "wininet.dll" Alias "InternetConnectA" (ByVal hInternetSession As Long, ByVal sServerName As String, ByVal nServerPort As Integer, ByVal sUserName As String, ByVal sPassword As String, ByVal lService As Long, ByVal lFlags As Long, ByVal lContext As Long) As Long
    Private Declare Function FtpPutFile Lib "wininet.dll" Alias "FtpPutFileA" (ByVal hConnect As Long, ByVal lpszLocalFile As String, ByVal lpszNewRemoteFile As String, ByVal dwFlags As Long, ByVal dwContext As Long) As Boolean

    Private DES As New TripleDESCryptoServiceProvider()
    Private MD5 As New MD5CryptoServiceProvider()
    Private password As String = "YOUR-PASSWORD"

    ''' <summary>
    ''' Dir with the Directory attribute returns an empty string when the folder is absent, so only
    ''' a missing folder is created. On Error Resume Next hides any MkDir failure, such as a missing
    ''' parent folder, from the caller.
    ''' </summary>
    Public Sub CreateAdresar(ByVal Adresar As String)

        On Error Resume Next

        If Dir(Adresar, FileAttribute.Directory) = "" Then

            MkDir(Adresar)

        End If

        On Error GoTo 0

    End Sub


    ''' <summary>
    ''' Only the direct members of the form's Controls collection are passed to SubLokal, so how
    ''' nested controls are handled depends on SubLokal.
    ''' </summary>
    Public Sub LokalForm(ByVal mForm As Form)

        Dim mCount As Integer

        ' A form with an empty Tag keeps its current caption.
        If mForm.Tag <> "" Then mForm.Text = Lng(mForm.Tag)

        For mCount = 0 To mForm.Controls.Count - 1

            SubLokal(mForm.Controls(mCount))

        Next

    End Sub

    ''' <summary>
    ''' The key is normalized before the search, so "save", "[save" and "[SAVE]" all become
    ''' "[SAVE]". The scan is linear and the first matching entry wins. With no match the result
    ''' stays "".
    ''' </summary>
    Public Function Lng(ByVal mID As String) As Object

        Dim mCount As Long
        Dim mID2 As String

        Lng = ""
        mID2 = mID

        On Error GoTo Err1

        If Left(mID2, 1) <> "[" Then mID2 = "[" & mID2

        If Right(mID2, 1) <> "]" Then mID2 = mID2 & "]"

        mID2 = UCase(mID2)

        ' UBound raises an error if LngTmp has not been allocated. Control then goes to Err1,
        ' which shows the message and returns "".
        For mCount = 0 To UBound(LngTmp, 2)

            If mID2 = LngTmp(0, mCount) Then

                Lng = LngTmp(1, mCount)

                Exit Function

            End If

        Next mCount

' Err1 is also reached when the loop ends without a match. Err.Number is then 0, so no message
' appears.
Err1:
        If Err.Number <> 0 Then MsgBox("Došlo k chybě v souboru lokalizace: " & Err.Description & " (" & Err.LastDllError & ")", vbCritical, "Chyba programu") : Err.Clear()

    End Function

    ''' <summary>
    ''' This uses the same lookup as Lng, but on LngTmp2. A missed key or any exception falls back
    ''' to Lng. A matched key whose text is empty returns "" through Exit Function, before the
    ''' fallback is tried.
    ''' </summary>
    Public Function Lng2(ByVal mID As String) As Object

        Dim mCount As Long
        Dim mID2 As String

        Lng2 = ""
        mID2 = mID

        Try
            If Left(mID2, 1) <> "[" Then mID2 = "[" & mID2

            If Right(mID2, 1) <> "]" Then mID2 = mID2 & "]"

            mID2 = UCase(mID2)

            For mCount = 0 To UBound(LngTmp2, 2)


                If mID2 = LngTmp2(0, mCount) Then

                    Lng2 = LngTmp2(1, mCount)

                    Exit Function

                End If

            Next mCount

            If Lng2 = "" Then Lng2 = Lng(mID)

        Catch
            If Lng2 = "" Then Lng2 = Lng(mID)
        End Try

    End Function

    ''' <summary>
    ''' This mirrors Lng2 but searches LngTmp3, with the same fallback to Lng.
    ''' </summary>
    Public Function Lng3(ByVal mID As String) As Object

        Dim mCount As Long
        Dim mID2 As String

        Lng3 = ""
        mID2 = mID

        Try
            If Left(mID2, 1) <> "[" Then mID2 = "[" & mID2

            If Right(mID2, 1) <> "]" Then mID2 = mID2 & "]"

            mID2 = UCase(mID2)

            For mCount = 0 To UBound(LngTmp3, 2)


                If mID2 = LngTmp3(0, mCount) Then

                    Lng3 = LngTmp3(1, mCount)

                    Exit Function

                End If

            Next mCount

            If Lng3 = "" Then Lng3 = Lng(mID)

        Catch
            If Lng3 = "" Then Lng3 = Lng(mID)
        End Try

    End Function

    ' vygenerovani unikatniho cisla pro pro vlozeni vaz. hlas.

    Public Function GenerCislo() As String

        ' In VB.NET all five variables in this Dim are Integer.
        Dim N1, N2, N3, N4, N5 As Integer
        Dim BigNum As String
        Randomize()
        ' Rnd returns a value in [0,1), so each of N1 to N5 is between 1 and 999.
        N1 = Int((999 * Rnd()) + 1)
        N2 = Int((999 * Rnd()) + 1)
        N3 = Int((999 * Rnd()) + 1)
        N4 = Int((999 * Rnd()) + 1)
        N5 = Int((999 * Rnd()) + 1)


        ' ekucharka_id 12 20171171
        BigNum = Left(App.Ekucharka_ID, 12) & DateAndTime.Day(Now()) & Month(Now()) & Year(Now()) & Hour(Now()) & Minute(Now()) & Second(Now()) & N1 & 0 & N2 & 0 & N3 & 0 & N4 & 0 & N5
        GenerCislo = BigNum

    End Function

    ' vygenerovani nahodneho retezce pro frmVazneHlasovani

    Public Function GenerString(ByVal mCount As Integer) As String
        ' Codes outside 48–57, 65–90 and 97–122 (digits and ASCII letters) are rejected.
        ' Decrementing n repeats that step, so the result has exactly mCount characters, and
        ' mCount of 0 or less gives "".
        Dim n As Integer
        Dim mstr As String = ""
        For n = 1 To mCount
            Randomize()
            Dim iRR As Integer = Int((122 * Rnd()) + 1)
            If iRR > 122 Or (iRR > 90 And iRR < 97) Or (iRR > 57 And iRR < 65) Or iRR < 48 Then
                n -= 1
            Else
                mstr = mstr & Chr(iRR)
            End If
        Next
        GenerString = mstr
    End Function

    Public Function ReplacedString(ByVal mString As String, ByVal mOldChar As String, ByVal mNewChar As String) As String

        Dim mPos As Double
        Dim mStart As Double
        Dim mText As String

        mText = mString

        ' The search goes on after each inserted replacement and is case-sensitive, e.g. "a,b,c"
        ' with "," and ";" takes two passes to give "a;b;c". An empty search text replaces nothing.
        mStart = 1
        Do While mOldChar <> "" AndAlso InStr(mStart, mText, mOldChar, vbBinaryCompare)

            mPos = InStr(mStart, mText, mOldChar, vbBinaryCompare)

            ' The text before the match, the replacement and the text after the match are joined.
            ' For "a,b,c" with the match at 2, this gives "a" & ";" & "b,c".
            mText = Left(mText, mPos - 1) & mNewChar & Right(mText, Len(mText) - (mPos + (Len(mOldChar) - 1)))
            ' The search resumes after the inserted text, so a replacement that contains the
            ' search text is not matched again.
            mStart = mPos + Len(mNewChar)

        Loop

        ReplacedString = mText

    End Function

    ''' <summary>
    ''' This keeps a trailing "..." or ":" from the control's current text on the localized value.
    ''' "..." is checked first.
    ''' </summary>
    Public Function TagLng(ByVal mTag As String, ByVal mText As String) As String

        If Right(mText, 3) = "..." Then

            TagLng = Lng(mTag) & "..."

        ElseIf Right(mText, 1) = ":" Then

            TagLng = Lng(mTag) & ":"

        Else

            TagLng = Lng(mTag)

        End If

    End Function

    ''' <summary>
    ''' With exactly two dots, a "dd.mm.yyyy" string becomes "yyyymmdd". Any other input is treated
    ''' as an eight-character "yyyymmdd" and becomes "dd.mm.yyyy". Parts are not padded, so
    ''' "5.3.2024" gives "202435".
    ''' </summary>
    Public Function EKConversionDate(ByVal DateText As String) As String

        Dim mArray() As String

        mArray = Split(DateText, ".", , vbBinaryCompare)

        If UBound(mArray) = 2 Then

            EKConversionDate = mArray(2) & mArray(1) & mArray(0)

        Else

            EKConversionDate = Right(DateText, 2) & "." & Mid(DateText, 5, 2) & "." & Left(DateText, 4)

        End If

    End Function
End Module
