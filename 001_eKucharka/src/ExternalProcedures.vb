Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Text
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports Google.API
Imports Google.API.Translate
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic.Compatibility

Module ExternalProcedures
    ''' <summary>
    ''' Set to True by SaveJPGWithCompressionSetting's error handler and never cleared in this
    ''' module, so a caller checking it after a save must reset it first.
    ''' </summary>
    Public errOcr As Boolean
    ''' <summary>
    ''' Shared provider: mEncrypt and mDecrypt overwrite its Key and Mode on every call, so it
    ''' always holds the settings of the last call.
    ''' </summary>
    Private DES As New TripleDESCryptoServiceProvider
    Private MD5 As New MD5CryptoServiceProvider
    Private password As String = "CR-Password"

    ''' <summary>
    ''' Linear search of the installed GDI+ encoders by exact MIME type; returns Nothing when none
    ''' matches, and the later Save then fails into the error handler.
    ''' </summary>
    Private Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
        Dim j As Integer
        Dim encoders() As ImageCodecInfo
        encoders = ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = mimeType Then Return encoders(j)
        Next j
        Return Nothing
    End Function

    ''' <summary>
    ''' lCompression becomes the JPEG Quality parameter, which GDI+ reads as 0 (smallest file) to
    ''' 100 (best quality).
    ''' </summary>
    Public Sub SaveJPGWithCompressionSetting(ByVal image As System.Drawing.Image, _
                    ByVal szFileName As String, _
                    ByVal lCompression As Long)
        ' On any failure a message is shown, errOcr is set and execution resumes at the next
        ' statement, so a failed delete still lets Save be attempted.
        On Error GoTo ErrHandler


        Dim encoderParams As New EncoderParameters(1)
        encoderParams.Param(0) = New EncoderParameter(System.Drawing.Imaging.Encoder.Quality, lCompression)

        ' You may change it to different images format by specifying different CLSID and file extension

        Dim codecInfo As ImageCodecInfo = GetEncoderInfo("image/jpeg")

        If File.Exists(szFileName) Then File.Delete(szFileName)


        ' Backslashes become the platform separator, so a Windows-style path also resolves where
        ' the separator differs.
        image.Save(szFileName.Replace("\"c, IO.Path.DirectorySeparatorChar), codecInfo, encoderParams)
        Exit Sub
ErrHandler:
        MsgBox("Error: " & Err.Number & " " & Err.Description & vbNewLine & "Choose a different name for file.")
        errOcr = True
        Resume Next
    End Sub

    ''' <summary>
    ''' XORs every byte with 63 and writes the result back over the file, so running it twice
    ''' restores the original: 65 Xor 63 = 126, and 126 Xor 63 = 65.
    ''' </summary>
    Public Function mFileEncodeAndDecode(ByRef FilePath As String) As Boolean

        On Error GoTo LWorm

        Dim strInput As String
        Dim I As Double
        Dim strOutput As String
        Dim iKey As Integer
        Dim lLoop As Long
        Dim bytVar As New VB6.FixedLengthString(1)
        Dim FileOrgin As String
        FileOrgin = FilePath
        ' Output goes to a sibling file with "~" appended, which later replaces the original and
        ' is deleted.
        strOutput = FilePath & "~"
        iKey = 63
        ' Fixed file numbers 1 and 2 mean the call fails into LWorm if either is already open
        ' elsewhere.
        FileOpen(1, FileOrgin, OpenMode.Binary)
        FileOpen(2, strOutput, OpenMode.Binary)


        For lLoop = 1 To FileLen(FileOrgin)

            FileGet(1, bytVar.Value, , False)
            bytVar.Value = Chr(Asc(bytVar.Value) Xor CDbl(iKey))
            FilePut(2, bytVar.Value, , False)
        Next

        FileClose(1)
        FileClose(2)

        ' From here on, errors while deleting or copying are ignored instead of reaching LWorm.
        On Error Resume Next

        If Dir(FileOrgin, vbNormal) <> "" Then Kill(FileOrgin)

        If Dir(strOutput, vbNormal) <> "" Then
            FileCopy(strOutput, FileOrgin)
            Kill(strOutput)
            mFileEncodeAndDecode = True
        Else
            Return False
        End If

' Success also falls through to this label; the cleanup runs only when an error is recorded,
' closing both files and returning False.
LWorm:

        If Err.Number <> 0 Then
            FileClose(1, 2)
            mFileEncodeAndDecode = False
            Err.Clear()
        End If

    End Function

    ''' <summary>
    ''' Like treats each # as exactly one digit, so "12:34:56:78:90:12" matches while a group such
    ''' as "0A" does not.
    ''' </summary>
    Public Sub CheckPattern(ByVal vsStringToCheck As String)

        Dim strPattern As String

        ' Set the pattern
        strPattern = "##:##:##:##:##:##"

        ' Look at the input
        If vsStringToCheck Like strPattern Then
            ' Input is a match, display a suitable message box

            MsgBox(vsStringToCheck & " is a match")

        Else

            ' Input is not a match, display alternative message

            MsgBox(vsStringToCheck & " does not match")

        End If

    End Sub

    ''' <summary>
    ''' Walks the WMI adapter configurations and reads the MacAddress of the first one whose
    ''' IPEnabled is True, then stops.
    ''' </summary>
    Private Function InitMyID() As Boolean
        Dim mc As New Management.ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim moc As Management.ManagementObjectCollection = mc.GetInstances()
        For Each mo As Management.ManagementObject In moc
            If mo.Item("IPEnabled") = True Then
                Dim MID As String = mo.Item("MacAddress").ToString()
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Links an extension key under HKEY_CLASSES_ROOT to the FileType key that the helpers below
    ''' fill in.
    ''' </summary>
    Public Sub SetFileType(ByVal extension As String, ByVal FileType As String)
        Dim extKey As RegistryKey = Registry.ClassesRoot.CreateSubKey(extension)
        extKey.SetValue("", FileType)
        extKey.Close()
    End Sub

    Public Sub SetFileDescription(ByVal FileType As String, ByVal Description As String)
        Dim desKey As RegistryKey = Registry.ClassesRoot.CreateSubKey(FileType)
        desKey.SetValue("", Description)
        desKey.Close()
    End Sub

    ''' <summary>
    ''' OpenSubKey returns Nothing for a missing key, so FileType must already exist, for example
    ''' from SetFileDescription.
    ''' </summary>
    Public Sub AddAction(ByVal FileType As String, ByVal Verb As String, ByVal ActionDescription As String)
        Dim shellKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(FileType, True).CreateSubKey("Shell").CreateSubKey(Verb)
        shellKey.SetValue("", ActionDescription)
    End Sub

    ''' <summary>
    ''' Needs the Shell\Command key created by AddAction; stores the command line under Name, the
    ''' default value when Name is empty.
    ''' </summary>
    Public Sub SetExtensionCommandLine(ByVal Command As String, ByVal FileType As String, ByVal CommandLine As String, Optional ByVal Name As String = "")
        Dim commandKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(FileType).OpenSubKey("Shell").OpenSubKey(Command, True).CreateSubKey("Command")
        commandKey.SetValue(Name, CommandLine)
    End Sub

    ''' <summary>
    ''' The Shell key's default value names the verb run by default; the key must already exist.
    ''' </summary>
    Public Sub SetDefaultAction(ByVal FileType As String, ByVal Verb As String)
        Dim shellKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(FileType).OpenSubKey("Shell", True)
        shellKey.SetValue("", Verb)
    End Sub

    Public Sub SetDefaultIcon(ByVal FileType As String, ByVal Icon As String)
        Dim iconKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(FileType, True).CreateSubKey("DefaultIcon")
        iconKey.SetValue("", Icon)
    End Sub

    ''' <summary>
    ''' ASCII encoding turns characters above 127 into "?"; the 16-byte digest is a valid two-key
    ''' TripleDES key.
    ''' </summary>
    Public Function MD5Hash(ByVal value As String) As Byte()
        Return MD5.ComputeHash(ASCIIEncoding.ASCII.GetBytes(value))
    End Function

    ''' <summary>
    ''' UTF-8 bytes are encrypted in ECB mode with default PKCS7 padding and returned as Base64; ECB
    ''' uses no IV, so equal inputs under one key give equal output.
    ''' </summary>
    Public Function mEncrypt(ByVal stringToEncrypt As String) As String
        Dim buffer() As Byte
        Dim sPassword As String

        sPassword = ""

        DES.Key = MD5Hash(sPassword)
        DES.Mode = CipherMode.ECB

        buffer = Encoding.UTF8.GetBytes(stringToEncrypt)

        Return Convert.ToBase64String(DES.CreateEncryptor().TransformFinalBlock(buffer, 0, buffer.Length()))
    End Function

    Public Function mDecrypt(ByVal encryptedString As String) As String
        Dim sPassword As String
        sPassword = "YOUR_DECRYPTION_PASSWORD"
        Try

            DES.Key = MD5Hash(sPassword)
            DES.Mode = CipherMode.ECB

            Dim buffer As Byte() = Convert.FromBase64String(encryptedString)

            Return Encoding.UTF8.GetString(DES.CreateDecryptor().TransformFinalBlock(buffer, 0, buffer.Length))
        Catch e As Exception
            ' Bad Base64 or a wrong key both yield the text "false", indistinguishable from a
            ' decrypted "false".
            MessageBox.Show("Invalid Key", "Decryption Failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return "false"
        End Try
    End Function

    ''' <summary>
    ''' PadLeft keeps every byte two hex digits wide, e.g. byte 10 gives "a", padded to "0a", for 32
    ''' lowercase digits in all.
    ''' </summary>
    Public Function MD5Encrypt(ByVal str As String) As String
        Dim s As String
        s = ""
        Dim oMD5 As New MD5CryptoServiceProvider()
        Dim PerData As Byte() = System.Text.Encoding.UTF8.GetBytes(str)
        Dim HashData As Byte() = oMD5.ComputeHash(PerData)
        oMD5.Clear()
        Dim i As Integer
        For i = 0 To HashData.Length - 1
            s &= HashData(i).ToString("x").PadLeft(2, "0")
        Next
        Return s

    End Function

    ''' <summary>
    ''' The file is opened read-only with shared read and closed in Finally; the result is 8
    ''' uppercase hex digits, e.g. -1 gives "FFFFFFFF".
    ''' </summary>
    Public Function CreateCRC32(mFile As String) As String

        Dim _Crc32 As Int32 = 0
        Dim crcCalculator As New CRC32()

        Dim fs As FileStream = New FileStream(mFile, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)

        Try
            _Crc32 = crcCalculator.GetCrc32(fs)
        Finally
            fs.Close()
        End Try
        Return String.Format("{0:X8}", _Crc32)

    End Function

    ''' <summary>
    ''' Without a target, text goes to App.TranslatedLanguageID only when TranslateRecipe allows it
    ''' and the text is not empty; any exception returns the text unchanged.
    ''' </summary>
    Public Function mTranslateText(ByVal mText As String, ByVal mOriginalLaguage As String, Optional ByVal mFinalLanguage As String = "") As String
        Try

            If mFinalLanguage = "" Then
                If TranslateRecipe(mOriginalLaguage) And mText <> "" Then
                    ' TranslateRecipe applies this default only to its own ByVal copy, so it is
                    ' applied again here.
                    If mOriginalLaguage = "" Then mOriginalLaguage = App.Language

                    ' Index 0 caches the last language name and index 1 its ID, so eLanguageToID
                    ' runs only when the language changes.
                    If CashLanguage(0) <> mOriginalLaguage Then
                        CashLanguage(0) = mOriginalLaguage
                        CashLanguage(1) = eLanguageToID(CashLanguage(0))
                    End If

                    Dim mOriginalLang2 As String = Translator.Translate(mText, CInt(CashLanguage(1)), App.TranslatedLanguageID)
                    Return mOriginalLang2
                Else
                    Return mText
                End If
            Else
                Dim mOriginalLang As String = Translator.Translate(mText, eLanguageToID(mOriginalLaguage), eLanguageToID(mFinalLanguage))
                Return mOriginalLang
            End If

        Catch
            Return mText
        End Try
    End Function

    ''' <summary>
    ''' Detects each word longer than four characters separately and returns the language counted
    ''' most often; offline or on any exception it returns 0.
    ''' </summary>
    Public Function mDetectLanguageForTranslate___(ByVal mText As String) As Integer
        Try
            Dim i As Long
            Dim arrLang(1) As String
            If App.OnlineRunning Then
                Dim mLangTexts(1, 0) As String
                Dim mWords() As String = Split(mText, " ")
                For i = 0 To UBound(mWords)
                    If Len(mWords(i)) > 4 Then
                        mDetectLanguageSaveItem(mDetSubFunc(mWords(i)), mLangTexts)
                        ' Checked only for long words, so the loop stops after counting the first
                        ' long word at index 50 or later.
                        If i > 49 Then Exit For
                    End If
                Next
                arrLang(1) = "0" : arrLang(0) = ""

                For i = 0 To UBound(mLangTexts, 2)
                    ' Strict less-than keeps the first language that reached the top count when
                    ' counts tie.
                    If CInt(arrLang(1)) < CInt(mLangTexts(1, i)) Then
                        arrLang(1) = mLangTexts(1, i)
                        arrLang(0) = mLangTexts(0, i)
                    End If
                Next

                Return CInt(arrLang(0))
            Else
                Return 0
            End If
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Row 0 holds language numbers as text and row 1 their counts; a known language gains one, a
    ''' new one is appended with count 1.
    ''' </summary>
    Public Sub mDetectLanguageSaveItem(ByVal mLanguage As Language, ByRef mLangTexts(,) As String)
        Dim impo As Boolean = False
        For i = 0 To UBound(mLangTexts, 2)
            If mLangTexts(0, i) = mLanguage Then
                mLangTexts(1, i) = CInt(mLangTexts(1, i)) + 1
                impo = True
            End If
        Next
        If impo = False Then
            ' ReDim Preserve can resize only the last dimension, which is why languages run along
            ' the second index.
            ReDim Preserve mLangTexts(1, UBound(mLangTexts, 2) + 1)
            mLangTexts(0, UBound(mLangTexts, 2)) = CInt(mLanguage)
            mLangTexts(1, UBound(mLangTexts, 2)) = 1
        End If
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only text skips detection and returns the enum default 0, as offline
    ''' running or an exception also do.
    ''' </summary>
    Public Function mDetectLanguageForTranslate(ByVal mText As String) As Integer
        Try
            Dim mLang As Language
            If App.OnlineRunning Then
                If Trim(mText) <> "" Then
                    mLang = mDetSubFunc(mText)
                End If
                Return mLang
            Else
                Return 0
            End If
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Only the first 1000 characters are sent to Detect, but the Slovak correction scans the whole
    ''' text.
    ''' </summary>
    Public Function mDetSubFunc(ByVal mText As String) As Language
        Dim mText2 As String = Left(mText, 1000)
        Dim isReliable As Boolean
        Dim confidence As Double = 0.15512054
        Dim LResult As Language
        LResult = Translator.Detect(mText2, isReliable, confidence)

        ' Slovak becomes Czech when a Czech-only letter (ř, ě, ů) appears or when none of ä, ľ, ŕ,
        ' ĺ, ô does; text containing "kôň" and no Czech-only letter stays Slovak.
        If LResult = Language.Slovak Then
            If InStr(LCase(mText), "ř") > 0 Or InStr(LCase(mText), "ě") > 0 Or InStr(LCase(mText), "ů") > 0 Then
                LResult = Language.Czech
            Else
                If (InStr(LCase(mText), "ä") = 0 And InStr(LCase(mText), "ľ") = 0 And InStr(LCase(mText), "ŕ") = 0 And _
                    InStr(LCase(mText), "ĺ") = 0 And InStr(LCase(mText), "ô") = 0) Then
                    LResult = Language.Czech
                End If
            End If
        End If
        Return LResult
    End Function

    ''' <summary>
    ''' True only when recipe translation is on, the program is online and the source language,
    ''' App.Language when empty, differs from App.TranslatedLanguage.
    ''' </summary>
    Public Function TranslateRecipe(ByVal mOriginalLaguage As String) As Boolean
        If App.TranslatedRecipes And App.OnlineRunning Then
            If mOriginalLaguage = "" Then mOriginalLaguage = App.Language
            If mOriginalLaguage <> App.TranslatedLanguage Then
                Return True
            Else
                Return False
            End If
        End If
        Return False
    End Function


End Module

''' <summary>
''' Table-driven CRC-32: New builds the 256-entry lookup once per instance and GetCrc32 runs a
''' stream through it.
''' </summary>
Public Class CRC32

    Private crc32Table() As Int32
    Private Const BUFFER_SIZE As Int32 = 1024

    Public Function GetCrc32(ByRef stream As System.IO.Stream) As Int32
        ' Starts at all ones and is inverted at the end, so an empty stream gives Not -1 = 0.
        Dim _Crc32 As Int32 = -1
        Dim crc As Int32
        Dim buffer(BUFFER_SIZE) As Byte
        Dim readSize As Integer = BUFFER_SIZE
        Dim count As Integer = stream.Read(buffer, 0, readSize)
        Dim i As Integer
        Dim iLookup As Integer
        Do While (count > 0)
            For i = 0 To count - 1
                iLookup = (_Crc32 And &HFF) Xor buffer(i)
                ' Clearing the low byte makes division by 256 exact even for negative values; the
                ' mask then clears the sign-filled top byte, giving a logical shift.
                _Crc32 = ((_Crc32 And &HFFFFFF00) \ &H100) And &HFFFFFF  ' nasty shr 8 with vb :/
                _Crc32 = _Crc32 Xor crc32Table(iLookup)
            Next
            count = stream.Read(buffer, 0, readSize)
        Loop
        crc = Not (_Crc32)
        Return crc

    End Function

    Public Sub New()
        ' The reflected CRC-32 polynomial; as a VB hex Integer literal it is negative.
        Dim dwPolynomial As Int32 = &HEDB88320
        Dim i, j As Integer
        ReDim crc32Table(256)
        Dim dwCrc As Int32

        For i = 0 To 255
            dwCrc = i
            ' Each entry takes eight rounds: shift right by one, XORing the polynomial when the
            ' bit shifted out was 1; entry 0 stays 0.
            For j = 8 To 1 Step -1
                If (dwCrc And 1) Then
                    dwCrc = ((dwCrc And &HFFFFFFFE) \ 2) And &H7FFFFFFF
                    dwCrc = dwCrc Xor dwPolynomial
                Else
                    dwCrc = ((dwCrc And &HFFFFFFFE) \ 2) And &H7FFFFFFF
                End If
            Next j
            crc32Table(i) = dwCrc
        Next i

    End Sub

End Class
