''' <summary>
''' Lets a user search patient visits with drug orders in a PostgreSQL database over Npgsql, view
''' each visit's drug lines, and write one CSV file per visit. cmdSearch_Click builds a visit query
''' that Set_Data or Set_Data_Zaitaku puts into dgvData. Picking a row copies its keys into the
''' strW* fields, and Create_SQL_Data_Show uses them to query drug lines that Set_Data2 puts into
''' dgvData2. Set_One_Data then joins one dgvData row with all of dgvData2 into a file, either for
''' the current row or for every row in cmdOutALL_Click. Both grids are read by fixed column index,
''' so Set_Grid and Set_Grid2 must run before any fill. intWSearch holds off reloads driven by
''' selection changes during bulk work.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' Set to 1 while a search or bulk export fills or walks dgvData, so dgvData_SelectionChanged
    ''' returns at once. Reset to 0 when that work ends, on the bulk export's error path as well.
    ''' </summary>
    Private intWSearch As Integer = 0
    ''' <summary>
    ''' The strW* fields hold the keys of the visit whose drug lines are shown: patient id (dgvData
    ''' column 17), visit date as displayed (6), in/out code, department code (16), doctor code (18)
    ''' and insurance combination (21). They are always set together from one row just before
    ''' Create_SQL_Data_Show, which reads them.
    ''' </summary>
    Private strWWPTID As String = ""
    Private strWWTDay As String = ""
    ''' <summary>
    ''' Derived from the column 5 text: 外来 gives "2" and anything else gives "1". This reverses the
    ''' mapping Set_Data used to turn nyugaikbn into that text.
    ''' </summary>
    Private strWGaiNyu As String = ""
    Private strWDoctorCode As String = ""
    ''' <summary>
    ''' Compared with tbl_sryacct_main.hkncombi in the drug query. Rows from the 包括 search carry
    ''' 9999 here.
    ''' </summary>
    Private strWHokenCD As String = ""
    Private strWKa As String = ""

    Private Sub cmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnd.Click

        ' フォームを閉じる
        Me.Close()

    End Sub

    ''' <summary>
    ''' Writes one file per dgvData row, in grid order, after a Yes/No confirmation, and does
    ''' nothing for an empty grid. For each row it copies the row's keys into the shared fields,
    ''' reloads dgvData2 through Create_SQL_Data_Show, and passes the row index to Set_One_Data.
    ''' Each file therefore pairs that row with its own drug lines. Those two calls catch and report
    ''' their own errors. An exception that reaches this method ends the whole run with one message.
    ''' </summary>
    Private Sub cmdOutALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOutALL.Click

        ' すべてCSV出力
        Dim intRtn As Integer
        Dim i As Integer = 0

        Dim intLoopCount2 As Integer = 0

        Try

            If dgvData.Rows.Count = 0 Then
                Exit Sub
            End If

            ' Answering No returns before the cursor, intWSearch or any grid changes.
            If MessageBox.Show("全データを出力しますか？", "開始確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Debug.Print("start " & Date.Now)

            Cursor.Current = Cursors.WaitCursor
            ' While this is 1, dgvData_SelectionChanged does nothing. Without it, selecting each
            ' row in the loop would reload the drug grid a second time per row.
            intWSearch = 1

            ' The bound is taken once. Nothing inside the loop adds or removes dgvData rows.
            intLoopCount2 = dgvData.Rows.Count - 1

            With dgvData

                For i = 0 To intLoopCount2

                    ' This highlights row i for the user. Since intWSearch is 1, it raises no
                    ' reload, which is why the keys are copied by hand below.
                    .Item(0, i).Selected = True

                    strWWPTID = .Rows(i).Cells(17).Value.ToString
                    strWWTDay = .Rows(i).Cells(6).Value.ToString

                    If .Rows(i).Cells(5).Value.ToString = "外来" Then
                        strWGaiNyu = "2"
                    Else
                        strWGaiNyu = "1"
                    End If

                    strWKa = .Rows(i).Cells(16).Value.ToString
                    strWDoctorCode = .Rows(i).Cells(18).Value.ToString
                    strWHokenCD = .Rows(i).Cells(21).Value.ToString

                    ' The log entry is keyed by row index, so the fourth row logs 連続出力3.
                    intRtn = Log_Write("連続出力" & i, "患者ID=" & strWWPTID & " 診療日=" & strWWTDay & " 診療科=" & strWKa & " 保険CD=" & strWHokenCD)

                    ' This must run before Set_One_Data, because it refills dgvData2, and
                    ' Set_One_Data reads dgvData2 as the drug lines for row i.
                    intRtn = Create_SQL_Data_Show()

                    ' DoEvents lets the grids repaint and the window answer input between rows.
                    ' Other button handlers can run here as well.
                    Application.DoEvents()

                    ' The return value is not checked. A row that fails shows its own message box
                    ' and the run moves on to the next row.
                    intRtn = Set_One_Data(i)

                    intRtn = Sleep_Time(1)

                    Application.DoEvents()

                Next

            End With

            Cursor.Current = Cursors.Default
            Debug.Print("END " & Date.Now)
            intWSearch = 0

            MessageBox.Show("出力を完了しました。", "処理完了", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            ' Reset on the error path too, so an exception does not leave selection reloads
            ' switched off.
            intWSearch = 0
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Writes one file for the current dgvData row, paired with whatever dgvData2 holds now: the
    ''' drug lines loaded by the last selection change or search. Nothing is written while dgvData2
    ''' is empty, so a visit with no listed lines gives no file. Set_One_Data returns 0 on success,
    ''' or 1 after showing its own message, so a failure shows two messages. Exceptions raised in
    ''' this method end silently.
    ''' </summary>
    Private Sub cmdOutTandoku_Click(sender As Object, e As EventArgs) Handles cmdOutTandoku.Click

        Dim intRtn As Integer

        Try

            If dgvData2.Rows.Count = 0 Then
                Exit Sub
            End If

            ' With FullRowSelect set in Set_Grid, CurrentCellAddress.Y is the highlighted row.
            intRtn = Set_One_Data(dgvData.CurrentCellAddress.Y)
            If Not (intRtn = 0) Then
                MessageBox.Show("出力できませんでした。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("ファイル出力を行いました。", "出力確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds the visit query from the form's filters, fills dgvData through one of the two fill
    ''' methods, then loads the drug lines of the first row. intWSearch stays 1 throughout, so
    ''' clearing and refilling the grid triggers no reload per selection change. The first row is
    ''' loaded explicitly at the end instead.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdSearch.Click

        Dim intRtn As Integer

        Dim strWSQL As String
        Dim strWSQL1 As String

        Dim strW1SDATE As String
        Dim strW1EDATE As String

        Dim strWSCode As String = ""
        Dim strWSKa As String = ""
        Dim strWSHospNum As String = ""
        Dim strWWhere As String = ""
        Dim strWOrder As String = ""

        Dim strCombKa As String() = Nothing

        ' Rows come back ordered by kana name, then visit date. Grid sorting is off, so this is
        ' the order users see and the order the bulk export follows.
        strWOrder = " ORDER BY kananame,sryymd"
        intWSearch = 1

        ' Removing slashes turns a YYYY/MM/DD picker text into an eight-digit YYYYMMDD string.
        ' Fixed-width strings like this compare correctly as text in the BETWEEN against sryymd.
        strW1SDATE = txtSDay1.Text.Replace("/", "")
        strW1EDATE = txtSDay2.Text.Replace("/", "")

        ' 一般 joins the insurance combination to fetch insurer and public-expense numbers. 包括 takes
        ' only visits with hkncombinum '9999', selects that number as hoken_cd and constant blanks in
        ' place of the insurance fields.
        If optKubun1.Checked = True Then

            ' Column aliases here must match the names read in Set_Data and Set_Data_Zaitaku.
            ' hkncombinum is text, so to_number converts it both for hoken_cd and for the join to
            ' tbl_hkncombi.
            strWSQL1 = "SELECT tbl_ptnum.ptnum, tbl_ptinf.ptid, tbl_ptinf.kananame, tbl_ptinf.name, tbl_ptinf.sex, tbl_ptinf.birthday, tbl_jyurrk.sryymd, " &
                "tbl_jyurrk.nyugaikbn, tbl_jyurrk.sryka,to_number(tbl_jyurrk.hkncombinum,'9999') AS hoken_cd,tbl_pthkninf.hknjanum, tbl_pthkninf.honkzkkbn, tbl_pthkninf.kigo, tbl_pthkninf.num, " &
                "tbl_ptkohinf.ftnjanum, tbl_ptkohinf.jkysnum, tbl_ptkohinf_1.ftnjanum AS ftnjanum2, tbl_ptkohinf_1.jkysnum AS jkysnum2,tbl_jyurrk.drcd,tbl_pthkninf.hojokbn," & _
                "tbl_hkncombi.hknnum,tbl_jyurrk.srykbn2,tbl_jyurrk.srykbn3,tbl_jyurrk.srykbn4"

            ' Visits join patient and patient-number rows on hospnum and ptid, then the insurance
            ' combination. Insurer and both public-expense records are LEFT JOINs, so a
            ' combination missing any of them still returns the visit. Those fields come back as
            ' DBNull, whose ToString is empty text.
            strWSQL = " FROM ((((tbl_jyurrk INNER JOIN (tbl_ptinf INNER JOIN tbl_ptnum ON (tbl_ptinf.hospnum = tbl_ptnum.hospnum) AND (tbl_ptinf.ptid = tbl_ptnum.ptid)) " &
                "ON (tbl_jyurrk.ptid = tbl_ptinf.ptid) AND (tbl_jyurrk.hospnum = tbl_ptinf.hospnum)) " &
                "INNER JOIN tbl_hkncombi ON (to_number(tbl_jyurrk.hkncombinum,'9999') = tbl_hkncombi.hkncombinum) AND (tbl_jyurrk.hospnum = tbl_hkncombi.hospnum) AND (tbl_jyurrk.ptid = tbl_hkncombi.ptid)) " &
                "LEFT JOIN tbl_pthkninf ON (tbl_hkncombi.hknid = tbl_pthkninf.hknid) AND (tbl_hkncombi.hospnum = tbl_pthkninf.hospnum) AND (tbl_hkncombi.ptid = tbl_pthkninf.ptid)) " &
                "LEFT JOIN tbl_ptkohinf ON (tbl_hkncombi.koh1id = tbl_ptkohinf.kohid) AND (tbl_hkncombi.hospnum = tbl_ptkohinf.hospnum) AND (tbl_hkncombi.ptid = tbl_ptkohinf.ptid)) " &
                "LEFT JOIN tbl_ptkohinf AS tbl_ptkohinf_1 ON (tbl_hkncombi.koh2id = tbl_ptkohinf_1.kohid) AND (tbl_hkncombi.hospnum = tbl_ptkohinf_1.hospnum) AND (tbl_hkncombi.ptid = tbl_ptkohinf_1.ptid)"

            ' With chkZaitaku set, a visit also qualifies when only srykbn1 is '01'.
            ' Set_Data_Zaitaku later keeps such a visit only if ORCA_Check_Zaitaku confirms it.
            ' Visits matched through srykbn2 to 4 are always kept.
            If chkZaitaku.Checked = True Then
                strWWhere = " WHERE (tbl_jyurrk.srykbn1='01' or tbl_jyurrk.srykbn2='01' OR tbl_jyurrk.srykbn3='01' OR tbl_jyurrk.srykbn4='01') AND tbl_jyurrk.sryymd Between '" & strW1SDATE & "' And '" & strW1EDATE & "'"
            Else
                strWWhere = " WHERE (tbl_jyurrk.srykbn2='01' OR tbl_jyurrk.srykbn3='01' OR tbl_jyurrk.srykbn4='01') AND tbl_jyurrk.sryymd Between '" & strW1SDATE & "' And '" & strW1EDATE & "'"
            End If

        Else

            ' Uses the same column names as the 一般 SELECT, so the fill methods read both the same
            ' way. Honkzkkbn is a blank, which Set_Data shows as 本人.
            strWSQL1 = "SELECT tbl_ptnum.ptnum, tbl_ptinf.ptid, tbl_ptinf.kananame, tbl_ptinf.name, tbl_ptinf.sex, tbl_ptinf.birthday, tbl_jyurrk.sryymd, " &
                "tbl_jyurrk.nyugaikbn, tbl_jyurrk.sryka,'9999' AS hknjanum, ' ' AS honkzkkbn, ' ' AS kigo,' ' AS num, ' ' AS ftnjanum, ' ' AS jkysnum, ' ' AS ftnjanum2, " &
                "' ' AS jkysnum2,tbl_jyurrk.drcd,' ' AS hojokbn,' ' AS hknnum,tbl_jyurrk.srykbn2,tbl_jyurrk.srykbn3,tbl_jyurrk.srykbn4,9999 AS hoken_cd"

            strWSQL = " FROM tbl_jyurrk INNER JOIN (tbl_ptinf INNER JOIN tbl_ptnum ON " &
                "(tbl_ptinf.ptid = tbl_ptnum.ptid) AND (tbl_ptinf.hospnum = tbl_ptnum.hospnum)) ON " &
                "(tbl_jyurrk.hospnum = tbl_ptinf.hospnum) AND (tbl_jyurrk.ptid = tbl_ptinf.ptid)"

            If chkZaitaku.Checked = True Then
                strWWhere = " WHERE (tbl_jyurrk.srykbn1='01' or tbl_jyurrk.srykbn2='01' OR tbl_jyurrk.srykbn3='01' OR tbl_jyurrk.srykbn4='01') AND tbl_jyurrk.sryymd Between '" & strW1SDATE & "' And '" & strW1EDATE & "' AND tbl_jyurrk.hkncombinum='9999'"
            Else
                strWWhere = " WHERE (tbl_jyurrk.srykbn2='01' OR tbl_jyurrk.srykbn3='01' OR tbl_jyurrk.srykbn4='01') AND tbl_jyurrk.sryymd Between '" & strW1SDATE & "' And '" & strW1EDATE & "' AND tbl_jyurrk.hkncombinum='9999'"
            End If

        End If

        ' Only the exact texts 外来 and 入院 add a filter. Any other combo text leaves both kinds in.
        If Me.cmbSGainyu.Text.Length > 0 Then
            If cmbSGainyu.Text = "外来" Then
                strWWhere &= " AND tbl_jyurrk.nyugaikbn='2'"
            ElseIf cmbSGainyu.Text = "入院" Then
                strWWhere &= " AND tbl_jyurrk.nyugaikbn='1'"
            End If
        End If

        ' In trial state, the message appears on every search and only rows with sex '1' are
        ' returned.
        If intUserComplet = 0 Then
            MessageBox.Show("試用中は、男性患者のみ対象になります。", "試用制限", MessageBoxButtons.OK, MessageBoxIcon.Information)
            strWWhere &= " AND tbl_ptinf.sex='1'"
        End If

        If txtSCode.Text.Length > 0 Then
            ' User text goes into SQL literals with single quotes doubled, here and for the
            ' department and hospital filters.
            strWSCode = " AND tbl_ptnum.ptnum='" & txtSCode.Text.Replace("'", "''") & "'"
        End If

        If cmbSKa.Text.Length > 0 Then

            ' Only the part before the first '-' is used as the department code, so the text
            ' '01-name' filters sryka='01'. Text with no dash is used whole.
            strCombKa = cmbSKa.Text.Split("-"c)

            If strCombKa(0).Length > 0 Then
                strWSKa = " AND tbl_jyurrk.sryka='" & strCombKa(0).Replace("'", "''") & "'"
            End If

        End If

        If txtHospNum.Text.Length > 0 Then
            strWSHospNum = " AND tbl_jyurrk.hospnum='" & txtHospNum.Text.Replace("'", "''") & "'"
        End If

        ' The two SQL texts differ only in the srykbn1 test. The Zaitaku fill additionally drops
        ' rows after checking each one.
        If chkZaitaku.Checked = True Then
            intRtn = Set_Data_Zaitaku(strWSQL1 & strWSQL & strWWhere & strWSCode & strWSKa & strWSHospNum & strWOrder)
        Else
            intRtn = Set_Data(strWSQL1 & strWSQL & strWWhere & strWSCode & strWSKa & strWSHospNum & strWOrder)
        End If

        ' Drug lines for the first visit are loaded by hand, because selection events are
        ' suppressed. With no rows, dgvData2 has already been emptied by the fill.
        If dgvData.Rows.Count > 0 Then

            strWWPTID = dgvData.Rows(0).Cells(17).Value.ToString
            strWWTDay = dgvData.Rows(0).Cells(6).Value.ToString

            If dgvData.Rows(0).Cells(5).Value.ToString = "外来" Then
                strWGaiNyu = "2"
            Else
                strWGaiNyu = "1"
            End If

            strWKa = dgvData.Rows(0).Cells(16).Value.ToString
            strWDoctorCode = dgvData.Rows(0).Cells(18).Value.ToString
            strWHokenCD = dgvData.Rows(0).Cells(21).Value.ToString

            intRtn = Create_SQL_Data_Show()

        End If

        intWSearch = 0

    End Sub

    ''' <summary>
    ''' Opens the patient search dialog, which hands its choice back through the shared
    ''' strNowORCAkanjyaCode. Clearing that field first means txtSCode changes only if the dialog
    ''' put a value there.
    ''' </summary>
    Private Sub cmdSearchName_Click(sender As Object, e As EventArgs) Handles cmdSearchName.Click

        strNowORCAkanjyaCode = ""

        Dim frmSub As New frmPatientSearchORCA
        frmSub.ShowInTaskbar = False
        frmSub.ShowDialog(Me)

        If strNowORCAkanjyaCode.Length > 0 Then
            txtSCode.Text = strNowORCAkanjyaCode
        End If

    End Sub

    ''' <summary>
    ''' Runs the startup sequence: pass dialog, command line, license state, settings and grid
    ''' layout, connection settings, opening the shared Npgsql connection, then lookup tables and
    ''' hospital details. The order matters. Grids need their columns before any fill, the
    ''' connection string is built only after the settings dialog may have run, and the lookups need
    ''' the open connection. Any exception skips every later step.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim intRtn As Integer
        Dim strCL As String

        Try

            intFreeDay = 10
            strProductID1 = "Q"
            strProductID2 = "Q"
            intPassHoushiki = 1
            strMemberHP = "http://www.vendor.example/pass/member_orca_syoho2csv.htm"

            ' The modal dialog runs first. intUserComplet is tested only after it and the
            ' command-line step have both run.
            Dim frmSub As New frmKaniPass
            frmSub.ShowInTaskbar = False
            frmSub.ShowDialog(Me)
            frmSub.Dispose()

            ' If the command line contains Debug55, that token is removed, intUserComplet is
            ' forced to 1 and intDedbugMode is set to 1. The remaining trimmed text is kept in
            ' strStartUpCommand.
            strCL = Get_CommandLine()
            If strCL.Length > 0 Then
                If strCL.IndexOf("Debug55") >= 0 Then
                    intUserComplet = 1
                    intDedbugMode = 1
                    strCL = strCL.Replace("Debug55", "").Trim
                End If
            End If
            strStartUpCommand = strCL

            ' -1 stops the process at once with End, and no close events run. 0 marks the title
            ' and turns on the trial limit used in cmdSearch_Click.
            If intUserComplet = -1 Then
                End
            ElseIf intUserComplet = 0 Then
                Me.Text &= " - 試用中"
            End If

            intRtn = Get_Sys()
            ' Set_Grid and Set_Grid2 add the fixed columns that every fill method and Set_One_Data
            ' index by number.
            intRtn = Set_Grid()
            intRtn = Set_Grid2()
            intRtn = Get_Sys_ORCA2()

            ' The manual menu item is enabled only when manual.pdf exists in the application
            ' folder.
            mnuHelpManual.Enabled = System.IO.File.Exists(Get_AppPath() & "\manual.pdf")

            ' First-run case: with no server address set, the settings dialog opens before
            ' Create_Connection_Npgsql2 builds the connection string, so the string uses whatever
            ' was entered.
            If strORCAIPAddress.Length = 0 Then
                MessageBox.Show("ORCAの接続設定を行って下さい。", "初回起動", MessageBoxButtons.OK, MessageBoxIcon.Information)
                frmORCASetting3.ShowDialog(Me)
            End If

            ' The connection and command go into shared fields rather than locals, and the
            ' connection stays open after Load ends.
            strNpgsqlConnection = Create_Connection_Npgsql2()
            NpgsqlConn = New Npgsql.NpgsqlConnection(strNpgsqlConnection)
            NpgsqlCmd = New Npgsql.NpgsqlCommand
            NpgsqlConn.Open()

            ' Both date bounds start at today, so an immediate search covers only today's visits.
            Me.txtSDay1.Value = Date.Today
            Me.txtSDay2.Value = Date.Today

            ' The counts are kept in shared fields. The department list loaded here is what fills
            ' cmbSKa.
            intORCAKaCount = ORCA_Get_Ka_Data2()
            intORCADoctorCount = ORCA_Get_Doctor()

            intRtn = Add_Ka_Data2CombBox(cmbSKa)

            intRtn = ORCA_GET_HospitalData1()
            intRtn = ORCA_GET_HospitalData2()

            ' These fields also feed records 1 to 3 in the header that Set_One_Data writes.
            txtKen.Text = strORCAHospitalKenCode
            txtICode.Text = strORCAHospitalCode
            txtName.Text = strORCAHospitalName

        Catch ex As Exception
            ' IndexOf(...) > 0 picks out messages that hold the connection-failure text after
            ' their first character. Those get a fixed message and NpgsqlConnOpen is set to False.
            ' Any other message is shown as it is.
            If ex.Message.IndexOf("接続の確立に失敗") > 0 Then
                MessageBox.Show("ORCAに接続できません。", "ORCA接続エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                NpgsqlConnOpen = False
            Else
                MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Loads the drug lines of the row that is now current by copying its keys into the shared
    ''' fields and calling Create_SQL_Data_Show. Skipped while intWSearch is 1, and while the form
    ''' is disposing, when the grid can still raise selection changes.
    ''' </summary>
    Private Sub dgvData_SelectionChanged(sender As Object, e As EventArgs) Handles dgvData.SelectionChanged

        Dim intRtn As Integer = 0
        Dim intWY As Integer = 0

        If intWSearch = 1 OrElse Me.Disposing Then
            Exit Sub
        End If

        With dgvData

            intWY = .CurrentCellAddress.Y

            strWWPTID = .Rows(intWY).Cells(17).Value.ToString
            strWWTDay = .Rows(intWY).Cells(6).Value.ToString

            If .Rows(intWY).Cells(5).Value.ToString = "外来" Then
                strWGaiNyu = "2"
            Else
                strWGaiNyu = "1"
            End If

            strWKa = .Rows(intWY).Cells(16).Value.ToString
            strWDoctorCode = .Rows(intWY).Cells(18).Value.ToString
            strWHokenCD = .Rows(intWY).Cells(21).Value.ToString

        End With

        intRtn = Create_SQL_Data_Show()

    End Sub

    Private Sub mnuFileEnd_Click(sender As Object, e As EventArgs) Handles mnuFileEnd.Click

        ' フォームを閉じる
        Me.Close()

    End Sub

    Private Sub mnuHelpAbout_Click(sender As Object, e As EventArgs) Handles mnuHelpAbout.Click

        Dim frmSub As New frmAbout2
        frmSub.ShowInTaskbar = False
        frmSub.ShowDialog(Me)
        frmSub.Dispose()

    End Sub

    Private Sub mnuHelpManual_Click(sender As Object, e As EventArgs) Handles mnuHelpManual.Click

        System.Diagnostics.Process.Start(Get_AppPath2() & "\manual.pdf")

    End Sub

    Private Sub mnuHelpVerUp_Click(sender As Object, e As EventArgs) Handles mnuHelpVerUp.Click

        Dim intRtn As Integer = 0

        strUpdateURL = "http://www.vendor.example/update/ORCA_Syoho2CSV.html"
        intRtn = Auto_Update()

    End Sub

    Private Sub mnuToolOption_Click(sender As Object, e As EventArgs) Handles mnuToolOption.Click

        Dim frmSub As New frmOption
        frmSub.ShowInTaskbar = False
        frmSub.ShowDialog(Me)
        frmSub.Dispose()

    End Sub

    Private Sub mnuToolORCA_Click(sender As Object, e As EventArgs) Handles mnuToolORCA.Click

        Dim frmSub As New frmORCASetting3
        frmSub.ShowInTaskbar = False
        frmSub.ShowDialog(Me)
        frmSub.Dispose()

    End Sub

    ''' <summary>
    ''' Queries the drug lines of the visit described by the shared strW* fields and hands the SQL
    ''' to Set_Data2, which fills dgvData2. A tbl_sryact row covers a month, with one day_N column
    ''' per day, so the visit date is split into the month and the day number. Returns 0 after the
    ''' fill, or 1 after a message if the query could not be built. Set_Data2 catches its own
    ''' errors, so a failed query still returns 0 here.
    ''' </summary>
    Private Function Create_SQL_Data_Show() As Integer

        Dim strWSQL1 As String = ""
        Dim strWSQL2 As String = ""
        Dim strWSQL3 As String = ""
        Dim strWSQL4 As String = ""
        Dim strWSQL5 As String = ""

        Dim strWSELECT1 As String = ""
        Dim strWSELECT2 As String = ""
        Dim strWSELECT3 As String = ""
        Dim strWSELECT4 As String = ""
        Dim strWSELECT5 As String = ""

        Dim strWWhere As String = ""
        Dim strWOrder As String
        Dim strWSQLALL As String = ""
        Dim strWGetumatu As String = ""

        Dim strWYM1 As String = ""
        Dim strWYM2 As String = ""

        Dim intRtn As Integer

        Try

            ' A date shown as 'YYYY/MM/05' becomes 'YYYYMM05'. The text must keep at least eight
            ' characters after removing slashes, or Substring throws and the Catch returns 1.
            strWYM1 = strWWTDay.Replace("/", "")

            ' Parsing the day part as an integer drops a leading zero: '05' becomes 5 and selects
            ' column day_5, while '15' gives day_15.
            strWYM2 = Integer.Parse(strWYM1.Substring(6, 2)).ToString

            ' The month-end date selects the tbl_tensu row valid on that day, so each code matches
            ' the master row in force at the end of the visit month.
            strWGetumatu = Get_GetumatuDay(strWWTDay).Replace("/", "")

            strWWhere = " WHERE (tbl_tensu.yukostymd<='" & strWGetumatu.Replace("'", "''") & "' AND tbl_tensu.yukoedymd>='" & strWGetumatu.Replace("'", "''") & "') AND "

            ' Both modes keep srykbn 21, 22 and 23. Home-care mode also keeps rows whose srysyukbn
            ' is 148 or 149.
            If chkZaitaku.Checked = True Then

                strWWhere &= "(tbl_sryact.srykbn='21' or tbl_sryact.srykbn='22' or tbl_sryact.srykbn='23' or tbl_sryact.srysyukbn='148' or tbl_sryact.srysyukbn='149') AND " &
                "tbl_sryact.ptid='" & strWWPTID.Replace("'", "''") & "' AND " &
                "tbl_sryact.nyugaikbn='" & strWGaiNyu.Replace("'", "''") & "' AND " &
                "tbl_sryact.sryym='" & strWYM1.Substring(0, 6).Replace("'", "''") & "' AND " &
                "day_" & strWYM2 & ">0 AND " &
                "tbl_sryacct_main.hkncombi='" & strWHokenCD.Replace("'", "''") & "' AND " &
                "tbl_sryact.sryka='" & strWKa.Replace("'", "''") & "'"
            Else
                strWWhere &= "(tbl_sryact.srykbn='21' or tbl_sryact.srykbn='22' or tbl_sryact.srykbn='23') AND " &
                "tbl_sryact.ptid='" & strWWPTID.Replace("'", "''") & "' AND " &
                "tbl_sryact.nyugaikbn='" & strWGaiNyu.Replace("'", "''") & "' AND " &
                "tbl_sryact.sryym='" & strWYM1.Substring(0, 6).Replace("'", "''") & "' AND " &
                "day_" & strWYM2 & ">0 AND " &
                "tbl_sryacct_main.hkncombi='" & strWHokenCD.Replace("'", "''") & "' AND " &
                "tbl_sryact.sryka='" & strWKa.Replace("'", "''") & "'"
            End If


            ' Sorting by srykbn, then zainum, puts all lines of one group number next to each
            ' other. Set_One_Data depends on that to build its groups.
            strWOrder = " ORDER BY srykbn,zainum,DREN"

            ' Each tbl_sryact row holds up to five items in srycd1..5 with quantities
            ' srysuryo1..5, and the five SELECTs unroll those slots into separate rows. DREN =
            ' rennum*10 + slot, so rennum 3 gives 31 to 35, and sorting by DREN keeps both row
            ' order and slot order. DKaisu is the count in the visit day's column.
            strWSELECT1 = "SELECT tbl_sryact.ptid, tbl_sryact.sryka, tbl_sryacct_main.hkncombi, tbl_sryacct_main.drcd, " &
                "tbl_sryact.srykbn, tbl_sryact.zainum, tbl_sryact.rennum*10+1 AS DREN, tbl_tensu.srycd,tbl_tensu.name, " &
                "tbl_sryact.srysuryo1 AS DSuryo, tbl_tensu.taniname,day_" & strWYM2 & " AS DKaisu,tbl_sryact.termid,tbl_sryact.sryym,tbl_sryact.hospnum,tbl_sryact.rennum"

            strWSELECT2 = "SELECT tbl_sryact.ptid, tbl_sryact.sryka, tbl_sryacct_main.hkncombi, tbl_sryacct_main.drcd, " &
                "tbl_sryact.srykbn, tbl_sryact.zainum, tbl_sryact.rennum*10+2 AS DREN, tbl_tensu.srycd,tbl_tensu.name, " &
                "tbl_sryact.srysuryo2 AS DSuryo, tbl_tensu.taniname,day_" & strWYM2 & " AS DKaisu,tbl_sryact.termid,tbl_sryact.sryym,tbl_sryact.hospnum,tbl_sryact.rennum"

            strWSELECT3 = "SELECT tbl_sryact.ptid, tbl_sryact.sryka, tbl_sryacct_main.hkncombi, tbl_sryacct_main.drcd, " &
                "tbl_sryact.srykbn, tbl_sryact.zainum, tbl_sryact.rennum*10+3 AS DREN, tbl_tensu.srycd,tbl_tensu.name, " &
                "tbl_sryact.srysuryo3 AS DSuryo, tbl_tensu.taniname,day_" & strWYM2 & " AS DKaisu,tbl_sryact.termid,tbl_sryact.sryym,tbl_sryact.hospnum,tbl_sryact.rennum"

            strWSELECT4 = "SELECT tbl_sryact.ptid, tbl_sryact.sryka, tbl_sryacct_main.hkncombi, tbl_sryacct_main.drcd, " &
                "tbl_sryact.srykbn, tbl_sryact.zainum, tbl_sryact.rennum*10+4 AS DREN, tbl_tensu.srycd,tbl_tensu.name, " &
                "tbl_sryact.srysuryo4 AS DSuryo, tbl_tensu.taniname,day_" & strWYM2 & " AS DKaisu,tbl_sryact.termid,tbl_sryact.sryym,tbl_sryact.hospnum,tbl_sryact.rennum"

            strWSELECT5 = "SELECT tbl_sryact.ptid, tbl_sryact.sryka, tbl_sryacct_main.hkncombi, tbl_sryacct_main.drcd, " &
                "tbl_sryact.srykbn, tbl_sryact.zainum, tbl_sryact.rennum*10+5 AS DREN, tbl_tensu.srycd,tbl_tensu.name, " &
                "tbl_sryact.srysuryo5 AS DSuryo, tbl_tensu.taniname,day_" & strWYM2 & " AS DKaisu,tbl_sryact.termid,tbl_sryact.sryym,tbl_sryact.hospnum,tbl_sryact.rennum"

            ' The five FROM clauses differ only in which srycdN joins tbl_tensu. Because the WHERE
            ' tests tbl_tensu's validity dates, a slot with no matching master row, an empty slot
            ' included, is filtered out.
            strWSQL1 = " FROM tbl_sryact INNER JOIN tbl_sryacct_main ON " &
                "tbl_sryacct_main.zainum = tbl_sryact.zainum AND tbl_sryact.hospnum = tbl_sryacct_main.hospnum AND tbl_sryact.ptid = tbl_sryacct_main.ptid AND tbl_sryact.nyugaikbn = tbl_sryacct_main.nyugaikbn " &
                "LEFT JOIN tbl_tensu ON tbl_sryact.srycd1 = tbl_tensu.srycd"

            strWSQL2 = " FROM tbl_sryact INNER JOIN tbl_sryacct_main ON " &
                "tbl_sryacct_main.zainum = tbl_sryact.zainum AND tbl_sryact.hospnum = tbl_sryacct_main.hospnum AND tbl_sryact.ptid = tbl_sryacct_main.ptid AND tbl_sryact.nyugaikbn = tbl_sryacct_main.nyugaikbn " &
                "LEFT JOIN tbl_tensu ON tbl_sryact.srycd2 = tbl_tensu.srycd"

            strWSQL3 = " FROM tbl_sryact INNER JOIN tbl_sryacct_main ON " &
                "tbl_sryacct_main.zainum = tbl_sryact.zainum AND tbl_sryact.hospnum = tbl_sryacct_main.hospnum AND tbl_sryact.ptid = tbl_sryacct_main.ptid AND tbl_sryact.nyugaikbn = tbl_sryacct_main.nyugaikbn " &
                "LEFT JOIN tbl_tensu ON tbl_sryact.srycd3 = tbl_tensu.srycd"

            strWSQL4 = " FROM tbl_sryact INNER JOIN tbl_sryacct_main ON " &
                "tbl_sryacct_main.zainum = tbl_sryact.zainum AND tbl_sryact.hospnum = tbl_sryacct_main.hospnum AND tbl_sryact.ptid = tbl_sryacct_main.ptid AND tbl_sryact.nyugaikbn = tbl_sryacct_main.nyugaikbn " &
                "LEFT JOIN tbl_tensu ON tbl_sryact.srycd4 = tbl_tensu.srycd"

            strWSQL5 = " FROM tbl_sryact INNER JOIN tbl_sryacct_main ON " &
                "tbl_sryacct_main.zainum = tbl_sryact.zainum AND tbl_sryact.hospnum = tbl_sryacct_main.hospnum AND tbl_sryact.ptid = tbl_sryacct_main.ptid AND tbl_sryact.nyugaikbn = tbl_sryacct_main.nyugaikbn " &
                "LEFT JOIN tbl_tensu ON tbl_sryact.srycd5 = tbl_tensu.srycd"

            ' The same WHERE is appended to all five parts. The outer ORDER BY then sorts the
            ' combined set as one list.
            strWSQLALL = "SELECT * FROM ( " & strWSELECT1 & strWSQL1 & strWWhere & " UNION ALL " & strWSELECT2 & strWSQL2 & strWWhere & " UNION ALL " & strWSELECT3 & strWSQL3 & strWWhere & " UNION ALL " & strWSELECT4 & strWSQL4 & strWWhere & " UNION ALL " & strWSELECT5 & strWSQL5 & strWWhere & ") AS SELECTSET " & strWOrder

            intRtn = Set_Data2(strWSQLALL)

            intRtn = Log_Write("Create_SQL", strWWPTID & " " & strWWTDay)

            Return 0

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return 1
        End Try

    End Function

    ''' <summary>
    ''' Empties both grids, runs the visit query and writes each result row into dgvData by fixed
    ''' column index, turning codes into display text that later code maps back. Shows the row count
    ''' in GroupBox2. On success it returns 0. On error it shows a message and returns whatever
    ''' intRtn last held.
    ''' </summary>
    Private Function Set_Data(ByVal strWWSQL As String) As Integer

        Dim intRtn As Integer = 0

        Dim intI As Integer = 0
        Dim intWY As Integer = 0
        Dim intC As Integer = 0

        Dim strKubun As String

        intI = 0

        Try

            Cursor.Current = Cursors.WaitCursor

            With dgvData2
                .Visible = False
                ' RemoveAt(0) repeated Count times empties the grid. The For bound is read once,
                ' so the shrinking count does not cut the loop short.
                If .Rows.Count > 0 Then
                    For intC = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next
                End If
                .Visible = True
            End With

            With dgvData
                .Visible = False
                If .Rows.Count > 0 Then
                    For intC = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next
                End If
                .Visible = True
            End With

            ' Results are read from the shared NpgsqlDataRdr. A null reader or no rows leaves
            ' dgvData empty and the count at 0.
            intRtn = Execute_QueryNpgSQL_TimeOut(strWWSQL, 1)

            If NpgsqlDataRdr IsNot Nothing AndAlso NpgsqlDataRdr.HasRows Then

                intWY = -1
                intI = 0

                With dgvData
                    .Visible = False
                    Do While NpgsqlDataRdr.Read

                        ' intWY starts at -1, so the first Rows.Add lands at index 0 and intWY
                        ' always names the row just added.
                        intWY += 1

                        .Rows.Add()

                        .Rows(intWY).Cells(0).Value = (NpgsqlDataRdr("ptnum").ToString.Trim)

                        .Rows(intWY).Cells(1).Value = (NpgsqlDataRdr("name").ToString.Trim)
                        ' The kana name is shown as half-width katakana.
                        .Rows(intWY).Cells(2).Value = StrConv((NpgsqlDataRdr("kananame").ToString.Trim), VbStrConv.Narrow Or VbStrConv.Katakana)

                        strKubun = "男"
                        ' Only sex '2' shows 女. Every other value, empty included, shows 男.
                        ' Set_One_Data turns 男 back into 1 and anything else into 2.
                        If (NpgsqlDataRdr("sex").ToString) = "2" Then
                            strKubun = "女"
                        End If
                        .Rows(intWY).Cells(3).Value = (strKubun)

                        .Rows(intWY).Cells(4).Value = (Convert_ORCADate_Wareki2(NpgsqlDataRdr("birthday").ToString.Trim))

                        ' Only nyugaikbn '1' shows 入院. All other values show 外来, which the
                        ' selection code maps back to '2'.
                        strKubun = "外来"
                        If NpgsqlDataRdr("nyugaikbn").ToString.Trim = "1" Then
                            strKubun = "入院"
                        End If
                        .Rows(intWY).Cells(5).Value = (strKubun)

                        .Rows(intWY).Cells(6).Value = (Convert_ORCADate(NpgsqlDataRdr("sryymd").ToString.Trim))

                        strKubun = NpgsqlDataRdr("sryka").ToString.Trim

                        ' Column 7 shows the department name for the user. Column 16 keeps the raw
                        ' code that the drug query filters on.
                        .Rows(intWY).Cells(7).Value = (ORCA_Get_KaName(strKubun))
                        .Rows(intWY).Cells(16).Value = (strKubun)

                        '*** 保険情報を追加 ***
                        .Rows(intWY).Cells(8).Value = (NpgsqlDataRdr("hknjanum").ToString.Trim)
                        .Rows(intWY).Cells(9).Value = (NpgsqlDataRdr("kigo").ToString.Trim)
                        .Rows(intWY).Cells(10).Value = (NpgsqlDataRdr("num").ToString.Trim)

                        strKubun = "本人"
                        ' Only '2' shows 家族, so the blank that the 包括 query returns shows 本人.
                        If NpgsqlDataRdr("honkzkkbn").ToString.Trim = "2" Then
                            strKubun = "家族"
                        End If
                        .Rows(intWY).Cells(11).Value = (strKubun)

                        .Rows(intWY).Cells(12).Value = (NpgsqlDataRdr("ftnjanum").ToString.Trim)
                        .Rows(intWY).Cells(13).Value = (NpgsqlDataRdr("jkysnum").ToString.Trim)
                        .Rows(intWY).Cells(14).Value = (NpgsqlDataRdr("ftnjanum2").ToString.Trim)
                        .Rows(intWY).Cells(15).Value = (NpgsqlDataRdr("jkysnum2").ToString.Trim)

                        .Rows(intWY).Cells(17).Value = (NpgsqlDataRdr("ptid").ToString.Trim)

                        ' Sets the shared patient id from the first row only while it is still
                        ' empty. When rows exist, cmdSearch_Click overwrites it from row 0
                        ' afterwards.
                        If strWWPTID.Length = 0 Then
                            strWWPTID = NpgsqlDataRdr("ptid").ToString.Trim
                        End If

                        .Rows(intWY).Cells(18).Value = (NpgsqlDataRdr("drcd").ToString.Trim)
                        .Rows(intWY).Cells(19).Value = (NpgsqlDataRdr("hojokbn").ToString.Trim)
                        .Rows(intWY).Cells(20).Value = (NpgsqlDataRdr("hknnum").ToString.Trim)
                        .Rows(intWY).Cells(21).Value = (NpgsqlDataRdr("hoken_cd").ToString.Trim)

                        intI += 1

                        ' DoEvents on every row keeps the window responsive during a long read.
                        Application.DoEvents()

                    Loop

                    .Visible = True

                End With

                NpgsqlDataRdr.Close()

            End If

            GroupBox2.Text = "検索結果  " & intI.ToString & "件"

            intRtn = 0

        Catch ex As Exception

            dgvData.Visible = True

            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        Cursor.Current = Cursors.Default

        Return intRtn

    End Function

    ''' <summary>
    ''' Works like Set_Data, but a row is kept only when srykbn2, 3 or 4 is '01', or when
    ''' ORCA_Check_Zaitaku returns 1 for its patient, visit date and department. Open_ORCA_DB2 runs
    ''' before the grids are emptied.
    ''' </summary>
    Private Function Set_Data_Zaitaku(ByVal strWWSQL As String) As Integer

        Dim intRtn As Integer = 0

        Dim intI As Integer = 0
        Dim intWY As Integer = 0
        Dim intC As Integer = 0

        Dim strKubun As String
        Dim intKBN As Integer = 0

        Dim strPTID As String = ""

        Dim strSRYYMD As String = ""

        Dim strSRYKa As String = ""

        intI = 0

        Try

            Cursor.Current = Cursors.WaitCursor

            ' Closed after the Try even after an error. The return value is then whatever
            ' Close_ORCA_DB2 returns.
            intRtn = Open_ORCA_DB2()

            With dgvData2
                .Visible = False
                If .Rows.Count > 0 Then
                    For intC = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next
                End If
                .Visible = True
            End With

            With dgvData
                .Visible = False
                If .Rows.Count > 0 Then
                    For intC = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next
                End If
                .Visible = True
            End With

            intRtn = Execute_QueryNpgSQL_TimeOut(strWWSQL, 1)

            If NpgsqlDataRdr IsNot Nothing AndAlso NpgsqlDataRdr.HasRows Then

                intWY = -1
                intI = 0

                With dgvData

                    .Visible = False

                    Do While NpgsqlDataRdr.Read

                        ' Reset per row so the previous row's result never carries over.
                        intKBN = 0

                        If ((NpgsqlDataRdr("srykbn2").ToString.Trim = "01") OrElse
                            (NpgsqlDataRdr("srykbn3").ToString.Trim = "01") OrElse
                            (NpgsqlDataRdr("srykbn4").ToString.Trim = "01")) Then
                            intKBN = 1
                        Else
                            strSRYKa = NpgsqlDataRdr("sryka").ToString.Trim
                            strPTID = NpgsqlDataRdr("ptid").ToString.Trim
                            strSRYYMD = NpgsqlDataRdr("sryymd").ToString.Trim
                            ' Reached only by rows that matched the query through srykbn1 alone,
                            ' with one check per such row.
                            intKBN = ORCA_Check_Zaitaku(strPTID, strSRYYMD, strSRYKa)
                        End If

                        If intKBN = 1 Then

                            ' intWY and intI advance only for kept rows. Dropped rows leave no
                            ' gaps, and the count in GroupBox2 covers only kept rows.
                            intWY += 1

                            .Rows.Add()

                            .Rows(intWY).Cells(0).Value = (NpgsqlDataRdr("ptnum").ToString.Trim)

                            .Rows(intWY).Cells(1).Value = (NpgsqlDataRdr("name").ToString.Trim)
                            .Rows(intWY).Cells(2).Value = StrConv((NpgsqlDataRdr("kananame").ToString.Trim), VbStrConv.Narrow Or VbStrConv.Katakana)

                            strKubun = "男"
                            If (NpgsqlDataRdr("sex").ToString) = "2" Then
                                strKubun = "女"
                            End If
                            .Rows(intWY).Cells(3).Value = (strKubun)

                            .Rows(intWY).Cells(4).Value = (Convert_ORCADate_Wareki2(NpgsqlDataRdr("birthday").ToString.Trim))

                            strKubun = "外来"
                            If NpgsqlDataRdr("nyugaikbn").ToString.Trim = "1" Then
                                strKubun = "入院"
                            End If
                            .Rows(intWY).Cells(5).Value = (strKubun)

                            .Rows(intWY).Cells(6).Value = (Convert_ORCADate(NpgsqlDataRdr("sryymd").ToString.Trim))

                            strKubun = NpgsqlDataRdr("sryka").ToString.Trim

                            .Rows(intWY).Cells(7).Value = (ORCA_Get_KaName(strKubun))
                            .Rows(intWY).Cells(16).Value = (strKubun)

                            '*** 保険情報を追加 ***
                            .Rows(intWY).Cells(8).Value = (NpgsqlDataRdr("hknjanum").ToString.Trim)
                            .Rows(intWY).Cells(9).Value = (NpgsqlDataRdr("kigo").ToString.Trim)
                            .Rows(intWY).Cells(10).Value = (NpgsqlDataRdr("num").ToString.Trim)

                            strKubun = "本人"
                            If NpgsqlDataRdr("honkzkkbn").ToString.Trim = "2" Then
                                strKubun = "家族"
                            End If
                            .Rows(intWY).Cells(11).Value = (strKubun)

                            .Rows(intWY).Cells(12).Value = (NpgsqlDataRdr("ftnjanum").ToString.Trim)
                            .Rows(intWY).Cells(13).Value = (NpgsqlDataRdr("jkysnum").ToString.Trim)
                            .Rows(intWY).Cells(14).Value = (NpgsqlDataRdr("ftnjanum2").ToString.Trim)
                            .Rows(intWY).Cells(15).Value = (NpgsqlDataRdr("jkysnum2").ToString.Trim)

                            .Rows(intWY).Cells(17).Value = (NpgsqlDataRdr("ptid").ToString.Trim)

                            If strPTID.Length = 0 Then
                                strPTID = NpgsqlDataRdr("ptid").ToString.Trim
                            End If

                            .Rows(intWY).Cells(18).Value = (NpgsqlDataRdr("drcd").ToString.Trim)
                            .Rows(intWY).Cells(19).Value = (NpgsqlDataRdr("hojokbn").ToString.Trim)
                            .Rows(intWY).Cells(20).Value = (NpgsqlDataRdr("hknnum").ToString.Trim)
                            .Rows(intWY).Cells(21).Value = (NpgsqlDataRdr("hoken_cd").ToString.Trim)

                            intI += 1

                        End If

                        ' DoEvents runs for dropped rows too, so long checks still let the window
                        ' repaint.
                        Application.DoEvents()

                    Loop

                    .Visible = True

                End With

                NpgsqlDataRdr.Close()

            End If

            GroupBox2.Text = "検索結果  " & intI.ToString & "件"

            intRtn = 0

        Catch ex As Exception

            dgvData.Visible = True

            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        intRtn = Close_ORCA_DB2()

        Cursor.Current = Cursors.Default

        Return intRtn

    End Function

    ''' <summary>
    ''' Fills dgvData2 with the drug lines from Create_SQL_Data_Show's query, one grid row per
    ''' result row except codes starting with '12'. It labels each line's kind from srykbn, formats
    ''' the quantity and looks up a doctor once per call. Returns 0, or the query helper's value
    ''' after an error.
    ''' </summary>
    Private Function Set_Data2(ByVal strWWSQL As String) As Integer

        Dim intRtn As Integer = 0

        Dim intWY As Integer = 0
        Dim intC As Integer = 0

        Dim strDrName As String = ""
        Dim strWNAME As String = ""
        Dim strZaisyu As String = ""
        Dim strSRYKBN As String = ""
        Dim strSuryo As String = ""
        Dim deSuryo As Decimal = 0

        Try

            Cursor.Current = Cursors.WaitCursor

            With dgvData2
                .Visible = False
                If .Rows.Count > 0 Then
                    For intC = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next
                End If
                .Visible = True
            End With

            intRtn = Execute_QueryNpgSQL(strWWSQL, 1)

            If NpgsqlDataRdr IsNot Nothing AndAlso NpgsqlDataRdr.HasRows Then

                intWY = -1

                Do While NpgsqlDataRdr.Read

                    ' Any srykbn outside the four tested below keeps the label of the previous
                    ' row, or empty text on the first row. Set_One_Data writes a kind code only
                    ' for these four labels.
                    strSRYKBN = NpgsqlDataRdr("srykbn").ToString.Trim

                    If strSRYKBN = "21" Then
                        strZaisyu = "内服"
                    ElseIf strSRYKBN = "22" Then
                        strZaisyu = "頓服"
                    ElseIf strSRYKBN = "23" Then
                        strZaisyu = "外用"
                    ElseIf strSRYKBN = "14" Then
                        strZaisyu = "在宅"
                    End If

                    With dgvData2
                        ' Lines whose code begins with '12' are skipped and take no grid row.
                        If Not (NpgsqlDataRdr("srycd").ToString.Trim.Substring(0, 2) = "12") Then
                            intWY += 1

                            .Rows.Add()

                            .Rows(intWY).Cells(0).Value = (strZaisyu)
                            .Rows(intWY).Cells(1).Value = (NpgsqlDataRdr("zainum").ToString.Trim)
                            .Rows(intWY).Cells(2).Value = (NpgsqlDataRdr("srycd").ToString.Trim)

                            strWNAME = ""

                            ' For code 810000001, the text comes from ORCA_Get_Comment2, keyed by
                            ' patient, group number, rennum and hospital, instead of from
                            ' tbl_tensu.name.
                            If NpgsqlDataRdr("srycd").ToString.Trim = "810000001" Then
                                strWNAME = ORCA_Get_Comment2(NpgsqlDataRdr("ptid").ToString.Trim, "810000001", NpgsqlDataRdr("zainum").ToString.Trim, NpgsqlDataRdr("rennum").ToString.Trim, NpgsqlDataRdr("hospnum").ToString.Trim)
                            Else
                                strWNAME = NpgsqlDataRdr("name").ToString.Trim
                            End If

                            .Rows(intWY).Cells(3).Value = (strWNAME)
                            ' The quantity is formatted with two decimals and then '.00' is
                            ' removed. So 2 gives '2.00' and then '2', while 1.5 gives '1.50',
                            ' which stays as it is.
                            deSuryo = Decimal.Parse(NpgsqlDataRdr("DSuryo").ToString)
                            strSuryo = deSuryo.ToString("0.00")
                            .Rows(intWY).Cells(4).Value = (strSuryo.Replace(".00", ""))
                            .Rows(intWY).Cells(5).Value = (Convert_Tani(NpgsqlDataRdr("taniname").ToString.Trim))
                            .Rows(intWY).Cells(6).Value = (NpgsqlDataRdr("Dkaisu").ToString.Trim)
                            .Rows(intWY).Cells(7).Value = (NpgsqlDataRdr("sryka").ToString.Trim)
                            ' The doctor is looked up once per call, from the first kept row and
                            ' the shared visit date, then reused for every row.
                            If strDrName.Length = 0 Then
                                strDrName = ORCA_GetRireki_DoctorCode2(NpgsqlDataRdr("hospnum").ToString.Trim, NpgsqlDataRdr("ptid").ToString.Trim, strWWTDay.Replace("/", ""), NpgsqlDataRdr("sryka").ToString.Trim, "1")
                            End If
                            .Rows(intWY).Cells(8).Value = (strDrName)
                            .Rows(intWY).Cells(9).Value = (NpgsqlDataRdr("hkncombi").ToString.Trim)
                            .Rows(intWY).Cells(10).Value = (NpgsqlDataRdr("ptid").ToString.Trim)
                            .Rows(intWY).Cells(11).Value = (NpgsqlDataRdr("sryym").ToString.Trim)
                        End If
                    End With

                    Application.DoEvents()

                Loop

                NpgsqlDataRdr.Close()

            End If

            intRtn = 0

        Catch ex As Exception

            dgvData2.Visible = True

            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        Cursor.Current = Cursors.Default

        Return intRtn

    End Function

    ''' <summary>
    ''' Adds the 22 dgvData columns. Their indexes are read by both fill methods, the selection code
    ''' and Set_One_Data, so reordering them here means changing every Cells(n) use. Columns 16 to
    ''' 21 carry raw values: department code, patient id, doctor code, hojokbn, hknnum and insurance
    ''' combination. Returns 0, or -1 after a message.
    ''' </summary>
    Private Function Set_Grid() As Integer

        Dim c As System.Windows.Forms.DataGridViewColumn

        Cursor.Current = Cursors.WaitCursor

        Try

            With dgvData

                .Visible = False

                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column1", "患者番号")
                .Columns(0).HeaderText = "患者番号"
                .Columns(0).Width = 90
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column2", "氏名")
                .Columns(1).HeaderText = "氏名"
                .Columns(1).Width = 140
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column3", "フリガナ")
                .Columns(2).HeaderText = "フリガナ"
                .Columns(2).Width = 150
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column4", "性別")
                .Columns(3).HeaderText = "性"
                .Columns(3).Width = 34
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column5", "生年月日")
                .Columns(4).HeaderText = "生年月日"
                .Columns(4).Width = 90
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column6", "外入")
                .Columns(5).HeaderText = "外入"
                .Columns(5).Width = 50
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column7", "診療日")
                .Columns(6).HeaderText = "診療日"
                .Columns(6).Width = 90
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column8", "診療科")
                .Columns(7).HeaderText = "診療科"
                .Columns(7).Width = 90
                .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                '*** 保険情報を追加 ***
                .Columns.Add("column9", "保険者番号")
                .Columns(8).HeaderText = "保険者番号"
                .Columns(8).Width = 90
                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column10", "記号")
                .Columns(9).HeaderText = "記号"
                .Columns(9).Width = 120
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column11", "番号")
                .Columns(10).HeaderText = "番号"
                .Columns(10).Width = 120
                .Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column12", "本家")
                .Columns(11).HeaderText = "本家"
                .Columns(11).Width = 60
                .Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column13", "公費負１")
                .Columns(12).HeaderText = "公費負１"
                .Columns(12).Width = 90
                .Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column14", "公費受１")
                .Columns(13).HeaderText = "公費受１"
                .Columns(13).Width = 90
                .Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column15", "公費負２")
                .Columns(14).HeaderText = "公費負２"
                .Columns(14).Width = 90
                .Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column16", "公費受２")
                .Columns(15).HeaderText = "公費受２"
                .Columns(15).Width = 90
                .Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column17", "KaCD")
                .Columns(16).HeaderText = "KaCD"
                .Columns(16).Width = 56
                .Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column18", "PTID")
                .Columns(17).HeaderText = "PTID"
                .Columns(17).Width = 56
                .Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column19", "DRCD")
                .Columns(18).HeaderText = "DRCD"
                .Columns(18).Width = 56
                .Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column20", "補助")
                .Columns(19).HeaderText = "補助"
                .Columns(19).Width = 56
                .Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column21", "区分")
                .Columns(20).HeaderText = "区分"
                .Columns(20).Width = 56
                .Columns(20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column22", "保険CD")
                .Columns(21).HeaderText = "保険CD"
                .Columns(21).Width = 70
                .Columns(21).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            End With

            ' Sorting is off for every column, so rows stay in the query's order.
            For Each c In dgvData.Columns
                c.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            ' Full-row selection makes CurrentCellAddress.Y the highlighted row, which
            ' cmdOutTandoku_Click and the selection handler use.
            dgvData.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            dgvData.Visible = True

            Return 0

        Catch ex As Exception

            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Adds the 12 dgvData2 columns that Set_Data2 fills. Set_One_Data reads the kind label (0),
    ''' group number (1), code (2), name (3), quantity (4), unit (5) and count (6). Columns 10 and
    ''' 11 keep the patient id and month but are hidden.
    ''' </summary>
    Private Function Set_Grid2() As Integer

        Dim c As System.Windows.Forms.DataGridViewColumn

        Cursor.Current = Cursors.WaitCursor

        Try

            With dgvData2

                .Visible = False

                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns.Add("column1", "剤種")
                .Columns(0).HeaderText = "剤種"
                .Columns(0).Width = 50
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column2", "剤番号")
                .Columns(1).HeaderText = "剤番号"
                .Columns(1).Width = 60
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column3", "コード")
                .Columns(2).HeaderText = "コード"
                .Columns(2).Width = 90
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column4", "薬品名")
                .Columns(3).HeaderText = "薬品名"
                .Columns(3).Width = 260
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column5", "数量")
                .Columns(4).HeaderText = "数量"
                .Columns(4).Width = 50
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column6", "単位")
                .Columns(5).HeaderText = "単位"
                .Columns(5).Width = 70
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column7", "回数")
                .Columns(6).HeaderText = "回数"
                .Columns(6).Width = 43
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns.Add("column8", "科CD")
                .Columns(7).HeaderText = "科CD"
                .Columns(7).Width = 50
                .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column9", "医師CD")
                .Columns(8).HeaderText = "医師CD"
                .Columns(8).Width = 70
                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column10", "保険CD")
                .Columns(9).HeaderText = "保険CD"
                .Columns(9).Width = 70
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Columns.Add("column11", "PTID")
                .Columns(10).HeaderText = "PTID"
                .Columns(10).Width = 56
                .Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(10).Visible = False

                .Columns.Add("column12", "SRYYM")
                .Columns(11).HeaderText = "SRYYM"
                .Columns(11).Width = 56
                .Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(11).Visible = False

            End With

            For Each c In dgvData2.Columns
                c.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            dgvData2.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            dgvData2.Visible = True

            Return 0

        Catch ex As Exception

            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Writes one CSV file for dgvData row intWY together with every row of dgvData2. It builds a
    ''' header block of hospital, department, doctor, patient, insurance and visit-date records. It
    ''' then groups consecutive dgvData2 rows that share a group number, and for each group writes
    ''' its 101 record, then its 111 records, then its 201 records. The file goes to strForderName.
    ''' Returns 0 on success, or 1 after showing a message.
    ''' </summary>
    Private Function Set_One_Data(ByVal intWY As Integer) As Integer

        Dim intRTN As Integer = 0
        Dim intWKICHI As Integer
        Dim intZainumI As Integer
        Dim intI As Integer
        Dim intC As Integer

        Dim strCret As String
        Dim strCyakuRECI As String = ""
        Dim strCyakuTEKKA As String = ""
        Dim strCyakuYAKKA As String = ""
        Dim strTANI As String = ""
        Dim strJahisMARU As String = ""
        Dim strG As String = ""

        Dim strOutKA As String
        Dim strZaiNum2 As String
        Dim strOutHonke As String
        Dim strOutPTID As String
        Dim strOutDay As String
        Dim WZaicodeOld As String

        Dim strCret2 As String = ""
        Dim strR As String = ""

        ' Indexed by group number from 1 to 50; index 0 is never used. Each group's lines collect
        ' in three buffers so every group comes out in a fixed record order.
        Dim strPrintText As String() = New String(50) {}
        Dim strPrintText3 As String() = New String(50) {}
        Dim strPrintText2 As String() = New String(50) {}

        Dim sw As System.IO.StreamWriter

        intWKICHI = 0
        intZainumI = 0
        strCret = ""
        WZaicodeOld = ""
        strOutPTID = ""
        strOutDay = ""

        Try

            ' Hospital records 1 to 3 come from shared fields loaded in frmMain_Load.
            strCret2 = "JAHIS2" & vbNewLine

            strCret = "1," & "1," & strORCAHospitalCode.Trim & "," & strORCAHospitalKenCode.Trim & "," & strORCAHospitalName.Trim
            strCret2 &= strCret & vbNewLine

            strCret = "2," & strORCAHospitalZip & "," & strORCAHospitalAddress.Trim
            strCret2 &= strCret & vbNewLine

            strCret = "3," & strORCAHospitalTel.Trim
            strCret2 &= strCret & vbNewLine

            With dgvData
                ' The patient number from column 0 starts both the file name and record 11.
                strOutPTID = .Rows(intWY).Cells(0).Value.ToString.Trim
                strOutDay = CType(.Rows(intWY).Cells(6).Value, String)
                strOutKA = CType(.Rows(intWY).Cells(7).Value, String)
                ' Record 4 carries the department code from column 16 and its name from column 7.
                strZaiNum2 = CType(.Rows(intWY).Cells(16).Value, String)
                strCret = "4," & "1," & strZaiNum2 & "," & strOutKA
                strCret2 &= strCret & vbNewLine

                strOutKA = .Rows(intWY).Cells(18).Value.ToString
                ' Record 5 is written only when a doctor code exists, and the code's first
                ' character is dropped. A five-character code 'd1234' is written as '1234', and a
                ' one-character code gives an empty field.
                If strOutKA.Length > 0 Then

                    strZaiNum2 = ORCA_Get_Doctor_Name2(strOutKA)

                    strCret = "5," & strOutKA.Substring(1, strOutKA.Length - 1) & ",," & strZaiNum2
                    strCret2 &= strCret & vbNewLine

                End If

                strOutKA = CType(.Rows(intWY).Cells(1).Value, String)
                strZaiNum2 = CType(.Rows(intWY).Cells(2).Value, String)

                strCret = "11," & strOutPTID & "," & strOutKA & "," & strZaiNum2
                strCret2 &= strCret & vbNewLine

                strOutKA = CType(.Rows(intWY).Cells(3).Value, String)
                ' Sex text back to a code: 男 gives 1 and anything else gives 2.
                If strOutKA = "男" Then
                    strCret = "12," & "1"
                Else
                    strCret = "12," & "2"
                End If
                strCret2 &= strCret & vbNewLine

                strOutKA = CType(.Rows(intWY).Cells(4).Value, String)
                ' The birthday text from column 4 is parsed with Convert.ToDateTime under the
                ' current culture and written as yyyyMMdd. Text that cannot be parsed throws,
                ' ending in the Catch with no file written.
                strCret = "13," & Convert.ToDateTime(strOutKA).ToString("yyyyMMdd")
                strCret2 &= strCret & vbNewLine

                ' Record 21 takes the first character of what Convert_ORCAData_Hokenkubun returns
                ' for the hknnum value in column 20. An empty result throws at Substring.
                If strOutKA.Length > 0 Then
                    strOutKA = Convert_ORCAData_Hokenkubun(.Rows(intWY).Cells(20).Value.ToString)

                    strCret = "21," & strOutKA.Substring(0, 1)
                    strCret2 &= strCret & vbNewLine

                End If

                ' Record 22 is the insurer number. Record 23 adds the symbol and number, with 1
                ' for 本人 and 2 otherwise.
                strOutKA = CType(.Rows(intWY).Cells(8).Value, String)
                strCret = "22," & strOutKA.Trim
                strCret2 &= strCret & vbNewLine

                strOutKA = CType(.Rows(intWY).Cells(9).Value, String)
                strZaiNum2 = CType(.Rows(intWY).Cells(10).Value, String)
                strOutHonke = CType(.Rows(intWY).Cells(11).Value, String)

                strCret = "23," & strOutKA & "," & strZaiNum2 & ","
                If strOutHonke = "本人" Then
                    strCret &= "1"
                Else
                    strCret &= "2"
                End If
                strCret2 &= strCret & vbNewLine

                strOutKA = .Rows(intWY).Cells(12).Value.ToString.Trim
                strZaiNum2 = .Rows(intWY).Cells(13).Value.ToString.Trim

                ' Records 27 and 28 are written only when the payer number is not empty. The 包括
                ' query returns blanks, so neither is written for those rows.
                If strOutKA.Length > 0 Then
                    strCret = "27," & strOutKA & "," & strZaiNum2
                    strCret2 &= strCret & vbNewLine
                End If

                strOutKA = .Rows(intWY).Cells(14).Value.ToString.Trim
                strZaiNum2 = .Rows(intWY).Cells(15).Value.ToString.Trim

                If strOutKA.Length > 0 Then
                    strCret = "28," & strOutKA & "," & strZaiNum2
                    strCret2 &= strCret & vbNewLine
                End If

                ' Record 51 is the visit date with slashes removed.
                strCret = "51," & strOutDay.Replace("/", "")
                strCret2 &= strCret & vbNewLine

            End With

            WZaicodeOld = ""

            '*** 処置初期化 ***
            For intI = 1 To 50

                strPrintText(intI) = ""
                strPrintText3(intI) = ""
                strPrintText2(intI) = ""

            Next

            '*** 処置情報出力（検索データ１件分）***

            intWKICHI = 0

            With dgvData2

                ' Rows must already be ordered by group number, as Create_SQL_Data_Show's ORDER BY
                ' ensures. A group number that reappears after a different one starts a new group
                ' instead of joining the old one.
                For intC = 0 To .Rows.Count - 1

                    '*** データ取得 ***
                    strCyakuRECI = .Rows(intC).Cells(2).Value.ToString
                    strCyakuTEKKA = .Rows(intC).Cells(3).Value.ToString
                    strCyakuYAKKA = .Rows(intC).Cells(4).Value.ToString
                    strTANI = .Rows(intC).Cells(5).Value.ToString

                    ' A row with the same group number as the row before joins the current group,
                    ' and intZainumI, its position within the group, goes up by one.
                    If WZaicodeOld = .Rows(intC).Cells(1).Value.ToString Then

                        intZainumI += 1

                        ' The code's leading characters pick the record. '6' gives 201 with marker
                        ' 1, and '8' gives 111 when strComment2Yoho is '1'. A code starting '001'
                        ' gives 111, and anything else gives 201 with an empty marker. An '8' code
                        ' while strComment2Yoho is not '1' therefore falls through to 201.
                        If strCyakuRECI.Substring(0, 1) = "6" Then

                            strJahisMARU = "1"
                            strG = "2"

                            ' Fields are group index, position in group, marker, constant 2, code,
                            ' name, quantity, constant 1 and unit.
                            strCret = "201," & intWKICHI.ToString & "," & intZainumI.ToString & "," & strJahisMARU & "," & strG & "," & strCyakuRECI & "," & strCyakuTEKKA & "," & strCyakuYAKKA & "," & "1" & "," & strTANI

                            strPrintText2(intWKICHI) &= strCret & vbNewLine

                        ElseIf (strCyakuRECI.Substring(0, 1) = "8") AndAlso (strComment2Yoho = "1") Then

                            ' Record 111 carries no position, yet intZainumI has already advanced
                            ' for it. In a group with codes 6…, 001…, 6…, the two 201 records get
                            ' positions 1 and 3.
                            strCret = "111," & intWKICHI.ToString & "," & "1" & "," & strCyakuRECI & "," & strCyakuTEKKA & ","
                            strPrintText3(intWKICHI) &= strCret & vbNewLine

                        ElseIf strCyakuRECI.Substring(0, 3) = "001" Then

                            strCret = "111," & intWKICHI.ToString & "," & "1" & "," & strCyakuRECI & "," & strCyakuTEKKA & ","
                            strPrintText3(intWKICHI) &= strCret & vbNewLine

                        Else

                            strJahisMARU = ""
                            strG = "2"

                            strCret = "201," & intWKICHI.ToString & "," & intZainumI.ToString & "," & strJahisMARU & "," & strG & "," & strCyakuRECI & "," & strCyakuTEKKA & "," & strCyakuYAKKA & "," & "1" & "," & strTANI

                            strPrintText2(intWKICHI) &= strCret & vbNewLine

                        End If

                    Else

                        ' A new group number starts group intWKICHI+1 at position 1. Group numbers
                        ' 5, 5, 7 give group 1 with positions 1 and 2, then group 2 with position
                        ' 1. More than 50 groups would index past the buffers and end in the Catch
                        ' with no file written.
                        intWKICHI += 1
                        intZainumI = 1

                        '*** 剤番号をコピー ***
                        WZaicodeOld = .Rows(intC).Cells(1).Value.ToString

                        ' The kind label maps to a type code, with the second field taken from the
                        ' count column, except 外用, which always writes 1. A label outside these
                        ' four leaves strOutKA and strZaiNum2 with whatever they last held.
                        If .Rows(intC).Cells(0).Value.ToString = "内服" Then
                            strOutKA = "1"
                            strZaiNum2 = .Rows(intC).Cells(6).Value.ToString
                        ElseIf .Rows(intC).Cells(0).Value.ToString = "頓服" Then
                            strOutKA = "2"
                            strZaiNum2 = .Rows(intC).Cells(6).Value.ToString
                        ElseIf .Rows(intC).Cells(0).Value.ToString = "外用" Then
                            strOutKA = "3"
                            strZaiNum2 = "1"
                        ElseIf .Rows(intC).Cells(0).Value.ToString = "在宅" Then
                            strOutKA = "5"
                            strZaiNum2 = .Rows(intC).Cells(6).Value.ToString
                        End If

                        ' Record 101 opens the group, and the empty field sits between the type
                        ' code and the count.
                        strCret = "101," & intWKICHI.ToString & "," & strOutKA & ",," & strZaiNum2

                        strPrintText(intWKICHI) &= strCret & vbNewLine

                        ' The first line of a new group goes through the same code test as the
                        ' later lines, at position 1.
                        If strCyakuRECI.Substring(0, 1) = "6" Then

                            strJahisMARU = "1"
                            strG = "2"

                            strCret = "201," & intWKICHI.ToString & "," & intZainumI.ToString & "," & strJahisMARU & "," & strG & "," & strCyakuRECI & "," & strCyakuTEKKA & "," & strCyakuYAKKA & "," & "1" & "," & strTANI

                            strPrintText2(intWKICHI) &= strCret & vbNewLine

                        ElseIf (strCyakuRECI.Substring(0, 1) = "8") AndAlso (strComment2Yoho = "1") Then

                            strCret = "111," & intWKICHI.ToString & "," & "1" & "," & strCyakuRECI & "," & strCyakuTEKKA & ","
                            strPrintText3(intWKICHI) &= strCret & vbNewLine

                        ElseIf strCyakuRECI.Substring(0, 3) = "001" Then

                            strCret = "111," & intWKICHI & "," & "1" & "," & strCyakuRECI & "," & strCyakuTEKKA & ","
                            strPrintText3(intWKICHI) &= strCret & vbNewLine

                        Else

                            strJahisMARU = ""
                            strG = "2"

                            strCret = "201," & intWKICHI.ToString & "," & intZainumI.ToString & "," & strJahisMARU & "," & strG & "," & strCyakuRECI & "," & strCyakuTEKKA & "," & strCyakuYAKKA & "," & "1" & "," & strTANI

                            strPrintText2(intWKICHI) &= strCret & vbNewLine

                        End If

                    End If

                Next

            End With

            strR = ""
            ' Groups are joined in order from 1 to intWKICHI. With no drug lines, only the header
            ' block is written.
            If intWKICHI > 0 Then
                For intI = 1 To intWKICHI
                    strR = strR & strPrintText(intI) & strPrintText3(intI) & strPrintText2(intI)
                Next
            End If

            ' The file name is the patient number, the visit date as digits and the current time
            ' to the second, as in 'P-YYYYMMDD-YYYYMMDDhhmmss.csv'. Two writes of the same row
            ' within one second share a name, and the later one replaces the earlier.
            strOutKA = strForderName & "\" & strOutPTID & "-" & strOutDay.Replace("/", "") & "-" & Date.Now.ToString("yyyyMMddHHmmss") & ".csv"
            If File_Found(strOutKA) Then
                System.IO.File.Delete(strOutKA)
            End If

            ' Append mode is requested, but any file of that name was deleted just above, so the
            ' text starts a file on its own. It is encoded with Encoding.Default.
            sw = New System.IO.StreamWriter(strOutKA, True, System.Text.Encoding.Default)
            sw.Write(strCret2 & strR)
            sw.Close()

            intRTN = 0

        Catch ex As Exception
            intRTN = 1
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        Return intRTN

    End Function

End Class
