''' <summary>
''' The search conditions, each on the first search after the start.
''' </summary>
Public Class SearchRuleTests

    ''' <summary>
    ''' Starts fresh, lets setCondition change the main form, runs one search and returns the
    ''' patient numbers listed. The condition is set before the first search, so this checks that
    ''' the first search already uses it.
    ''' </summary>
    Private Shared Function SearchWith(setCondition As Action(Of frmMain)) As String()
        WriteSettings()
        Dim listed As String() = Nothing
        OnUi(Sub()
                 Dim main = StartMain()
                 setCondition(main)
                 Search(main)
                 listed = Column(main.dgvData, 0)
             End Sub)
        Return listed
    End Function

    <Fact>
    Public Sub DepartmentChosenFiltersFirstSearch()
        ' Index 1 is 02-外科, and 00003 is the only male patient with a visit there.
        Assert.Equal({"00003"}, SearchWith(Sub(m) m.cmbSKa.SelectedIndex = 1))
    End Sub

    <Fact>
    Public Sub InpatientOnly()
        Assert.Equal({"00003"}, SearchWith(Sub(m) m.cmbSGainyu.Text = "入院"))
    End Sub

    <Fact>
    Public Sub HospnumOnly()
        ' Hospital number 2 matches only patient 00005.
        Assert.Equal({"00005"}, SearchWith(Sub(m) m.txtHospNum.Text = "2"))
    End Sub

    <Fact>
    Public Sub HoukatsuListsCombination9999WithDrugLines()
        ' The option lists patient 00003 with combination 9999 in column 21. Its file carries
        ' 21,1, whereas the regular visit of the same patient gives 21,7.
        Dim folder = WriteSettings()
        OnUi(Sub()
                 Dim main = StartMain()
                 main.optKubun2.Checked = True
                 Search(main)
                 Assert.Equal({"00003"}, Column(main.dgvData, 0))
                 Assert.Equal({"9999"}, Column(main.dgvData, 21))
                 Assert.Equal({"620000001"}, Column(main.dgvData2, 2))
                 Answer(Ok)
                 main.cmdOutTandoku.PerformClick()
             End Sub)
        Assert.Contains("21,1", ReadCsv(folder, "00003-20261110"))
    End Sub

End Class

''' <summary>
''' The JAHIS2 file's branches: 8-codes with the option on, and a visit without public-expense payers.
''' </summary>
Public Class CsvRuleTests

    ''' <summary>
    ''' Writes one visit with extra setting lines and reads the single file in the output folder;
    ''' Single throws if the folder holds no file or more than one.
    ''' </summary>
    Private Shared Function WriteCsv(ptnum As String, ParamArray settings As String()) As String()
        Return File.ReadAllLines(Directory.GetFiles(OutputVisit(ptnum, settings)).Single())
    End Function

    <Fact>
    Public Sub EightCodesAsUsageWithOption()
        ' With Comment2Yoho=1, each 8-code comment becomes the 111 usage record of its Rp instead
        ' of a 201 record.
        Dim csv = WriteCsv("00001", "Comment2Yoho=1")
        Assert.Contains("111,1,1,830000001,食後３０分に服用,", csv)
        Assert.Contains("111,2,1,810000001,痛む時に服用,", csv)
        Assert.DoesNotContain(csv, Function(l) l.StartsWith("201,") AndAlso l.Contains(",8"))
    End Sub

    <Fact>
    Public Sub WithoutPayersNoRecords27And28()
        ' Skip(4) passes the header and records 1 to 3. Patient 00003 then shows department 02 and
        ' doctor 0002, birth date 19400701, insurance kind 7, and no 27 or 28 records.
        Dim csv = WriteCsv("00003")
        Assert.Equal({"4,1,02,外科", "5,0002,,医師 二郎"}, csv.Skip(4).Take(2))
        Assert.Contains("13,19400701", csv)
        Assert.Contains("21,7", csv)
        Assert.DoesNotContain(csv, Function(l) l.StartsWith("27,") OrElse l.StartsWith("28,"))
    End Sub

End Class

''' <summary>
''' The trial's limit and the pass check.
''' </summary>
Public Class TrialRuleTests

    ''' <summary>
    ''' Stores FirstDay, sets intFreeDay to 10 and shows the pass form modally, with act as its
    ''' handler. It returns intUserComplet once the form has closed.
    ''' </summary>
    Private Shared Function ShowKaniPass(firstDay As Date, act As Action(Of frmKaniPass)) As Integer
        WriteSettings("FirstDay=" & firstDay.ToString("yyyyMMdd"))
        intFreeDay = 10
        OnUi(Sub()
                 Answer(Sub(f) act(DirectCast(f, frmKaniPass)))
                 Using kaniPass As New frmKaniPass
                     kaniPass.ShowDialog()
                 End Using
             End Sub)
        Return intUserComplet
    End Function

    <Fact>
    Public Sub TrialEndsAfterFreeDays()
        Dim shown As String = Nothing
        ' A FirstDay 10 days back with 10 free days ends the trial. The trial button is hidden and
        ' the result is -1.
        Assert.Equal(-1, ShowKaniPass(Date.Today.AddDays(-10), Sub(f)
                                                                   shown = f.lblMessage.Text & " " & f.cmdTrial.Visible
                                                                   f.Close()
                                                               End Sub))
        Assert.Equal("試用期間が終了しました。 False", shown)
    End Sub

    <Fact>
    Public Sub MadeUpPassCodeRefused()
        Dim stillOpen As Boolean
        ' Ok is queued inside the handler because the refusal message opens within the cmdPass
        ' click. The form must still be open afterwards.
        Assert.Equal(-1, ShowKaniPass(Date.Today, Sub(f)
                                                      Answer(Ok)
                                                      f.txtPass.Text = "ABCD-1234-EFGH"
                                                      f.cmdPass.PerformClick()
                                                      stillOpen = f.Visible
                                                      f.Close()
                                                  End Sub))
        Assert.True(stillOpen)
        Assert.Equal("認証エラー:パスコードが正しくありません。", Dialogs(1))
    End Sub

