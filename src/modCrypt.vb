Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Symmetric encryption of stored secrets such as the proxy password (staProxy) and of the
''' requests to the vendor's download server (strEncrypt/strDecrypt), and the encoding of the
''' client-server messages (strClientInfoEncrypt/strClientInfoDecrypt), which the server stand-ins
''' share. The result is Base64, so it fits into a database field or an HTTP header.
''' </summary>
Module modCrypt

    Private ReadOnly bytSchluessel As Byte() = MakeSchluessel("RENBEDORPruef6")
    Private ReadOnly bytSchluesselClientInfo As Byte() = MakeSchluessel("RENBEDORClientInfo")

    Private Function MakeSchluessel(ByVal strPasswort As String) As Byte()
        Return New Rfc2898DeriveBytes(strPasswort, Encoding.UTF8.GetBytes("LormeRexSalz")).GetBytes(32)
    End Function

    Public Function strEncrypt(ByVal strText As String) As String
        Return Verschluesseln(strText, bytSchluessel)
    End Function

    Public Function strDecrypt(ByVal strVerschluesselt As String) As String
        Return Entschluesseln(strVerschluesselt, bytSchluessel)
    End Function

    Public Function strClientInfoEncrypt(ByVal strText As String) As String
        Return Verschluesseln(strText, bytSchluesselClientInfo)
    End Function

    Public Function strClientInfoDecrypt(ByVal strVerschluesselt As String) As String
        Return Entschluesseln(strVerschluesselt, bytSchluesselClientInfo)
    End Function

    Private Function Verschluesseln(ByVal strText As String, ByVal bytKey As Byte()) As String
        Using aes As Aes = Aes.Create()
            aes.Key = bytKey
            aes.GenerateIV()
            Using enc As ICryptoTransform = aes.CreateEncryptor()
                Dim bytText As Byte() = Encoding.UTF8.GetBytes(If(strText, ""))
                Dim bytVerschluesselt As Byte() = enc.TransformFinalBlock(bytText, 0, bytText.Length)
                Return Convert.ToBase64String(aes.IV.Concat(bytVerschluesselt).ToArray())
            End Using
        End Using
    End Function

    Private Function Entschluesseln(ByVal strVerschluesselt As String, ByVal bytKey As Byte()) As String
        Dim bytAlles As Byte() = Convert.FromBase64String(strVerschluesselt)
        Using aes As Aes = Aes.Create()
            aes.Key = bytKey
            aes.IV = bytAlles.Take(16).ToArray()
            Using dec As ICryptoTransform = aes.CreateDecryptor()
                Return Encoding.UTF8.GetString(dec.TransformFinalBlock(bytAlles, 16, bytAlles.Length - 16))
            End Using
        End Using
    End Function

End Module
