Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Symmetric encryption of stored secrets such as the proxy password (staProxy).
''' </summary>
Module modCrypt

    Private ReadOnly bytSchluessel As Byte() = New Rfc2898DeriveBytes("RENBEDORPruef6", Encoding.UTF8.GetBytes("LormeRexSalz")).GetBytes(32)

    Public Function strEncrypt(ByVal strText As String) As String
        Using aes As Aes = Aes.Create()
            aes.Key = bytSchluessel
            aes.GenerateIV()
            Using enc As ICryptoTransform = aes.CreateEncryptor()
                Dim bytText As Byte() = Encoding.UTF8.GetBytes(If(strText, ""))
                Dim bytVerschluesselt As Byte() = enc.TransformFinalBlock(bytText, 0, bytText.Length)
                Return Convert.ToBase64String(aes.IV.Concat(bytVerschluesselt).ToArray())
            End Using
        End Using
    End Function

    Public Function strDecrypt(ByVal strVerschluesselt As String) As String
        Dim bytAlles As Byte() = Convert.FromBase64String(strVerschluesselt)
        Using aes As Aes = Aes.Create()
            aes.Key = bytSchluessel
            aes.IV = bytAlles.Take(16).ToArray()
            Using dec As ICryptoTransform = aes.CreateDecryptor()
                Return Encoding.UTF8.GetString(dec.TransformFinalBlock(bytAlles, 16, bytAlles.Length - 16))
            End Using
        End Using
    End Function

End Module