End Class

''' <summary>
''' The conversions that the drug list and the file rest on.
''' </summary>
Public Class ConversionRuleTests

    <Fact>
    Public Sub UnitConvertsOnlyOnNonEmptyMatch()
        WriteSettings()
        Get_Sys()
        ' Pair 1 maps 錠 to T. Pair 2 has an empty source, so an empty unit stays empty rather than
        ' becoming X, and the unmatched 枚 comes back unchanged.
        strTaniConvert1(1) = "錠"
        strTaniConvert2(1) = "T"
        strTaniConvert1(2) = ""
        strTaniConvert2(2) = "X"
        Assert.Equal({"T", "", "枚"}, {Convert_Tani("錠"), Convert_Tani(""), Convert_Tani("枚")})
    End Sub

    <Fact>
    Public Sub InsuranceKind()
        ' 060 gives 2 and 039 gives 7; 001 and an empty code both give 1.
        Assert.Equal({"2", "7", "1", "1"}, {"060", "039", "001", ""}.Select(AddressOf Convert_ORCAData_Hokenkubun))
    End Sub

    <Fact>
    Public Sub EraDateReadsBackAsBirthday()
        ' The days fall on both sides of each era change: 19890107 is S64 and the next day is H01;
        ' 20190430 is H31 and the next day is R01. The second check reads each era text back into
        ' the same date.
        Dim days = {"19261225", "19890107", "19890108", "20190430", "20190501"}
        Assert.Equal({"S01/12/25", "S64/01/07", "H01/01/08", "H31/04/30", "R01/05/01"}, days.Select(AddressOf Convert_ORCADate_Wareki2))
        Assert.Equal(days, days.Select(Function(d) Convert.ToDateTime(Convert_ORCADate_Wareki2(d)).ToString("yyyyMMdd")))
    End Sub

End Class

''' <summary>
''' バージョンアップ確認 when the page names this version, and when nothing is served.
''' </summary>
Public Class VersionCheckRuleTests

    ''' <summary>
    ''' Ok answers the one dialog of the check. The window must stay open, and the last dialog text
    ''' is returned.
    ''' </summary>
    Private Shared Function CheckVersion() As String
        WriteSettings()
        Dim shown As String = Nothing
        OnUi(Sub()
                 Dim main = StartMain(Ok)
                 main.mnuHelpVerUp.PerformClick()
                 Assert.True(main.Visible)
                 shown = Dialogs.Last
             End Sub)
        Return shown
    End Function

    <Fact>
    Public Sub SameVersionIsUpToDate()
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "orca-page-" & Guid.NewGuid().ToString("N"), "update")).FullName
        File.WriteAllText(Path.Combine(folder, "ORCA_Syoho2CSV.html"), "<p>Ver 1.0.0.0</p>")
        ServeFolder(Path.GetDirectoryName(folder))
        Assert.Equal("バージョンアップ確認:最新のバージョンです。", CheckVersion())
    End Sub

    <Fact>
    Public Sub NothingServedShowsError()
        ' Takes a free port, points the default web proxy at it and then stops listening, so every
        ' request goes to a closed port and fails.
        Dim closed As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        closed.Start()
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("127.0.0.1", DirectCast(closed.LocalEndpoint, Net.IPEndPoint).Port)
        closed.Stop()
        Assert.StartsWith("バージョンアップ確認エラー:", CheckVersion())
    End Sub

End Class

''' <summary>
''' キャンセル in ツール → ORCA設定.
''' </summary>
Public Class SettingsRuleTests

    <Fact>
    Public Sub OrcaSettingsCancelKeepsThem()
        WriteSettings()
        ' Cancel must leave both the settings file and strORCAIPAddress exactly as they were
        ' before the address was typed.
        Dim before = File.ReadAllText(Get_SysFileName())
        OnUi(Sub()
                 Dim main = StartMain()
                 Answer(Sub(f)
                            Dim setting = DirectCast(f, frmORCASetting3)
                            setting.txtIPAddress.Text = "orca.example"
                            setting.cmdCancel.PerformClick()
                        End Sub)
                 main.mnuToolORCA.PerformClick()
             End Sub)
        Assert.Equal(before, File.ReadAllText(Get_SysFileName()))
        Assert.Equal("127.0.0.1", strORCAIPAddress)
    End Sub

End Class
