Imports System.IO
Imports System.Security.Cryptography
''' <summary>
''' Manages saved mail accounts, kept in two stores: a plain-text list file holding one line per
''' account with the email first, and a per-user setting keyed by email whose fields are joined by
''' "||". refreshAccountsList fills the list box from the file and runs again after load and after
''' each removal. Adding and editing both prefill the shared account form and show it modally. The
''' password field is stored Rijndael-encrypted and Base64-encoded, and DecryptRJ256 reverses
''' EncryptRJ256 given the same key and IV.
''' </summary>
Public Class frmAccounts

    Public Function refreshAccountsList()

        btnEdit.Enabled = False
        btnRemove.Enabled = False

        Dim path As String = "c:\rentador_ap.dat"

        If System.IO.File.Exists(path) Then

            Dim sr As StreamReader = New StreamReader(path)
            Dim list As ArrayList = New ArrayList()

            Do While sr.Peek <> -1
                list.Add(sr.ReadLine())
            Loop

            sr.Close()

            lbAccounts.Items.Clear()

            For Each l As String In list
                Dim arr() As String = l.Split("|")
                lbAccounts.Items.Add(arr(0))
            Next

        Else

            ' A missing file means no accounts, so the list is emptied rather than left stale.
            lbAccounts.Items.Clear()

        End If

    End Function

    Private Sub frmAccounts_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        refreshAccountsList()
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click

        ' The form is a shared default instance, so values left from an earlier edit are blanked
        ' and the email box re-enabled before adding.
        rentador.frmManageAccount.tbEmail.Text = ""
        rentador.frmManageAccount.tbSMTP.Text = ""
        rentador.frmManageAccount.tbUsername.Text = ""
        rentador.frmManageAccount.tbPassword.Text = ""
        rentador.frmManageAccount.tbPort.Text = ""
        rentador.frmManageAccount.tbLocalPort.Text = ""
        rentador.frmManageAccount.cbSSL.CheckState = CheckState.Unchecked
        rentador.frmManageAccount.tbEmail.Enabled = True

        ' Only a value of exactly "0" is limited, and then only while the list is empty.
        If frmLogin.ispremium = "0" Then

            If lbAccounts.Items.Count < 1 Then
                rentador.frmManageAccount.ShowDialog()
            Else
                If MsgBox("Free accounts are limited to just one email address!" & vbCrLf & vbCrLf & "To add more email addresses, you need to upgrade your membership." & vbCrLf & vbCrLf & "Would you like to visit our website now to learn more about upgrading?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Upgrade Required") = MsgBoxResult.Yes Then
                    Process.Start("www.rentador.com")
                End If
            End If

        Else
            rentador.frmManageAccount.ShowDialog()
        End If

    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click

        If MsgBox("Are you sure you wish to remove this account?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then

            Dim account As String = lbAccounts.SelectedItem

            removeAccount(account)
            refreshAccountsList()

        End If

    End Sub

    Private Sub lbAccounts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbAccounts.SelectedIndexChanged
        ' Edit and remove both act on the selected item, so they are enabled only while one is
        ' selected.
        btnEdit.Enabled = lbAccounts.SelectedIndex <> -1
        btnRemove.Enabled = lbAccounts.SelectedIndex <> -1
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click

        Dim email As String = lbAccounts.SelectedItem
        ' The stored value must split into at least six "||" fields: SMTP, username, encrypted
        ' password, port, SSL flag and local port. A missing setting returns the empty default,
        ' which splits into one field, so arr(1) throws.
        Dim details As String = GetSetting("RentaDor", "Accounts", email, "")
        Dim arr() As String = Split(details, "||")

        rentador.frmManageAccount.tbEmail.Text = email
        rentador.frmManageAccount.tbEmail.Enabled = False

        rentador.frmManageAccount.tbSMTP.Text = arr(0)
        rentador.frmManageAccount.tbUsername.Text = arr(1)

        ' Each string must be 32 ASCII characters to give the 256-bit key and block-sized IV. It
        ' must also match the values used when the password was encrypted.
        Dim decryptkey As String = "YOUR_32_CHAR_ENCRYPTION_KEY_HERE"
        Dim decryptIV As String = "YOUR_32_CHAR_INITIAL_VECTOR_HERE"

        rentador.frmManageAccount.tbPassword.Text = DecryptRJ256(decryptkey, decryptIV, arr(2))

        rentador.frmManageAccount.tbPort.Text = arr(3)

        If arr(4) = "1" Then
            rentador.frmManageAccount.cbSSL.CheckState = CheckState.Checked
        Else
            rentador.frmManageAccount.cbSSL.CheckState = CheckState.Unchecked
        End If

        rentador.frmManageAccount.tbLocalPort.Text = arr(5)

        rentador.frmManageAccount.ShowDialog()

    End Sub


    'function to remove an account from the saved settings and list file
    Public Function removeAccount(ByVal email)

        Try

            ' If this raises, the catch skips the file rewrite and only logs the message.
            DeleteSetting("RentaDor", "Accounts", email)

            Dim path As String = "c:\rentador_ap.dat"

            If System.IO.File.Exists(path) Then

                Dim sr As StreamReader = New StreamReader(path)
                Dim list As ArrayList = New ArrayList()

                Do While sr.Peek <> -1
                    list.Add(sr.ReadLine())
                Loop

                sr.Close()

                Dim newList As ArrayList = New ArrayList()

                For Each l As String In list

                    If l.StartsWith(email & "||") Then
                        'remove this one..
                    Else
                        'add to list if its not the current one..
                        newList.Add(l)
                    End If

                Next

                ' OpenOrCreate does not truncate, so without this delete a shorter rewrite would
                ' leave old trailing text.
                System.IO.File.Delete(path)
                Using sw As StreamWriter = New StreamWriter(File.Open(path, FileMode.OpenOrCreate))

                    For Each l As String In newList

                        sw.WriteLine(l)

                    Next

                End Using

            End If

        Catch e As Exception
            Console.WriteLine(e.Message)
        End Try

    End Function

    ''' <summary>
    ''' Rijndael with a 256-bit block is not AES; CBC and zero padding match EncryptRJ256.
    ''' </summary>
    Function DecryptRJ256(ByVal prm_key As String, ByVal prm_iv As String, ByVal prm_text_to_decrypt As String)

        Dim myRijndael As New Security.Cryptography.RijndaelManaged
        myRijndael.Padding = Security.Cryptography.PaddingMode.Zeros
        myRijndael.Mode = Security.Cryptography.CipherMode.CBC
        myRijndael.KeySize = 256
        myRijndael.BlockSize = 256
        Dim key() As Byte
        Dim IV() As Byte

        key = System.Text.Encoding.ASCII.GetBytes(prm_key)
        IV = System.Text.Encoding.ASCII.GetBytes(prm_iv)

        Dim decryptor As ICryptoTransform = myRijndael.CreateDecryptor(key, IV)
        Dim fromEncrypt() As Byte

        fromEncrypt = Convert.FromBase64String(prm_text_to_decrypt)

        Dim msDecrypt As New IO.MemoryStream(fromEncrypt)
        Dim csDecrypt As New System.Security.Cryptography.CryptoStream(msDecrypt, decryptor, System.Security.Cryptography.CryptoStreamMode.Read)
        Dim fromDecrypt() As Byte

        ' ReDim sets the upper bound, so the buffer is one byte longer than the ciphertext and
        ' holds all the plaintext in a single Read.
        ReDim fromDecrypt(fromEncrypt.Length)

        csDecrypt.Read(fromDecrypt, 0, fromDecrypt.Length)
        ' Trimming NULs strips the zero padding, and would also strip any NULs ending the
        ' plaintext.
        DecryptRJ256 = System.Text.ASCIIEncoding.ASCII.GetString(fromDecrypt).TrimEnd(Chr(0))


    End Function

    ''' <summary>
    ''' Zero padding rounds up to 32-byte blocks, so a 10-character password becomes 32 bytes, or 44
    ''' Base64 characters.
    ''' </summary>
    Function EncryptRJ256(ByVal prm_key As String, ByVal prm_iv As String, ByVal prm_text_to_encrypt As String)

        Dim myRijndael As New Security.Cryptography.RijndaelManaged

        myRijndael.Padding = Security.Cryptography.PaddingMode.Zeros
        myRijndael.Mode = Security.Cryptography.CipherMode.CBC

        myRijndael.KeySize = 256
        myRijndael.BlockSize = 256
        Dim key() As Byte
        Dim IV() As Byte

        key = System.Text.Encoding.ASCII.GetBytes(prm_key)
        IV = System.Text.Encoding.ASCII.GetBytes(prm_iv)
        Dim encryptor As ICryptoTransform = myRijndael.CreateEncryptor(key, IV)


        Dim msEncrypt As New IO.MemoryStream()
        Dim csEncrypt As New CryptoStream(msEncrypt, encryptor, _
            CryptoStreamMode.Write)
        Dim toEncrypt() As Byte

        toEncrypt = System.Text.ASCIIEncoding.ASCII.GetBytes(prm_text_to_encrypt)

        csEncrypt.Write(toEncrypt, 0, toEncrypt.Length)
        ' This writes the padded final block; without it the memory stream would lack the last
        ' bytes.
        csEncrypt.FlushFinalBlock()

        Dim encrypted() As Byte = msEncrypt.ToArray
        EncryptRJ256 = Convert.ToBase64String(encrypted)

    End Function

End Class
