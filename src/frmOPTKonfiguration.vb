''' <summary>
''' Proxy settings: server, user, password, domain and the authentication type 0-9 (the list
''' frmProtokollUpdate maps to scheme names). They are kept in the first row of staProxy (the row
''' vgProxy shows), the password encrypted with strEncrypt. Saving reloads the proxy globals.
''' </summary>
Public Class frmOPTKonfiguration

    Private strIDProxy As String = ""

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.FSVPBIcon
    End Sub

    Private Sub frmOPTKonfiguration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ProxyDatenlesen reads the row into dtProxy and the globals, the password decrypted.
        ProxyDatenlesen()
        If dtProxy.Rows.Count > 0 Then
            strIDProxy = dtProxy.Rows(0)("IDProxy").ToString
        End If
        txtProxyServer.Text = strSYSProxyServer
        txtProxyUser.Text = strSYSProxyUser
        txtProxyPassword.Text = strSYSProxyPassword
        txtProxyDomain.Text = strSYSProxyDomain
        cmbProxyAuthType.Value = strSYSProxyAuthType
    End Sub

    ''' <summary>
    ''' Updates the row read at loading, or inserts one with a new GUID when there was none.
    ''' Returns False when the database cannot be opened or the write fails.
    ''' </summary>
    Private Function Datenschreiben() As Boolean
        Datenschreiben = False

        Dim cnWrite As New OleDb.OleDbConnection(strConnectionWrite)
        Try
            cnWrite.Open()
        Catch ex As Exception
            cnWrite.Dispose()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch")
            Exit Function
        End Try

        Dim strSQL As String
        If strIDProxy = "" Then
            strIDProxy = System.Guid.NewGuid.ToString
            strSQL = "INSERT INTO staProxy (ProxyServer, ProxyUser, ProxyPassword, ProxyDomain, ProxyAuthType, IDProxy) VALUES (?, ?, ?, ?, ?, ?)"
        Else
            strSQL = "UPDATE staProxy SET ProxyServer=?, ProxyUser=?, ProxyPassword=?, ProxyDomain=?, ProxyAuthType=? WHERE IDProxy=?"
        End If

        ' OleDb binds ? parameters by position. An empty password is stored empty, as
        ' ProxyDatenlesen decrypts only a non-empty one.
        Dim cmSQL As New OleDb.OleDbCommand(strSQL, cnWrite)
        cmSQL.Parameters.AddWithValue("ProxyServer", Trim(txtProxyServer.Text))
        cmSQL.Parameters.AddWithValue("ProxyUser", Trim(txtProxyUser.Text))
        cmSQL.Parameters.AddWithValue("ProxyPassword", If(txtProxyPassword.Text = "", "", strEncrypt(txtProxyPassword.Text)))
        cmSQL.Parameters.AddWithValue("ProxyDomain", Trim(txtProxyDomain.Text))
        cmSQL.Parameters.AddWithValue("ProxyAuthType", If(IsNumeric(cmbProxyAuthType.Value), CInt(cmbProxyAuthType.Value), 0))
        cmSQL.Parameters.AddWithValue("IDProxy", strIDProxy)
        Try
            cmSQL.ExecuteNonQuery()
            Datenschreiben = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch")
        End Try

        cmSQL.Dispose()
        cnWrite.Close()
        cnWrite.Dispose()
    End Function

    Private Sub butSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSpeichern.Click
        If Datenschreiben() Then
            ProxyDatenlesen()
            Me.Close()
        End If
    End Sub

    Private Sub butAbbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAbbruch.Click
        Me.Close()
    End Sub

End Class
