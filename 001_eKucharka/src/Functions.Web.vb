Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Security.Cryptography
Imports FirebirdSql.Data.FirebirdClient

Partial Module Functions

    ''' <summary>
    ''' Stáhne krátký text z webu. Text zůstane také v App.Path\recpaid.dat, odkud ho čte CheckDate.
    ''' Při chybě vrátí "" a recpaid.dat smaže, aby se nečetl starý obsah.
    ''' </summary>
    Public Function DownloadInfoFile(ByVal mURL As String) As String
        DownloadInfoFile = ""
        Try
            ' Stejný klient jako mDownload: timeout 10000 ms, přepsání souboru.
            My.Computer.Network.DownloadFile(mURL, App.Path & "\recpaid.dat", "", "", False, 10000, True)
            DownloadInfoFile = My.Computer.FileSystem.ReadAllText(App.Path & "\recpaid.dat", EncodeWin)
        Catch
            If File.Exists(App.Path & "\recpaid.dat") Then File.Delete(App.Path & "\recpaid.dat")
        End Try
    End Function

    ''' <summary>
    ''' HTTP GET; True, když odpověď obsahuje očekávaný text (např. "OK").
    ''' </summary>
    Public Function SendHttp(ByVal mURL As String, ByVal mExpectedAnswer As String) As Boolean
        Try
            Return InStr(New WebClient().DownloadString(mURL), mExpectedAnswer) > 0
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Nahraje soubor na FTP server do složky mRemoteFolder (např. "updates/") pod stejným jménem.
    ''' Server, uživatel a heslo jsou v eKucharka.ini (ftpserver, ftpuser, ftppassword).
    ''' </summary>
    Public Function UploadFTP(ByVal mLocalFile As String, ByVal mRemoteFolder As String) As Boolean
        Dim mIni As String = App.Path & "\eKucharka.ini"
        Try
            Dim mRequest As FtpWebRequest = WebRequest.Create("ftp://" & GetINIFile(mIni, "ftpserver", "ftp.cookbook-server.example") & "/" & mRemoteFolder & mFileSuck(Replace(mLocalFile, "/", "\")))
            mRequest.Method = WebRequestMethods.Ftp.UploadFile
            mRequest.Credentials = New NetworkCredential(GetINIFile(mIni, "ftpuser", "anonymous"), GetINIFile(mIni, "ftppassword", ""))
            ' HTTP proxy (http_proxy) FTP upload neumí.
            mRequest.Proxy = Nothing
            Dim mData() As Byte = File.ReadAllBytes(mLocalFile)
            Using mStream As Stream = mRequest.GetRequestStream()
                mStream.Write(mData, 0, mData.Length)
            End Using
            mRequest.GetResponse().Close()
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Nahraje uživatelský export (Sendrecipes\*.ecf) do příchozí složky serveru.
    ''' </summary>
    Public Function UploadECFFTP(ByVal mLocalFile As String) As Boolean
        Return UploadFTP(mLocalFile, "incoming/")
    End Function

    ''' <summary>
    ''' Označí recepty nahraného exportu jako odeslané. Soubor EKID & ddMMyyyyHHmmss & NN.ecf
    ''' nese recepty s rTemp = 'RP' & NN (bez úvodní nuly).
    ''' </summary>
    Public Sub SendingRecipe(ByVal mFileName As String)
        mParamSQL("UPDATE Recipe SET rSending = 1, rErrorSending = 0 WHERE rTemp = @p0", "RP" & mCInt(Left(Right(mFileName, 6), 2)))
    End Sub

    ''' <summary>
    ''' Symetrické šifrování s klíčem (TripleDES ECB, klíč = MD5 hesla, Base64), jako mEncrypt.
    ''' </summary>
    Public Function Encrypt(ByVal mText As String, ByVal mKey As String) As String
        Dim buffer() As Byte = ASCIIEncoding.ASCII.GetBytes(mText)
        DES.Key = MD5Hash(mKey)
        DES.Mode = CipherMode.ECB
        Return Convert.ToBase64String(DES.CreateEncryptor().TransformFinalBlock(buffer, 0, buffer.Length))
    End Function

    Public Function Decrypt(ByVal mText As String, ByVal mKey As String) As String
        Try
            DES.Key = MD5Hash(mKey)
            DES.Mode = CipherMode.ECB
            Dim buffer() As Byte = Convert.FromBase64String(mText)
            Return ASCIIEncoding.ASCII.GetString(DES.CreateDecryptor().TransformFinalBlock(buffer, 0, buffer.Length))
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Uložený tvar textu (heslo SMTP): Base64 z UTF-8. MyDecodeText je přesná inverze, chybný vstup dá "".
    ''' </summary>
    Public Function MyCodeText(ByVal mText As String) As String
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(mText))
    End Function

    Public Function MyDecodeText(ByVal mText As String) As String
        Try
            Return Encoding.UTF8.GetString(Convert.FromBase64String(mText))
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Uložený tvar EK-ID v nastavení eKucharkaID.
    ''' </summary>
    Public Function mNKCode(ByVal mText As String) As String
        Return MyCodeText(mText)
    End Function

    Public Function mNKDeCode(ByVal mText As String) As String
        Return MyDecodeText(mText)
    End Function

    ''' <summary>
    ''' Aktivace z internetu: stáhne kódy vydané pro toto EK-ID a uloží je jako Button2_Click ve FActivate.
    ''' </summary>
    Public Sub AutoActivate(ByVal mShowMessages As Boolean)
        Dim mCodes() As String, mPeriodFrom As String = "", mPeriodTo As String = "", i, mCount As Integer

        mCodes = Split(Replace(DownloadInfoFile("http://www.vendor.example/ecb_autoactivation.php?ekid=" & mGoogleConvert(App.Ekucharka_ID)), vbCr, ""), vbLf)
        For i = 0 To UBound(mCodes)
            If mCodes(i) <> "" AndAlso DecodeAktualizationCode(mCodes(i), mPeriodFrom, mPeriodTo) AndAlso mPeriodFrom <> "" And mPeriodTo <> "" Then
                If mCInt(mParamSQL("SELECT Count(*) FROM Activation WHERE rActivationCode = @p0 AND rIsBlocked = 0", mCodes(i))) = 0 Then
                    If mCInt(mParamSQL("SELECT count(*) FROM Activation WHERE rPeriodFrom = @p0 AND rPeriodTo = @p1 AND rIsBlocked = 1", mCInt(mPeriodFrom), mCInt(mPeriodTo))) > 0 Then
                        'Activation is blocked
                        mParamSQL("UPDATE Activation SET rIsBlocked=0 WHERE rPeriodFrom = @p0 AND rPeriodTo = @p1 AND rIsBlocked = 1", mCInt(mPeriodFrom), mCInt(mPeriodTo))
                    Else
                        'Activation is missing
                        mParamSQL("INSERT INTO Activation (rPeriodFrom, rPeriodTo, rIsBlocked, rActivationCode) VALUES (@p0, @p1, 0, @p2)", mCInt(mPeriodFrom), mCInt(mPeriodTo), mCodes(i))
                    End If
                    mCount += 1
                End If
            End If
        Next

        If mShowMessages Then
            If mCount > 0 Then
                MsgBox(Lng("ACT00016") & ".", MsgBoxStyle.Information, Lng("ACT00001"))
            Else
                MsgBox(Lng("ACT00018") & ".", MsgBoxStyle.Information, Lng("ACT00001"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Provede SQL s parametry @p0, @p1, ... a vrátí první hodnotu výsledku (Nothing při chybě).
    ''' </summary>
    Friend Function mParamSQL(ByVal mSQLText As String, ByVal ParamArray mValues() As Object) As Object
        Try
            If Not Firebird.OpenSQLConnection() Then Return Nothing
            Using myCommand As New FbCommand(mSQLText, Firebird.myConnection)
                For i As Integer = 0 To UBound(mValues)
                    myCommand.Parameters.AddWithValue("@p" & i, mValues(i))
                Next
                Return myCommand.ExecuteScalar()
            End Using
        Catch
            Return Nothing
        End Try
    End Function

End Module
