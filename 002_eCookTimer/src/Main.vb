' Shared helpers for the timer: module-level state that the forms read and write, WAV playback
' through the Windows PlaySound call, two-digit padding, and a simple key=value settings reader
' and writer. GetINIFile and SetINIFile both read the whole file as windows-1250 and split it on
' CRLF, and the writer saves with the same encoding.
Imports System.IO
Imports System.Runtime.InteropServices

Module Main
    Private Declare Auto Function PlaySound Lib "winmm.dll" _
          (ByVal lpszSoundName As String, _
           ByVal hModule As Int32, _
           ByVal dwFlags As Int32) As Int32

    ''' <summary>
    ''' Marks the first argument as a file path. Because SND_ASYNC is not set, the call returns only
    ''' after the sound has finished.
    ''' </summary>
    Private Const SND_FILENAME As Int32 = &H20000

    Public mValueMinute As Integer
    Public mValueSecond As Integer
    Public mName As String

    Public EncodeWin As Text.Encoding = Text.Encoding.GetEncoding("windows-1250")


    Public Function DoplnMisto(ByVal mText As String, ByVal mPocetMist As Integer) As String
        ' Adds one leading zero when the text is shorter than two characters, so "7" becomes "07"
        ' and "12" is returned unchanged.
        If Len(mText) < 2 Then mText = "0" & mText
        Return mText
    End Function

    Public Function PlayWav(ByVal fileFullPath As String) As Boolean
        Dim ret As Int32 = 0

        Try
            ' Any exception from the native call is swallowed, so a failed call returns False,
            ' just as a zero result does.
            ret = PlaySound(fileFullPath, 0, SND_FILENAME)
        Catch
        End Try
        Return ret <> 0
    End Function

    Public Function GetINIFile(ByVal mFileName As String, ByVal mParam As String, Optional ByVal mDefaulValue As String = "") As String
        Dim mValue As String = ""

        If File.Exists(mFileName) Then
            Dim fileText As String = My.Computer.FileSystem.ReadAllText(mFileName, EncodeWin)
            ' načtení obsahu s dříve specifikovaným kodováním
            Dim aRows() As String = Split(fileText, vbCrLf)
            Dim c As Long
            For c = 0 To UBound(aRows)
                ' The key is matched as a case-insensitive prefix, and each match overwrites
                ' mValue, so the last matching line wins. The value is whatever follows the key
                ' plus one separator character: "alarmfile=C:\a.wav" has 18 characters, so the
                ' rightmost 18 - 10 = 8 are kept, giving "C:\a.wav".
                If UCase(Left(aRows(c), Len(mParam))) = UCase(mParam) Then
                    mValue = Right(aRows(c), Len(aRows(c)) - (Len(mParam) + 1))
                End If
            Next c
        Else
            MsgBox("Soubor '" & mFileName & "' nebyl nalezen!", MsgBoxStyle.Critical, "Chyba")
        End If

        ' An empty stored value is treated like a missing key.
        If mValue = "" Then mValue = mDefaulValue
        Return mValue
    End Function


    Public Function SetINIFile(ByVal mFileName As String, ByVal mParam As String, ByVal mValue As String) As String
        Dim mChyba As String = ""

        If File.Exists(mFileName) Then
            Dim fileText As String = My.Computer.FileSystem.ReadAllText(mFileName, EncodeWin)
            Dim aRows() As String = Split(fileText, vbCrLf)
            Dim c As Long
            Dim mNewText As String = ""
            For c = 0 To UBound(aRows)
                ' Matching lines are rebuilt from the key as passed. CRLF is added only between
                ' rows, so the row count stays the same.
                If UCase(Left(aRows(c), Len(mParam))) = UCase(mParam) Then
                    mNewText = mNewText & mParam & "=" & mValue
                Else
                    mNewText = mNewText & aRows(c)
                End If
                If c < UBound(aRows) Then mNewText = mNewText & vbCrLf
            Next c
            My.Computer.FileSystem.WriteAllText(mFileName, mNewText, False, EncodeWin)
        Else
            MsgBox("Soubor '" & mFileName & "' nebyl nalezen!", MsgBoxStyle.Critical, "Chyba")
        End If
        ' mChyba is never assigned, so the result is always an empty string.
        Return mChyba

    End Function


End Module
