Public Class frmORCASetting3

    ''' <summary>
    ''' Nothing is copied back, so the connection settings keep the values they had when the form
    ''' opened.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies every field back into the shared connection settings, then stores them in the settings
    ''' file, where Get_Sys_ORCA2 finds them at the next start.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        strORCAIPAddress = Me.txtIPAddress.Text
        strORCAPort = Me.txtPort.Text
        strORCADBName = Me.txtDBName.Text
        strORCAUser = Me.txtUser.Text
        strORCAPassword = Me.txtPassword.Text

        Dim lngReturn As Integer
        lngReturn = Put_Sys_ORCA2()
        Me.Close()
    End Sub

    Private Sub frmORCASetting3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '画面にデータをセット
        Me.txtIPAddress.Text = strORCAIPAddress
        Me.txtPort.Text = strORCAPort
        Me.txtDBName.Text = strORCADBName
        Me.txtUser.Text = strORCAUser
        Me.txtPassword.Text = strORCAPassword

    End Sub
End Class
