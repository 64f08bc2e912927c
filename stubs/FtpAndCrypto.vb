' Stand-in for the outside LibSpacejock library (FTP upload and password wrapping), written for
' this project from what its callers need. The FTP part hands on to FluentFTP's synchronous
' FtpClient; the crypto part uses the framework's own AES and Rfc2898DeriveBytes.

Imports System.Collections.ObjectModel
Imports System.Security.Cryptography
Imports System.Text
Imports FluentFTP
Imports FluentFTP.Exceptions

Namespace LibSpacejock

    ''' <summary>
    ''' Synchronous FTP/FTPS uploader. Events are raised on the calling thread, so a UI caller
    ''' can update its controls and pump messages from the handlers.
    ''' Error numbers given with TransferError: the FTP reply code when the server sent one
    ''' (e.g. 530, 550), the socket error code when the network failed, otherwise -1.
    ''' </summary>
    Public Class clsFTPFluent

        Public Event TransferProgress(BytesTransferred As Long, PercentTransferred As Integer, FileNumber As Integer, FileCount As Integer, LocalPath As String)
        Public Event TransferStatus(Message As String)
        Public Event TransferError(ErrorMessage As String, Errornum As Integer)

        Private mClient As FtpClient
        Private mDataType As FtpDataType = FtpDataType.Binary

        ' The flag's meaning is not used by this program (it always passes False); the call
        ' alone chooses the upload mode.
        Public Sub SetTransferASCII(flag As Boolean)
            SetDataType(FtpDataType.ASCII)
        End Sub

        Public Sub SetTransferBinary(flag As Boolean)
            SetDataType(FtpDataType.Binary)
        End Sub

        Private Sub SetDataType(dataType As FtpDataType)
            mDataType = dataType
            If mClient IsNot Nothing Then mClient.Config.UploadDataType = dataType
        End Sub

        ''' <summary>Connects and logs in; explicit FTPS when ftps is True. False on failure.</summary>
        Public Function OpenConnection(host As String, port As Integer, user As String, password As String, ftps As Boolean) As Boolean
            CloseConnection()
            Try
                mClient = New FtpClient(CleanHost(host), user, password, port)
                With mClient.Config
                    .UploadDataType = mDataType
                    .ConnectTimeout = 15000
                    If ftps Then
                        .EncryptionMode = FtpEncryptionMode.Explicit
                        ' The user's own server, often with a self-signed certificate.
                        .ValidateAnyCertificate = True
                    End If
                End With
                mClient.Connect()
                Return True
            Catch ex As Exception
                RaiseError(ex)
                CloseConnection()
                Return False
            End Try
        End Function

        ''' <summary>True if the remote folder exists, which then becomes the working directory.</summary>
        Public Function SetFTPDirectory(path As String) As Boolean
            If mClient Is Nothing OrElse Not mClient.IsConnected Then Return False
            Try
                If path = "" Then path = "/"
                If Not mClient.DirectoryExists(path) Then Return False
                mClient.SetWorkingDirectory(path)
                Return True
            Catch ex As Exception
                RaiseError(ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Uploads each file into remotePath under its own name, overwriting. A failed file is
        ''' reported through TransferError and the next one is tried.
        ''' </summary>
        Public Sub UploadFiles(files As Collection(Of System.IO.FileInfo), remotePath As String)
            If files Is Nothing OrElse files.Count = 0 Then Exit Sub
            If mClient Is Nothing OrElse Not mClient.IsConnected Then
                RaiseEvent TransferError("Not connected", -1)
                Exit Sub
            End If
            Dim folder = If(remotePath, "").TrimEnd("/"c)
            Dim count = files.Count
            For i = 0 To count - 1
                Dim oFile = files(i)
                Dim number = i + 1
                Dim last = -1
                Try
                    RaiseEvent TransferStatus("Uploading " & oFile.Name)
                    oFile.Refresh()
                    If Not oFile.Exists Then
                        RaiseEvent TransferError("File not found: " & oFile.FullName, -1)
                        Continue For
                    End If
                    RaiseEvent TransferProgress(0, 0, number, count, oFile.FullName)
                    Dim target = If(folder = "", If(remotePath = "/", "/", "") & oFile.Name, folder & "/" & oFile.Name)
                    Dim status = mClient.UploadFile(oFile.FullName, target, FtpRemoteExists.Overwrite, False, FtpVerify.None,
                        Sub(p As FtpProgress)
                            last = Percent(p.Progress)
                            RaiseEvent TransferProgress(p.TransferredBytes, last, number, count, oFile.FullName)
                        End Sub)
                    If status = FtpStatus.Failed Then
                        RaiseEvent TransferError("Upload failed: " & oFile.Name, -1)
                    ElseIf last <> 100 Then
                        RaiseEvent TransferProgress(oFile.Length, 100, number, count, oFile.FullName)
                    End If
                Catch ex As Exception
                    RaiseError(ex, oFile.Name & ": ")
                End Try
            Next
        End Sub

        Public Sub CloseConnection()
            If mClient Is Nothing Then Exit Sub
            Try
                If mClient.IsConnected Then mClient.Disconnect()
            Catch
            End Try
            Try
                mClient.Dispose()
            Catch
            End Try
            mClient = Nothing
        End Sub

        ' Accepts "host", "ftp://host/..." or "host/path" and keeps only the host name.
        Private Shared Function CleanHost(host As String) As String
            Dim h = If(host, "").Trim()
            Dim i = h.IndexOf("://", StringComparison.Ordinal)
            If i >= 0 Then h = h.Substring(i + 3)
            i = h.IndexOf("/"c)
            If i >= 0 Then h = h.Substring(0, i)
            Return h
        End Function

        Private Shared Function Percent(value As Double) As Integer
            If value < 0 Then Return 0
            If value > 100 Then Return 100
            Return CInt(Math.Floor(value))
        End Function

        Private Sub RaiseError(ex As Exception, Optional prefix As String = "")
            Dim number = -1
            Dim message = ex.Message
            Dim e = ex
            Do While e IsNot Nothing
                If TypeOf e Is FtpCommandException Then
                    Integer.TryParse(DirectCast(e, FtpCommandException).CompletionCode, number)
                    message = e.Message
                    Exit Do
                ElseIf TypeOf e Is System.Net.Sockets.SocketException Then
                    number = DirectCast(e, System.Net.Sockets.SocketException).ErrorCode
                    message = e.Message
                    Exit Do
                End If
                e = e.InnerException
            Loop
            RaiseEvent TransferError(prefix & message, number)
        End Sub

    End Class

End Namespace

Namespace LibSpacejock.CryptoSlim

    ''' <summary>
    ''' Shared parts of our own stored password formats:
    '''   newer ("W"): "SJW1:" + Base64(salt(16) + AES-256-CBC of the UTF-16 text)
    '''   older:       "SJE1:" + Base64(salt(16) + AES-256-CBC of the UTF-8 text)
    ''' Key and IV come from Rfc2898DeriveBytes over a fixed passphrase (one per format) and the
    ''' random salt. This keeps the password out of plain sight in the project file; it is not
    ''' strong protection, as the passphrase ships with the program.
    ''' </summary>
    Friend Module CryptoFormats
        Friend Const PrefixW As String = "SJW1:"
        Friend Const PassW As String = "SJ stand-in: FTP password, wide format"
        Friend Const PrefixA As String = "SJE1:"
        Friend Const PassA As String = "SJ stand-in: FTP password, older format"
        Private Const SaltSize As Integer = 16
        Private Const Iterations As Integer = 10000

        Private Function MakeAes(passphrase As String, salt As Byte()) As Aes
            Dim aes = System.Security.Cryptography.Aes.Create()
            Using kdf As New Rfc2898DeriveBytes(passphrase, salt, Iterations)
                aes.Key = kdf.GetBytes(32)
                aes.IV = kdf.GetBytes(16)
            End Using
            aes.Mode = CipherMode.CBC
            aes.Padding = PaddingMode.PKCS7
            Return aes
        End Function

        Friend Function Wrap(text As String, prefix As String, passphrase As String, enc As Encoding) As String
            If String.IsNullOrEmpty(text) Then Return ""
            Dim salt(SaltSize - 1) As Byte
            Using rng = RandomNumberGenerator.Create()
                rng.GetBytes(salt)
            End Using
            Dim plain = enc.GetBytes(text)
            Using aes = MakeAes(passphrase, salt), tr = aes.CreateEncryptor()
                Dim cipher = tr.TransformFinalBlock(plain, 0, plain.Length)
                Dim all(salt.Length + cipher.Length - 1) As Byte
                Buffer.BlockCopy(salt, 0, all, 0, salt.Length)
                Buffer.BlockCopy(cipher, 0, all, salt.Length, cipher.Length)
                Return prefix & Convert.ToBase64String(all)
            End Using
        End Function

        Friend Function Unwrap(text As String, prefix As String, passphrase As String, enc As Encoding) As String
            Try
                If String.IsNullOrEmpty(text) OrElse Not text.StartsWith(prefix, StringComparison.Ordinal) Then Return ""
                Dim all = Convert.FromBase64String(text.Substring(prefix.Length).Trim())
                If all.Length <= SaltSize OrElse (all.Length - SaltSize) Mod 16 <> 0 Then Return ""
                Dim salt(SaltSize - 1) As Byte
                Buffer.BlockCopy(all, 0, salt, 0, SaltSize)
                Using aes = MakeAes(passphrase, salt), tr = aes.CreateDecryptor()
                    Dim plain = tr.TransformFinalBlock(all, SaltSize, all.Length - SaltSize)
                    Return enc.GetString(plain)
                End Using
            Catch
                Return ""
            End Try
        End Function
    End Module

    Public Class clsEncrypt
        ''' <summary>Newer stored format (read back by DecryptWithUnwrapW).</summary>
        Public Function EncryptThenWrapW(text As String) As String
            Return Wrap(text, PrefixW, PassW, Encoding.Unicode)
        End Function

        ''' <summary>Older stored format (read back by DecryptWithUnwrap).</summary>
        Public Function EncryptThenWrap(text As String) As String
            Return Wrap(text, PrefixA, PassA, Encoding.UTF8)
        End Function
    End Class

    Public Class clsDecrypt
        ''' <summary>Reads the newer format; "" for empty or unreadable text.</summary>
        Public Function DecryptWithUnwrapW(text As String) As String
            Return Unwrap(text, PrefixW, PassW, Encoding.Unicode)
        End Function

        ''' <summary>Reads the older format; "" for empty or unreadable text.</summary>
        Public Function DecryptWithUnwrap(text As String) As String
            Return Unwrap(text, PrefixA, PassA, Encoding.UTF8)
        End Function

        ''' <summary>
        ''' Reads the oldest stored form. This is our own format, not the original library's:
        ''' each character's code plus 13, written as four hex digits ("pass" = "007D006E00800080").
        ''' "" for empty or malformed text.
        ''' </summary>
        Public Function DecryptVB6(text As String) As String
            Try
                If String.IsNullOrEmpty(text) Then Return ""
                text = text.Trim()
                If text.Length Mod 4 <> 0 Then Return ""
                Dim sb As New StringBuilder(text.Length \ 4)
                For i = 0 To text.Length - 1 Step 4
                    Dim code As Integer
                    If Not Integer.TryParse(text.Substring(i, 4), Globalization.NumberStyles.AllowHexSpecifier, Globalization.CultureInfo.InvariantCulture, code) Then Return ""
                    code -= 13
                    If code < 0 Then Return ""
                    sb.Append(ChrW(code))
                Next
                Return sb.ToString()
            Catch
                Return ""
            End Try
        End Function
    End Class

End Namespace
