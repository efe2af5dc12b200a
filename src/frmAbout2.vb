''' <summary>
''' An about box that shows the assembly's title, and its version after バージョン, on load, and closes
''' on OK.
''' </summary>
Public Class frmAbout2

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub frmAbout2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The title and version come from the assembly.
        Me.lblTitle.Text = AppInfo.Title
        Me.lblVersion.Text = "バージョン " & AppInfo.Version.ToString
    End Sub
End Class
