''' <summary>
''' Settings, paths, dates, conversions and the ORCA database, shared by every form.
''' </summary>
Module modCommon

    '*** 設定 ***
    Public strForderName As String = ""
    Public strComment2Yoho As String = "2"
    Public strTaniConvert1 As String() = New String(10) {}
    Public strTaniConvert2 As String() = New String(10) {}

    '*** 試用・起動 ***
    Public intUserComplet As Integer = -1
    Public intDedbugMode As Integer = 0
    Public intFreeDay As Integer = 0
    Public strProductID1 As String = ""
    Public strProductID2 As String = ""
    Public intPassHoushiki As Integer = 0
    Public strMemberHP As String = ""
    Public strStartUpCommand As String = ""
    Public strUpdateURL As String = ""
    Public strNowORCAkanjyaCode As String = ""

    '*** ORCA接続 ***
    Public strORCAIPAddress As String = ""
    Public strORCAPort As String = ""
    Public strORCADBName As String = ""
    Public strORCAUser As String = ""
    Public strORCAPassword As String = ""
    Public strNpgsqlConnection As String = ""
    Public NpgsqlConn As Npgsql.NpgsqlConnection
    Public NpgsqlCmd As Npgsql.NpgsqlCommand
    Public NpgsqlDataRdr As Npgsql.NpgsqlDataReader
    Public NpgsqlConnOpen As Boolean = False
    Private NpgsqlConn2 As Npgsql.NpgsqlConnection

    '*** ORCAの医療機関・診療科・医師 ***
    Public intORCAKaCount As Integer = 0
    Public intORCADoctorCount As Integer = 0
    Public strORCAHospitalKenCode As String = ""
    Public strORCAHospitalCode As String = ""
    Public strORCAHospitalName As String = ""
    Public strORCAHospitalZip As String = ""
    Public strORCAHospitalAddress As String = ""
    Public strORCAHospitalTel As String = ""
    Private ReadOnly dicORCAKa As New Dictionary(Of String, String)
    Private ReadOnly dicORCADoctor As New Dictionary(Of String, String)

    ''' <summary>
    ''' The program's own assembly: its folder, title and version.
    ''' </summary>
    Friend ReadOnly AppInfo As New ApplicationServices.AssemblyInfo(GetType(modCommon).Assembly)

    Public Function Get_AppPath() As String
        Return AppInfo.DirectoryPath
    End Function

    Public Function Get_AppPath2() As String
        Return Get_AppPath()
    End Function

    ''' <summary>
    ''' The settings file: one "key=value" line per setting, in the program folder.
    ''' </summary>
    Friend Function Get_SysFileName() As String
        Return System.IO.Path.Combine(Get_AppPath(), "ORCASyoho2CSV.ini")
    End Function

    ''' <summary>
    ''' Every key and value of the settings file; none where the file is missing.
    ''' </summary>
    Friend Function Read_SysFile() As Dictionary(Of String, String)
        Dim dicValues As New Dictionary(Of String, String)
        If File_Found(Get_SysFileName()) Then
            For Each strLine As String In System.IO.File.ReadAllLines(Get_SysFileName(), System.Text.Encoding.UTF8)
                If strLine.IndexOf("="c) > 0 Then
                    dicValues(strLine.Substring(0, strLine.IndexOf("="c))) = strLine.Substring(strLine.IndexOf("="c) + 1)
                End If
            Next
        End If
        Return dicValues
    End Function

    Friend Function Get_SysValue(ByVal dicValues As Dictionary(Of String, String), ByVal strKey As String, ByVal strDefault As String) As String
        Dim strValue As String = Nothing
        If dicValues.TryGetValue(strKey, strValue) Then
            Return strValue
        End If
        Return strDefault
    End Function

    ''' <summary>
    ''' Writes the given keys and values into the settings file, keeping every other setting.
    ''' </summary>
    Friend Sub Put_SysValues(ByVal dicValues As Dictionary(Of String, String))
        Dim dicAll As Dictionary(Of String, String) = Read_SysFile()
        For Each kv As KeyValuePair(Of String, String) In dicValues
            dicAll(kv.Key) = kv.Value
        Next
        System.IO.File.WriteAllLines(Get_SysFileName(), dicAll.Select(Function(kv) kv.Key & "=" & kv.Value), System.Text.Encoding.UTF8)
    End Sub

    Public Function Get_Sys() As Integer
        Dim dicSys As Dictionary(Of String, String) = Read_SysFile()
        strForderName = Get_SysValue(dicSys, "ForderName", Get_AppPath())
        strComment2Yoho = Get_SysValue(dicSys, "Comment2Yoho", "2")
        For i As Integer = 1 To 10
            strTaniConvert1(i) = Get_SysValue(dicSys, "TaniConvert1_" & i.ToString, "")
            strTaniConvert2(i) = Get_SysValue(dicSys, "TaniConvert2_" & i.ToString, "")
        Next
        Return 0
    End Function

    Public Function Put_Sys() As Integer
        Dim dicValues As New Dictionary(Of String, String)
        dicValues("ForderName") = strForderName
        dicValues("Comment2Yoho") = strComment2Yoho
        For i As Integer = 1 To 10
            dicValues("TaniConvert1_" & i.ToString) = strTaniConvert1(i)
            dicValues("TaniConvert2_" & i.ToString) = strTaniConvert2(i)
        Next
        Put_SysValues(dicValues)
        Return 0
    End Function

    ''' <summary>
    ''' Loads the ORCA connection settings. The address stays empty until the settings are saved.
    ''' </summary>
    Public Function Get_Sys_ORCA2() As Integer
        Dim dicSys As Dictionary(Of String, String) = Read_SysFile()
        strORCAIPAddress = Get_SysValue(dicSys, "ORCAIPAddress", "")
        strORCAPort = Get_SysValue(dicSys, "ORCAPort", "5432")
        strORCADBName = Get_SysValue(dicSys, "ORCADBName", "orca")
        strORCAUser = Get_SysValue(dicSys, "ORCAUser", "orca")
        strORCAPassword = Get_SysValue(dicSys, "ORCAPassword", "")
        Return 0
    End Function

    Public Function Put_Sys_ORCA2() As Integer
        Dim dicValues As New Dictionary(Of String, String)
        dicValues("ORCAIPAddress") = strORCAIPAddress
        dicValues("ORCAPort") = strORCAPort
        dicValues("ORCADBName") = strORCADBName
        dicValues("ORCAUser") = strORCAUser
        dicValues("ORCAPassword") = strORCAPassword
        Put_SysValues(dicValues)
        Return 0
    End Function

    Public Function Get_Forder(ByVal strTitle As String, ByVal strStartFolder As String) As String
        Using dlgFolder As New FolderBrowserDialog
            dlgFolder.Description = strTitle
            dlgFolder.SelectedPath = strStartFolder
            If dlgFolder.ShowDialog() = DialogResult.OK Then
                Return dlgFolder.SelectedPath
            End If
        End Using
        Return ""
    End Function

    Public Function Get_CommandLine() As String
        Return String.Join(" ", Environment.GetCommandLineArgs().Skip(1))
    End Function

    Public Function Log_Write(ByVal strTitle As String, ByVal strText As String) As Integer
        System.IO.File.AppendAllText(System.IO.Path.Combine(Get_AppPath(), "ORCASyoho2CSV.log"),
            Date.Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & strTitle & " " & strText & vbNewLine, System.Text.Encoding.UTF8)
        Return 0
    End Function

    Public Function Sleep_Time(ByVal intSecond As Integer) As Integer
        System.Threading.Thread.Sleep(intSecond * 1000)
        Return 0
    End Function

    Public Function File_Found(ByVal strPath As String) As Boolean
        Return System.IO.File.Exists(strPath)
    End Function

    ''' <summary>
    ''' "yyyymmdd" to "yyyy/MM/dd".
    ''' </summary>
    Public Function Convert_ORCADate(ByVal strDate As String) As String
        Return strDate.Substring(0, 4) & "/" & strDate.Substring(4, 2) & "/" & strDate.Substring(6, 2)
    End Function

    ''' <summary>
    ''' "yyyymmdd" to the era letter and yy/MM/dd, such as "S45/03/10". A date before Meiji, or an
    ''' empty one, comes back unchanged.
    ''' </summary>
    Public Function Convert_ORCADate_Wareki2(ByVal strDate As String) As String
        Dim strEra As String() = {"R", "H", "S", "T", "M"}
        Dim strEraStart As String() = {"20190501", "19890108", "19261225", "19120730", "18680125"}
        For i As Integer = 0 To strEra.Length - 1
            If strDate >= strEraStart(i) Then
                Return strEra(i) & (Integer.Parse(strDate.Substring(0, 4)) - Integer.Parse(strEraStart(i).Substring(0, 4)) + 1).ToString("00") &
                    "/" & strDate.Substring(4, 2) & "/" & strDate.Substring(6, 2)
            End If
        Next
        Return strDate
    End Function

    ''' <summary>
    ''' The last day of the month of "yyyy/MM/dd", in the same form.
    ''' </summary>
    Public Function Get_GetumatuDay(ByVal strDate As String) As String
        Dim dtDay As Date = Date.ParseExact(strDate, "yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture)
        Return New Date(dtDay.Year, dtDay.Month, Date.DaysInMonth(dtDay.Year, dtDay.Month)).ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The unit after the conversion set in オプション, or the unit unchanged.
    ''' </summary>
    Public Function Convert_Tani(ByVal strTani As String) As String
        For i As Integer = 1 To 10
            If strTaniConvert1(i) <> "" AndAlso strTaniConvert1(i) = strTani Then
                Return strTaniConvert2(i)
            End If
        Next
        Return strTani
    End Function

    ''' <summary>
    ''' The JAHIS insurance kind for ORCA's insurance kind number: 2 国保, 7 後期高齢, else 1 医保.
    ''' </summary>
    Public Function Convert_ORCAData_Hokenkubun(ByVal strHknnum As String) As String
        Select Case strHknnum.Trim
            Case "060"
                Return "2"
            Case "039"
                Return "7"
            Case Else
                Return "1"
        End Select
    End Function

    ''' <summary>
    ''' Reads the update page, and tells whether it names a version newer than this program's.
    ''' Returns 0 when the check ran, 1 when it failed.
    ''' </summary>
    Public Function Auto_Update() As Integer
        Dim strPage As String
        Dim verNew As Version = Nothing
        Try
            Using wc As New System.Net.WebClient
                wc.Encoding = System.Text.Encoding.UTF8
                strPage = wc.DownloadString(strUpdateURL)
            End Using
            For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(strPage, "Ver(?:sion)?\s*(\d+(?:\.\d+){1,3})")
                If verNew Is Nothing OrElse New Version(m.Groups(1).Value) > verNew Then
                    verNew = New Version(m.Groups(1).Value)
                End If
            Next
            If verNew Is Nothing Then
                Throw New Exception("バージョン情報が見つかりません。")
            End If
            If verNew > AppInfo.Version Then
                If MessageBox.Show("新しいバージョン " & verNew.ToString & " があります。" & vbNewLine & "ページを開きますか？", "バージョンアップ確認", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    Process.Start(strUpdateURL)
                End If
            Else
                MessageBox.Show("最新のバージョンです。", "バージョンアップ確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "バージョンアップ確認エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return 1
        End Try
    End Function

    Public Function Create_Connection_Npgsql2() As String
        Dim csb As New Npgsql.NpgsqlConnectionStringBuilder
        csb.Host = strORCAIPAddress
        csb.Port = Integer.Parse(strORCAPort)
        csb.Database = strORCADBName
        csb.Username = strORCAUser
        csb.Password = strORCAPassword
        Return csb.ConnectionString
    End Function

    Private Sub Set_Parameters(ByVal cmd As Npgsql.NpgsqlCommand, ByVal objValues As Object())
        cmd.Parameters.Clear()
        For i As Integer = 0 To objValues.Length - 1
            cmd.Parameters.AddWithValue("p" & i.ToString, objValues(i))
        Next
    End Sub

    ''' <summary>
    ''' Runs strSQL on NpgsqlConn and leaves its reader in NpgsqlDataRdr. objValues are the
    ''' parameters @p0, @p1 and so on. A reader that an earlier call left open is closed first.
    ''' </summary>
    Public Function Execute_QueryNpgSQL(ByVal strSQL As String, ByVal intKbn As Integer, ByVal ParamArray objValues As Object()) As Integer
        Return Execute_QueryNpgSQL_Core(strSQL, 30, objValues)
    End Function

    Public Function Execute_QueryNpgSQL_TimeOut(ByVal strSQL As String, ByVal intKbn As Integer) As Integer
        Return Execute_QueryNpgSQL_Core(strSQL, 600, New Object() {})
    End Function

    Private Function Execute_QueryNpgSQL_Core(ByVal strSQL As String, ByVal intTimeOut As Integer, ByVal objValues As Object()) As Integer
        If NpgsqlDataRdr IsNot Nothing AndAlso Not NpgsqlDataRdr.IsClosed Then
            NpgsqlDataRdr.Close()
        End If
        NpgsqlCmd.Connection = NpgsqlConn
        NpgsqlCmd.CommandText = strSQL
        NpgsqlCmd.CommandTimeout = intTimeOut
        Set_Parameters(NpgsqlCmd, objValues)
        NpgsqlDataRdr = NpgsqlCmd.ExecuteReader()
        Return 0
    End Function

    ''' <summary>
    ''' The first column of the first row, or "" when there is none, read on conn.
    ''' </summary>
    Private Function Get_ORCA_Value(ByVal conn As Npgsql.NpgsqlConnection, ByVal strSQL As String, ByVal ParamArray objValues As Object()) As String
        Using cmd As New Npgsql.NpgsqlCommand(strSQL, conn)
            Set_Parameters(cmd, objValues)
            Return Convert.ToString(cmd.ExecuteScalar()).Trim
        End Using
    End Function

    ''' <summary>
    ''' The same on a connection of its own, so that it may run while a reader is open on NpgsqlConn.
    ''' </summary>
    Private Function Get_ORCA_Value(ByVal strSQL As String, ByVal ParamArray objValues As Object()) As String
        Using conn As New Npgsql.NpgsqlConnection(strNpgsqlConnection)
            conn.Open()
            Return Get_ORCA_Value(conn, strSQL, objValues)
        End Using
    End Function

    Public Function Open_ORCA_DB2() As Integer
        NpgsqlConn2 = New Npgsql.NpgsqlConnection(strNpgsqlConnection)
        NpgsqlConn2.Open()
        Return 0
    End Function

    Public Function Close_ORCA_DB2() As Integer
        If NpgsqlConn2 IsNot Nothing Then
            NpgsqlConn2.Close()
        End If
        Return 0
    End Function

    ''' <summary>
    ''' 1 when the visit has home-care drug lines (srysyukbn 148 or 149) on that day, else 0. Runs on
    ''' the second connection.
    ''' </summary>
    Public Function ORCA_Check_Zaitaku(ByVal strPTID As String, ByVal strSRYYMD As String, ByVal strSRYKa As String) As Integer
        Dim strSQL As String = "SELECT count(*) FROM tbl_sryact WHERE ptid=@p0 AND sryym=@p1 AND sryka=@p2 " &
            "AND (srysyukbn='148' OR srysyukbn='149') AND day_" & Integer.Parse(strSRYYMD.Substring(6, 2)).ToString & ">0"
        If Integer.Parse(Get_ORCA_Value(NpgsqlConn2, strSQL, Long.Parse(strPTID), strSRYYMD.Substring(0, 6), strSRYKa)) > 0 Then
            Return 1
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Fills dicNames with the code and name pairs that strSQL reads, and returns their count.
    ''' </summary>
    Private Function Load_ORCA_Names(ByVal strSQL As String, ByVal dicNames As Dictionary(Of String, String)) As Integer
        dicNames.Clear()
        Execute_QueryNpgSQL(strSQL, 1)
        Do While NpgsqlDataRdr.Read
            dicNames(NpgsqlDataRdr(0).ToString.Trim) = NpgsqlDataRdr(1).ToString.Trim
        Loop
        NpgsqlDataRdr.Close()
        Return dicNames.Count
    End Function

    Private Function Get_Name(ByVal dicNames As Dictionary(Of String, String), ByVal strCode As String) As String
        Dim strName As String = Nothing
        If dicNames.TryGetValue(strCode, strName) Then
            Return strName
        End If
        Return ""
    End Function

    Public Function ORCA_Get_Ka_Data2() As Integer
        Return Load_ORCA_Names("SELECT sryka, name FROM tbl_sryka ORDER BY sryka", dicORCAKa)
    End Function

    ''' <summary>
    ''' The department's name, from what ORCA_Get_Ka_Data2 loaded, so that it needs no query.
    ''' </summary>
    Public Function ORCA_Get_KaName(ByVal strKaCode As String) As String
        Return Get_Name(dicORCAKa, strKaCode)
    End Function

    Public Function Add_Ka_Data2CombBox(ByVal cmbKa As ComboBox) As Integer
        cmbKa.Items.Clear()
        For Each kv As KeyValuePair(Of String, String) In dicORCAKa
            cmbKa.Items.Add(kv.Key & "-" & kv.Value)
        Next
        Return 0
    End Function

    Public Function ORCA_Get_Doctor() As Integer
        Return Load_ORCA_Names("SELECT drcd, name FROM tbl_doctor ORDER BY drcd", dicORCADoctor)
    End Function

    Public Function ORCA_Get_Doctor_Name2(ByVal strDoctorCode As String) As String
        Return Get_Name(dicORCADoctor, strDoctorCode)
    End Function

    Public Function ORCA_GET_HospitalData1() As Integer
        Execute_QueryNpgSQL("SELECT prefcd, hospcd, name FROM tbl_hospital", 1)
        If NpgsqlDataRdr.Read Then
            strORCAHospitalKenCode = NpgsqlDataRdr("prefcd").ToString.Trim
            strORCAHospitalCode = NpgsqlDataRdr("hospcd").ToString.Trim
            strORCAHospitalName = NpgsqlDataRdr("name").ToString.Trim
        End If
        NpgsqlDataRdr.Close()
        Return 0
    End Function

    Public Function ORCA_GET_HospitalData2() As Integer
        Execute_QueryNpgSQL("SELECT zip, address, tel FROM tbl_hospital", 1)
        If NpgsqlDataRdr.Read Then
            strORCAHospitalZip = NpgsqlDataRdr("zip").ToString.Trim
            strORCAHospitalAddress = NpgsqlDataRdr("address").ToString.Trim
            strORCAHospitalTel = NpgsqlDataRdr("tel").ToString.Trim
        End If
        NpgsqlDataRdr.Close()
        Return 0
    End Function

    ''' <summary>
    ''' The comment text stored for that line. Runs on a connection of its own.
    ''' </summary>
    Public Function ORCA_Get_Comment2(ByVal strPTID As String, ByVal strSRYCD As String, ByVal strZainum As String, ByVal strRennum As String, ByVal strHospnum As String) As String
        Return Get_ORCA_Value("SELECT comment FROM tbl_srycmt WHERE hospnum=@p0 AND ptid=@p1 AND zainum=@p2 AND rennum=@p3 AND srycd=@p4",
            Integer.Parse(strHospnum), Long.Parse(strPTID), Integer.Parse(strZainum), Integer.Parse(strRennum), strSRYCD)
    End Function

    ''' <summary>
    ''' The doctor code of that visit in the visit history. Runs on a connection of its own. Every
    ''' caller passes "1" as strKbn, and the lookup does not depend on it.
    ''' </summary>
    Public Function ORCA_GetRireki_DoctorCode2(ByVal strHospnum As String, ByVal strPTID As String, ByVal strSRYYMD As String, ByVal strSRYKa As String, ByVal strKbn As String) As String
        Return Get_ORCA_Value("SELECT drcd FROM tbl_jyurrk WHERE hospnum=@p0 AND ptid=@p1 AND sryymd=@p2 AND sryka=@p3 ORDER BY drcd LIMIT 1",
            Integer.Parse(strHospnum), Long.Parse(strPTID), strSRYYMD, strSRYKa)
    End Function

End Module
