''' <summary>
''' Looks up ORCA patients by a name fragment and hands the chosen patient number back through the
''' shared strNowORCAkanjyaCode. Load builds the five grid columns. The search fills the rows from
''' the shared NpgsqlDataRdr that Execute_QueryNpgSQL leaves behind, so NpgsqlConn must already be
''' open. The select button, or a double click on a row, copies the row's first cell and closes the
''' form. Cancel closes the form and leaves the shared code as it was.
''' </summary>
Public Class frmPatientSearchORCA

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lists the patients whose name or kana name holds the text typed, on the open ORCA connection.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click

        Dim intRtn As Integer
        Dim strKubun As String

        Try
            ' Clearing first keeps a repeated search from adding its rows below the last result.
            Me.dgvPatient.Rows.Clear()

            ' The typed text is wrapped in % and bound as @p0, so "山" finds both "山田" and "青山",
            ' and an empty box matches every non-null name or kana name.
            intRtn = Execute_QueryNpgSQL("SELECT tbl_ptnum.ptnum, tbl_ptinf.name, tbl_ptinf.kananame, tbl_ptinf.sex, tbl_ptinf.birthday " &
                "FROM tbl_ptinf INNER JOIN tbl_ptnum ON (tbl_ptinf.hospnum = tbl_ptnum.hospnum) AND (tbl_ptinf.ptid = tbl_ptnum.ptid) " &
                "WHERE tbl_ptinf.name LIKE @p0 OR tbl_ptinf.kananame LIKE @p0 ORDER BY tbl_ptinf.kananame", 1, "%" & Me.txtName.Text & "%")

            Do While NpgsqlDataRdr.Read
                strKubun = "男"
                ' Any sex code other than "2", an empty one included, shows as 男.
                If NpgsqlDataRdr("sex").ToString = "2" Then
                    strKubun = "女"
                End If
                Me.dgvPatient.Rows.Add(NpgsqlDataRdr("ptnum").ToString.Trim, NpgsqlDataRdr("name").ToString.Trim, NpgsqlDataRdr("kananame").ToString.Trim,
                    strKubun, Convert_ORCADate_Wareki2(NpgsqlDataRdr("birthday").ToString.Trim))
            Loop
            NpgsqlDataRdr.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Hands the chosen patient's number to frmMain through strNowORCAkanjyaCode.
    ''' </summary>
    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        If Me.dgvPatient.CurrentRow IsNot Nothing Then
            ' Cells(0) holds the trimmed ptnum, since the first column added on load is 患者番号.
            strNowORCAkanjyaCode = Me.dgvPatient.CurrentRow.Cells(0).Value.ToString
            Me.Close()
        End If
    End Sub

    Private Sub dgvPatient_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPatient.CellDoubleClick
        ' A double click on the header row chooses nothing.
        If e.RowIndex >= 0 Then
            Me.cmdSelect.PerformClick()
        End If
    End Sub

    Private Sub frmPatientSearchORCA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.dgvPatient.Columns.Add("column1", "患者番号")
        Me.dgvPatient.Columns.Add("column2", "氏名")
        Me.dgvPatient.Columns.Add("column3", "カナ氏名")
        Me.dgvPatient.Columns.Add("column4", "性")
        Me.dgvPatient.Columns.Add("column5", "生年月日")
    End Sub
End Class
