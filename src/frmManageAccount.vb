Imports System.IO
Imports System.Text

Public Class frmManageAccount

    ''' <summary>
    ''' Suggests a local port on load: one above the highest port in the port file, or 7500 when
    ''' there is no file or no port above zero.
    ''' </summary>
    Private Sub frmManageAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tbEmail.Focus()
        If tbLocalPort.Text = vbNullString Then
            Dim path As String = "c:\rentador_ap.dat"
            If IO.File.Exists(path) Then
                Dim sr As StreamReader = New StreamReader(path)
                Dim maxprt As Integer = 0
                Dim arrData As New ArrayList()
                Do While sr.Peek() <> -1
                    arrData.Add(sr.ReadLine())
                Loop
                sr.Close()

                ' Each line is "email||port", as written by btnSaveChanges_Click, so res(1) is the
                ' port; a line without "||" would raise an index error here.
                For Each x As String In arrData
                    Dim res As String() = Split(x, "||")
                    Dim prt As String = res(1)
                    ' The string port is converted to a number for the comparison. For example,
                    ' lines "a||7500" and "b||7502" leave maxprt at 7502, and the field becomes
                    ' 7503.
                    If prt > maxprt Then maxprt = prt
                Next
                If maxprt < 1 Then
                    tbLocalPort.Text = "7500"
                Else
                    tbLocalPort.Text = maxprt + 1
                End If
            Else
                tbLocalPort.Text = "7500"
            End If

        End If
    End Sub


    Private Sub btnSaveChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveChanges.Click
        Dim key, iv, encstr As String
        key = "YOUR_32_CHAR_ENCRYPTION_KEY_HERE"
        iv = "YOUR_32_CHAR_INITIAL_VECTOR_HERE"

        Try

            ' Err.Raise throws, so the first empty field jumps to the Catch block, shows its
            ' message, and nothing is saved.
            If tbEmail.Text.Length < 1 Then Err.Raise(1, , "You must enter your email address.")
            If tbSMTP.Text.Length < 1 Then Err.Raise(1, , "You must enter the SMTP address.")
            If tbUsername.Text.Length < 1 Then Err.Raise(1, , "You must enter your username.")
            If tbPassword.Text.Length < 1 Then Err.Raise(1, , "You must enter your password.")
            If tbPort.Text.Length < 1 Then Err.Raise(1, , "You must enter your SMTP server port.")
            If tbLocalPort.Text.Length < 1 Then Err.Raise(1, , "You must enter a local port number for RentaDor to listen on.")


            ' The SSL flag is stored as "0" or "1" in the saved record.
            Dim nssl As String = 0

            If cbSSL.CheckState = CheckState.Checked Then
                nssl = 1
            End If

            'encrypt the password
            encstr = EncryptRJ256(key, iv, tbPassword.Text)

            'delete account if exists
            frmAccounts.removeAccount(tbEmail.Text)

            ' The record is saved under the email as its key, with six "||"-separated fields in
            ' this order: SMTP, username, encrypted password, SMTP port, SSL flag, local port.
            SaveSetting("RentaDor", "Accounts", tbEmail.Text, tbSMTP.Text & "||" & tbUsername.Text & "||" & encstr & "||" & tbPort.Text & "||" & nssl & "||" & tbLocalPort.Text)

            Dim pth As String = "c:\rentador_ap.dat"
            ' FileMode.Append creates the file if it is missing and adds one "email||port" line
            ' per save, which the Load handler scans.
            Using writer As New StreamWriter(File.Open(pth, FileMode.Append))

                Dim strFin As String = tbEmail.Text & "||" & tbLocalPort.Text
                writer.WriteLine(strFin)

            End Using

            ' Runs only after both records are written, handing the new local port to Form1 before
            ' its thread is created.
            Form1.threadport = tbLocalPort.Text
            Form1.createThread()

            tbEmail.Text = ""
            tbSMTP.Text = ""
            tbUsername.Text = ""
            tbPassword.Text = ""
            tbPort.Text = ""
            tbLocalPort.Text = ""
            cbSSL.CheckState = CheckState.Unchecked

            frmAccounts.refreshAccountsList()
            Me.Close()

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Reverses EncryptRJ256 with the same key, IV, 256-bit block, CBC mode and zero padding. The
    ''' buffer is one byte longer than the ciphertext, and TrimEnd strips the padding zeros that are
    ''' left. The key and IV strings must each give 32 ASCII bytes to fit the 256-bit key and block.
    ''' </summary>
    Public Function DecryptRJ256(ByVal prm_key As String, ByVal prm_iv As String, ByVal prm_text_to_decrypt As String)

        Dim RijndaelCipher As New System.Security.Cryptography.RijndaelManaged()
        RijndaelCipher.Padding = System.Security.Cryptography.PaddingMode.Zeros
        RijndaelCipher.Mode = System.Security.Cryptography.CipherMode.CBC
        RijndaelCipher.KeySize = 256
        RijndaelCipher.BlockSize = 256

        Dim Key() As Byte = System.Text.Encoding.ASCII.GetBytes(prm_key)
        Dim IV() As Byte = System.Text.Encoding.ASCII.GetBytes(prm_iv)

        Dim decryptor As System.Security.Cryptography.ICryptoTransform = RijndaelCipher.CreateDecryptor(Key, IV)
        Dim encryptedBytes() As Byte = System.Convert.FromBase64String(prm_text_to_decrypt)
        Dim DecryptedBytes(encryptedBytes.Length) As Byte

        Dim msDecrypt As New IO.MemoryStream(encryptedBytes)
        Dim csDecrypt As New System.Security.Cryptography.CryptoStream(msDecrypt, decryptor, System.Security.Cryptography.CryptoStreamMode.Read)

        csDecrypt.Read(DecryptedBytes, 0, DecryptedBytes.Length)
        Return System.Text.Encoding.ASCII.GetString(DecryptedBytes).TrimEnd(Chr(0))
    End Function

    ''' <summary>
    ''' Encodes the text as ASCII, so characters outside ASCII become "?". Zero padding rounds the
    ''' data up to whole 32-byte blocks. For example, a 10-character password gives 32 bytes of
    ''' ciphertext, which becomes a 44-character Base64 string.
    ''' </summary>
    Public Function EncryptRJ256(ByVal prm_key As String, ByVal prm_iv As String, ByVal prm_text_to_encrypt As String)
        Dim RijndaelCipher As New System.Security.Cryptography.RijndaelManaged()
        RijndaelCipher.Padding = System.Security.Cryptography.PaddingMode.Zeros
        RijndaelCipher.Mode = System.Security.Cryptography.CipherMode.CBC
        RijndaelCipher.KeySize = 256
        RijndaelCipher.BlockSize = 256

        Dim Key() As Byte = System.Text.Encoding.ASCII.GetBytes(prm_key)
        Dim IV() As Byte = System.Text.Encoding.ASCII.GetBytes(prm_iv)

        Dim encryptor As System.Security.Cryptography.ICryptoTransform = RijndaelCipher.CreateEncryptor(Key, IV)

        Dim msEncrypt As New System.IO.MemoryStream()
        Dim csEncrypt As New System.Security.Cryptography.CryptoStream(msEncrypt, encryptor, System.Security.Cryptography.CryptoStreamMode.Write)

        Dim toEncrypt() As Byte = System.Text.Encoding.ASCII.GetBytes(prm_text_to_encrypt)

        csEncrypt.Write(toEncrypt, 0, toEncrypt.Length)
        ' FlushFinalBlock writes the last padded block; without it, msEncrypt would hold no
        ' complete ciphertext.
        csEncrypt.FlushFinalBlock()

        Dim encrypted() As Byte = msEncrypt.ToArray()

        Return System.Convert.ToBase64String(encrypted)

    End Function


End Class
