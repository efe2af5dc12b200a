''' <summary>
''' Options dialog that edits shared settings held outside the form: the output folder, a yes/no
''' flag stored as "1" or "2", and ten pairs of unit-conversion strings kept in strTaniConvert1 and
''' strTaniConvert2 at indexes 1 to 10. Load copies those shared values into the controls, and Save
''' copies the controls back before calling Put_Sys and closing. Cancel only closes, so edits reach
''' the shared variables only through Save. The browse button fills the folder box from a folder
''' chooser.
''' </summary>
Public Class frmOption

    ''' <summary>
    ''' Nothing is copied back, so the shared settings keep the values they had when the form
    ''' loaded.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' The folder chooser opens at the path Get_AppPath2 returns.
    ''' </summary>
    Private Sub cmdSansyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSansyo.Click
        Dim strForderName As String
        strForderName = Get_Forder("処方データを出力するフォルダーの指定" _
            , Get_AppPath2())
        ' An empty result, for example when the chooser is dismissed, leaves the current text
        ' unchanged.
        If strForderName.Length > 0 Then
            Me.txtForderName.Text = strForderName
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        '画面の入力項目をシステム変数へセット
        strForderName = Me.txtForderName.Text
        ' Checked is stored as "1" and unchecked as "2".
        If Me.chkComment.Checked Then
            strComment2Yoho = "1"
        Else
            strComment2Yoho = "2"
        End If
        ' Row n of the txtTaniMoto boxes pairs with row n of the txtTaniSaki boxes through the
        ' same index in both arrays, and index 0 is never set here.
        strTaniConvert1(1) = Me.txtTaniMoto01.Text
        strTaniConvert1(2) = Me.txtTaniMoto02.Text
        strTaniConvert1(3) = Me.txtTaniMoto03.Text
        strTaniConvert1(4) = Me.txtTaniMoto04.Text
        strTaniConvert1(5) = Me.txtTaniMoto05.Text
        strTaniConvert1(6) = Me.txtTaniMoto06.Text
        strTaniConvert1(7) = Me.txtTaniMoto07.Text
        strTaniConvert1(8) = Me.txtTaniMoto08.Text
        strTaniConvert1(9) = Me.txtTaniMoto09.Text
        strTaniConvert1(10) = Me.txtTaniMoto10.Text

        strTaniConvert2(1) = Me.txtTaniSaki01.Text
        strTaniConvert2(2) = Me.txtTaniSaki02.Text
        strTaniConvert2(3) = Me.txtTaniSaki03.Text
        strTaniConvert2(4) = Me.txtTaniSaki04.Text
        strTaniConvert2(5) = Me.txtTaniSaki05.Text
        strTaniConvert2(6) = Me.txtTaniSaki06.Text
        strTaniConvert2(7) = Me.txtTaniSaki07.Text
        strTaniConvert2(8) = Me.txtTaniSaki08.Text
        strTaniConvert2(9) = Me.txtTaniSaki09.Text
        strTaniConvert2(10) = Me.txtTaniSaki10.Text

        Dim lngReturn As Integer
        ' Put_Sys runs only after every shared variable has been assigned, so it sees the edited
        ' values.
        lngReturn = Put_Sys()
        Me.Close()
    End Sub

    Private Sub frmOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = frmMain.Icon

        '画面にデータをセット
        Me.txtForderName.Text = strForderName
        ' Only "1" shows as checked, so "2" or any other stored value shows unchecked.
        If strComment2Yoho = "1" Then
            Me.chkComment.Checked = True
        Else
            Me.chkComment.Checked = False
        End If
        Me.txtTaniMoto01.Text = strTaniConvert1(1)
        Me.txtTaniMoto02.Text = strTaniConvert1(2)
        Me.txtTaniMoto03.Text = strTaniConvert1(3)
        Me.txtTaniMoto04.Text = strTaniConvert1(4)
        Me.txtTaniMoto05.Text = strTaniConvert1(5)
        Me.txtTaniMoto06.Text = strTaniConvert1(6)
        Me.txtTaniMoto07.Text = strTaniConvert1(7)
        Me.txtTaniMoto08.Text = strTaniConvert1(8)
        Me.txtTaniMoto09.Text = strTaniConvert1(9)
        Me.txtTaniMoto10.Text = strTaniConvert1(10)

        Me.txtTaniSaki01.Text = strTaniConvert2(1)
        Me.txtTaniSaki02.Text = strTaniConvert2(2)
        Me.txtTaniSaki03.Text = strTaniConvert2(3)
        Me.txtTaniSaki04.Text = strTaniConvert2(4)
        Me.txtTaniSaki05.Text = strTaniConvert2(5)
        Me.txtTaniSaki06.Text = strTaniConvert2(6)
        Me.txtTaniSaki07.Text = strTaniConvert2(7)
        Me.txtTaniSaki08.Text = strTaniConvert2(8)
        Me.txtTaniSaki09.Text = strTaniConvert2(9)
        Me.txtTaniSaki10.Text = strTaniConvert2(10)

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
