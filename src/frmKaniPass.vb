Public Class frmKaniPass

    ''' <summary>
    ''' Continues the trial: intUserComplet 0.
    ''' </summary>
    Private Sub cmdTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTrial.Click
        intUserComplet = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' intUserComplet becomes 1 only when the maker's pass check accepts the code. A refused code is
    ''' told, and the dialog stays open.
    ''' </summary>
    Private Sub cmdPass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPass.Click
        If VendorPass.PassCheck.Check(strProductID1, strProductID2, intPassHoushiki, Me.txtPass.Text) Then
            intUserComplet = 1
            Me.Close()
        Else
            MessageBox.Show("パスコードが正しくありません。", "認証エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Closing the dialog without a choice leaves intUserComplet at -1, which ends the program. The
    ''' trial days count from the first start's date, kept in the settings file; a date that cannot
    ''' be read counts as a trial that has ended.
    ''' </summary>
    Private Sub frmKaniPass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dicFirstDay As New Dictionary(Of String, String)
        Dim strFirstDay As String
        Dim dtFirstDay As Date = Date.MinValue
        Dim intZanDay As Integer

        intUserComplet = -1

        strFirstDay = Get_SysValue(Read_SysFile(), "FirstDay", "")
        If strFirstDay.Length = 0 Then
            strFirstDay = Date.Today.ToString("yyyyMMdd")
            dicFirstDay("FirstDay") = strFirstDay
            Put_SysValues(dicFirstDay)
        End If
        Date.TryParseExact(strFirstDay, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtFirstDay)

        intZanDay = intFreeDay - CInt((Date.Today - dtFirstDay).TotalDays)
        If intZanDay > 0 Then
            Me.lblMessage.Text = "試用期間は残り " & intZanDay.ToString & " 日です。"
        Else
            Me.lblMessage.Text = "試用期間が終了しました。"
            Me.cmdTrial.Visible = False
        End If

    End Sub

    Private Sub lnkMember_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMember.LinkClicked
        System.Diagnostics.Process.Start(strMemberHP)
    End Sub
End Class
