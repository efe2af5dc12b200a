''' <summary>
''' One test for each of the program's jobs, run in trial mode against the ORCA database stand-in.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Deletes the FirstDay entry so that this start counts as the first day of the trial. The pass
    ''' form must then report all 10 days left, and the main title must carry the trial suffix.
    ''' Today's date must also be written back as FirstDay in yyyyMMdd form.
    ''' </summary>
    <Fact>
    Public Sub Job01_StartsBehindTrialCheck()
        WriteSettings()
        ' Rewrites the settings file without any line that starts with FirstDay=, so the next
        ' start finds no recorded first day.
        File.WriteAllLines(Get_SysFileName(), File.ReadAllLines(Get_SysFileName()).Where(Function(l) Not l.StartsWith("FirstDay=")))
        Dim days As String = Nothing
        ' The pass-form handler is queued before the main form is created, so it is already in
        ' place when that form opens during start. It records the message before choosing the
        ' trial.
        OnUi(Sub()
                 Answer(Sub(f)
                            days = DirectCast(f, frmKaniPass).lblMessage.Text
                            Trial(f)
                        End Sub)
                 Dim main As New frmMain
                 main.Show()
                 Assert.Equal("ORCA 処方データ CSV出力　JAHIS2 - 試用中", main.Text)
             End Sub)
        Assert.Equal("試用期間は残り 10 日です。", days)
        Assert.Contains("FirstDay=" & Date.Today.ToString("yyyyMMdd"), File.ReadAllLines(Get_SysFileName()))
    End Sub

    <Fact>
    Public Sub Job02_FirstStartAsksForOrcaSettings()
        ' With no settings file this is a first start. Ok answers the first-start message, and the
        ' handler fills and saves the connection form. The hospital name can appear only if the
        ' saved address, port and password reach the database.
        File.Delete(Get_SysFileName())
        OnUi(Sub()
                 Dim main = StartMain(Ok, Sub(f)
                                              Dim setting = DirectCast(f, frmORCASetting3)
                                              setting.txtIPAddress.Text = "127.0.0.1"
                                              setting.txtPort.Text = DbPort
                                              setting.txtPassword.Text = "orca"
                                              setting.cmdSave.PerformClick()
                                          End Sub)
                 ' Index 1 skips the trial dialog that each start records first, as the count in
                 ' Job15 shows.
                 Assert.Equal("初回起動:ORCAの接続設定を行って下さい。", Dialogs(1))
                 Assert.Equal("テスト内科クリニック", main.txtName.Text)
             End Sub)
        Assert.Contains("ORCAIPAddress=127.0.0.1", File.ReadAllLines(Get_SysFileName()))
    End Sub

    ''' <summary>
    ''' Uses two starts. The first checks that the saved address and port are shown in the ORCA
    ''' form, then saves the database name nodb. The second start must show an error naming nodb,
    ''' and the form must show nodb again.
    ''' </summary>
    <Fact>
    Public Sub Job03_OrcaSettingsSavedForNextStart()
        WriteSettings()
        Dim shown As String = Nothing
        OnUi(Sub()
                 Dim main = StartMain()
                 Answer(Sub(f)
                            Dim setting = DirectCast(f, frmORCASetting3)
                            shown = setting.txtIPAddress.Text & " " & setting.txtPort.Text
                            setting.txtDBName.Text = "nodb"
                            setting.cmdSave.PerformClick()
                        End Sub)
                 ' The form opens modally inside PerformClick, so its handler has to be queued
                 ' with Answer before the click.
                 main.mnuToolORCA.PerformClick()
             End Sub)
        Assert.Equal("127.0.0.1 " & DbPort, shown)
        OnUi(Sub()
                 ' Ok answers the connection error caused by the database name nodb saved in the
                 ' first start.
                 Dim main = StartMain(Ok)
                 Assert.Contains("nodb", Dialogs(1))
                 Answer(Sub(f)
                            shown = DirectCast(f, frmORCASetting3).txtDBName.Text
                            f.Close()
                        End Sub)
                 main.mnuToolORCA.PerformClick()
             End Sub)
        Assert.Equal("nodb", shown)
    End Sub

    <Fact>
    Public Sub Job04_OptionsSavedAndCancelled()
        Dim folder = WriteSettings()
        Dim shown As String = Nothing
        OnUi(Sub()
                 Dim main = StartMain()
                 Answer(Sub(f)
                            Dim options = DirectCast(f, frmOption)
                            options.txtForderName.Text = folder & "x"
                            options.chkComment.Checked = True
                            options.txtTaniMoto10.Text = "錠"
                            options.txtTaniSaki10.Text = "T"
                            options.cmdSave.PerformClick()
                        End Sub)
                 main.mnuToolOption.PerformClick()
             End Sub)
        OnUi(Sub()
                 Dim main = StartMain()
                 Answer(Sub(f)
                            Dim options = DirectCast(f, frmOption)
                            shown = options.txtForderName.Text & " " & options.chkComment.Checked & " " & options.txtTaniSaki10.Text
                            options.txtTaniSaki10.Text = "X"
                            options.cmdCancel.PerformClick()
                        End Sub)
                 main.mnuToolOption.PerformClick()
                 Search(main)
                 SelectVisit(main, "00001")
                 ' Column 5 of the first drug line holds the unit. 錠 becomes T through the 10th
                 ' conversion pair saved in the first start.
                 Assert.Equal("T", main.dgvData2.Rows(0).Cells(5).Value)
             End Sub)
        Assert.Equal(folder & "x True T", shown)
        Assert.Contains("TaniConvert2_10=T", File.ReadAllLines(Get_SysFileName()))
    End Sub

    <Fact>
    Public Sub Job05_StartFillsHospitalAndDepartments()
        WriteSettings()
        OnUi(Sub()
                 Dim main = StartMain()
                 Assert.Equal({"13", "1234567", "テスト内科クリニック"}, {main.txtKen.Text, main.txtICode.Text, main.txtName.Text})
                 ' Departments are listed as code-name pairs; SearchRuleTests picks index 1, which
                 ' is 02-外科.
                 Assert.Equal({"01-内科", "02-外科"}, main.cmbSKa.Items.Cast(Of String))
             End Sub)
    End Sub

    <Fact>
    Public Sub Job06_SearchListsMaleVisitsInTrial()
        WriteSettings()
        OnUi(Sub()
                 Dim main = StartMain()
                 Search(main)
                 ' In trial mode only male patients are listed: three visits, in the order 00003,
                 ' 00005, 00001. The drug list follows the first listed visit, whose single line
                 ' has code 620000003.
                 Assert.Equal("試用制限:試用中は、男性患者のみ対象になります。", Dialogs(1))
                 Assert.Equal({"00003", "00005", "00001"}, Column(main.dgvData, 0))
                 Assert.Equal("検索結果  3件", main.GroupBox2.Text)
                 Assert.Equal({"620000003"}, Column(main.dgvData2, 2))
             End Sub)
    End Sub

    <Fact>
    Public Sub Job07_SearchWithHomeCareDrugs()
        WriteSettings()
        OnUi(Sub()
                 Dim main = StartMain()
                 main.chkZaitaku.Checked = True
                 Search(main)
                 ' With the home-care option on, 00004 is added between 00005 and 00001. Its 在宅
                 ' line comes before its 内服 line.
                 Assert.Equal({"00003", "00005", "00004", "00001"}, Column(main.dgvData, 0))
                 SelectVisit(main, "00004")
                 Assert.Equal({"在宅", "内服"}, Column(main.dgvData2, 0))
                 Assert.Equal({"640000001", "620000001"}, Column(main.dgvData2, 2))
             End Sub)
    End Sub

    <Fact>
    Public Sub Job08_NameSearchFillsPatientNumber()
        WriteSettings()
        Dim found As String() = Nothing
        OnUi(Sub()
                 Dim main = StartMain()
                 Answer(Sub(f)
                            Dim search = DirectCast(f, frmPatientSearchORCA)
                            search.txtName.Text = "山田"
                            search.cmdSearch.PerformClick()
                            ' Copies every cell of the first patient row as text before selecting,
                            ' so that the check outside OnUi can still read them.
                            found = search.dgvPatient.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value.ToString).ToArray()
                            search.cmdSelect.PerformClick()
                        End Sub)
                 main.cmdSearchName.PerformClick()
                 Assert.Equal("00001", main.txtSCode.Text)
                 Search(main)
                 Assert.Equal({"00001"}, Column(main.dgvData, 0))
             End Sub)
        ' The birth date is in era form; S45/03/10 matches record 13, 19700310, in Job10.
        Assert.Equal({"00001", "山田 太郎", "ヤマダ タロウ", "男", "S45/03/10"}, found)
    End Sub

    <Fact>
    Public Sub Job09_SelectedVisitShowsDrugLines()
        WriteSettings()
        OnUi(Sub()
                 Dim main = StartMain()
                 Search(main)
                 SelectVisit(main, "00001")
                 ' Codes follow Rp order. Each drug line is followed by its 001 usage code, and
                 ' 8-codes are comment lines, such as 830000001 after the first drug.
                 Assert.Equal({"620000001", "001000101", "830000001", "620000002", "620000003", "810000001", "001000201", "620000004"},
                              Column(main.dgvData2, 2))
                 Assert.Equal({"内服", "1", "620000001", "アムロジピン錠５ｍｇ", "3", "錠", "14", "01", "10001", "1"},
                              main.dgvData2.Rows(0).Cells.Cast(Of DataGridViewCell).Take(10).Select(Function(c) c.Value.ToString))
                 ' Row 5 is the 810000001 comment: its group cell is 頓服 and column 3 holds the
                 ' comment text.
                 Assert.Equal({"頓服", "痛む時に服用"}, {main.dgvData2.Rows(5).Cells(0).Value, main.dgvData2.Rows(5).Cells(3).Value})
             End Sub)
    End Sub

    <Fact>
    Public Sub Job10_SingleOutputWritesCsv()
        ' The file name joins the patient number and the visit date 20261102, which record 51
        ' repeats.
        Dim folder = OutputVisit("00001")
        Assert.Equal("出力確認:ファイル出力を行いました。", Dialogs.Last)
        ' Each Rp is a 101 record with Rp number and days (14, 5, 1), then a 111 usage record and
        ' 201 drug records. An 8-code comment becomes a 201 record with amount 0 and no unit. The
        ' third Rp has no 111 record.
        Assert.Equal({
            "JAHIS2",
            "1,1,1234567,13,テスト内科クリニック",
            "2,100-0001,東京都千代田区千代田1-1",
            "3,03-0000-0000",
            "4,1,01,内科",
            "5,0001,,医師 一郎",
            "11,00001,山田 太郎,ﾔﾏﾀﾞ ﾀﾛｳ",
            "12,1",
            "13,19700310",
            "21,2",
            "22,138057",
            "23,123,456,1",
            "27,54136015,1234567",
            "28,80136015,7654321",
            "51,20261102",
            "101,1,1,,14",
            "111,1,1,001000101,１日３回毎食後,",
            "201,1,1,1,2,620000001,アムロジピン錠５ｍｇ,3,1,錠",
            "201,1,3,,2,830000001,食後３０分に服用,0,1,",
            "201,1,4,1,2,620000002,ファモチジンカプセル１０ｍｇ,2,1,カプセル",
            "101,2,2,,5",
            "111,2,1,001000201,疼痛時,",
            "201,2,1,1,2,620000003,ロキソプロフェン錠６０ｍｇ,1,1,錠",
            "201,2,2,,2,810000001,痛む時に服用,0,1,",
            "101,3,3,,1",
            "201,3,1,1,2,620000004,ロキソプロフェンテープ,14,1,枚"}, ReadCsv(folder, "00001-20261102"))
    End Sub

    <Fact>
    Public Sub Job11_AllOutputWritesEveryVisit()
        Dim folder = WriteSettings()
        ' The log is deleted first, so the three 連続出力 lines counted below can only come from this
        ' run.
        File.Delete(Path.Combine(Get_AppPath(), "ORCASyoho2CSV.log"))
        OnUi(Sub()
                 Dim main = StartMain()
                 Search(main)
                 ' Yes and Ok answer the two dialogs of the bulk output in turn: the confirmation
                 ' and then the completion message.
                 Answer(Yes, Ok)
                 main.cmdOutALL.PerformClick()
                 Assert.Equal("処理完了:出力を完了しました。", Dialogs.Last)
             End Sub)
        Assert.Contains("201,1,1,1,2,620000003,ロキソプロフェン錠６０ｍｇ,1,1,錠", ReadCsv(folder, "00003-20261105"))
        Assert.Contains("5,0001,,医師 三郎", ReadCsv(folder, "00005-20261102"))
        Assert.Contains("101,3,3,,1", ReadCsv(folder, "00001-20261102"))
        Dim log = File.ReadAllText(Path.Combine(Get_AppPath(), "ORCASyoho2CSV.log"))
        ' The log numbers the outputs from 0 in list order and writes the patient number without
        ' leading zeros, so 00003 becomes 患者ID=3.
        Assert.Equal(3, {"連続出力0 患者ID=3 ", "連続出力1 患者ID=5 ", "連続出力2 患者ID=1 "}.Count(Function(l) log.Contains(l)))
    End Sub

    <Fact>
    Public Sub Job12_AboutShowsNameAndVersion()
        WriteSettings()
        Dim shown As String = Nothing
        OnUi(Sub()
                 Dim main = StartMain()
                 Answer(Sub(f)
                            Dim about = DirectCast(f, frmAbout2)
                            shown = about.lblTitle.Text & " " & about.lblVersion.Text
                            about.cmdOK.PerformClick()
                        End Sub)
                 main.mnuHelpAbout.PerformClick()
             End Sub)
        Assert.Equal("ORCASyoho2CSV バージョン 1.0.0.0", shown)
    End Sub

    <Fact>
    Public Sub Job13_VersionCheckFindsNewerVersion()
        WriteSettings()
        ServeFolder(Path.Combine(StubsFolder, "update-page"))
        OnUi(Sub()
                 Dim main = StartMain()
                 Answer(No)
                 main.mnuHelpVerUp.PerformClick()
                 Assert.StartsWith("バージョンアップ確認:新しいバージョン 1.1.0.0 があります。", Dialogs.Last)
             End Sub)
    End Sub

    <Fact>
    Public Sub Job14_ManualMenuFollowsManualPdf()
        WriteSettings()
        Dim manual = Path.Combine(Get_AppPath(), "manual.pdf")
        File.Delete(manual)
        ' The Manual menu is enabled only when manual.pdf exists in the application folder at
        ' start. The file is removed at the end so that other tests start without it.
        OnUi(Sub() Assert.False(StartMain().mnuHelpManual.Enabled))
        File.WriteAllText(manual, "%PDF-1.4")
        OnUi(Sub() Assert.True(StartMain().mnuHelpManual.Enabled))
        File.Delete(manual)
    End Sub

    <Fact>
    Public Sub Job15_EndClosesProgram()
        WriteSettings()
        OnUi(Sub()
                 Dim main = StartMain()
                 Search(main)
                 ' Both the button and the menu must dispose the main form after a search has
                 ' filled the lists.
                 main.cmdEnd.PerformClick()
                 Assert.True(main.IsDisposed)
                 main = StartMain()
                 Search(main)
                 main.mnuFileEnd.PerformClick()
                 Assert.True(main.IsDisposed)
                 Assert.Equal(4, Dialogs.Count) ' the trial dialog and message of each start: no error while closing
             End Sub)
    End Sub

    <Fact>
    Public Sub Job16_UnreachableOrcaStillOpensWindow()
        ' Port 1 makes the connection fail. The single Ok answers the error, so two dialogs are
        ' recorded (the trial dialog and the error), and the window opens with an empty hospital
        ' name.
        WriteSettings("ORCAPort=1")
        OnUi(Sub()
                 Dim main = StartMain(Ok)
                 Assert.Equal(2, Dialogs.Count)
                 Assert.True(main.Visible)
                 Assert.Equal("", main.txtName.Text)
             End Sub)
    End Sub

End Class
