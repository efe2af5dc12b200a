Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's forms as a user does. Each test's body runs on a UI thread of its own, where
''' a timer hands every modal dialog that opens to the next queued answer, and notes its caption and
''' message.
''' </summary>
Public Module Harness

    Public ReadOnly DbPort As String = If(Environment.GetEnvironmentVariable("ORCA_DB_PORT"), "54329")
    Public ReadOnly StubsFolder As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(Harness).Assembly.Location), "..", "..", "..", "..", "..", "stubs"))
    Public ReadOnly Dialogs As New List(Of String)
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly answered As New HashSet(Of Form)

    Public ReadOnly Ok As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.OK
    Public ReadOnly Yes As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.Yes
    Public ReadOnly No As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.No
    Public ReadOnly Trial As Action(Of Form) = Sub(f) DirectCast(f, frmKaniPass).cmdTrial.PerformClick()

    Public Sub Answer(ParamArray acts As Action(Of Form)())
        For Each act In acts
            answers.Enqueue(act)
        Next
    End Sub

    ''' <summary>
    ''' Runs body on a UI thread, checks that every queued answer was used, and closes every form.
    ''' </summary>
    Public Sub OnUi(body As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Thread(
            Sub()
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                AddHandler timer.Tick, AddressOf Tick
                timer.Start()
                Try
                    body()
                    Assert.Empty(answers)
                Catch ex As Exception
                    failure = ex
                Finally
                    answers.Clear()
                    For Each f In Application.OpenForms.Cast(Of Form).ToList()
                        f.Close()
                    Next
                    timer.Dispose()
                End Try
            End Sub)
        answers.Clear()
        answered.Clear()
        Dialogs.Clear()
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        End If
    End Sub

    ''' <summary>
    ''' Answers the newest modal dialog once, after the tick, so that the answer may open dialogs in
    ''' turn. A dialog with no answer queued is cancelled.
    ''' </summary>
    Private Sub Tick(sender As Object, e As EventArgs)
        answered.RemoveWhere(Function(f) Not f.Visible)
        Dim dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If dialog Is Nothing OrElse answered.Contains(dialog) Then Return
        answered.Add(dialog)
        Dim text = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dialogs.Add(dialog.Text & ":" & If(text Is Nothing, "", text.GetValue(dialog)))
        If answers.Count > 0 Then
            dialog.BeginInvoke(answers.Dequeue(), dialog)
        Else
            dialog.DialogResult = DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' A settings file as after the first start: the ORCA stand-in's connection, today as the first
    ''' start, a new empty output folder, and the given extra lines. Returns the output folder.
    ''' </summary>
    Public Function WriteSettings(ParamArray extra As String()) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "orca-out-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllLines(Get_SysFileName(), {"ORCAIPAddress=127.0.0.1", "ORCAPort=" & DbPort, "ORCADBName=orca", "ORCAUser=orca",
            "ORCAPassword=orca", "FirstDay=" & Date.Today.ToString("yyyyMMdd"), "ForderName=" & folder}.Concat(extra))
        Return folder
    End Function

    ''' <summary>
    ''' Starts the main window as the program does, answering 試用 and then the given answers.
    ''' </summary>
    Public Function StartMain(ParamArray more As Action(Of Form)()) As frmMain
        Answer(Trial)
        Answer(more)
        Dim main As New frmMain
        main.Show()
        Return main
    End Function

    ''' <summary>
    ''' 検索 over November 2026, answering the trial's message.
    ''' </summary>
    Public Sub Search(main As frmMain)
        main.txtSDay1.Value = New Date(2026, 11, 1)
        main.txtSDay2.Value = New Date(2026, 11, 30)
        Answer(Ok)
        main.cmdSearch.PerformClick()
    End Sub

    ''' <summary>
    ''' 単独出力 of the visit of ptnum after 検索, with a settings file holding the given extra lines.
    ''' Returns the output folder.
    ''' </summary>
    Public Function OutputVisit(ptnum As String, ParamArray settings As String()) As String
        Dim folder = WriteSettings(settings)
        OnUi(Sub()
                 Dim main = StartMain()
                 Search(main)
                 SelectVisit(main, ptnum)
                 Answer(Ok)
                 main.cmdOutTandoku.PerformClick()
             End Sub)
        Return folder
    End Function

    Public Sub SelectVisit(main As frmMain, ptnum As String)
        main.dgvData.CurrentCell = main.dgvData.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value.ToString = ptnum).Cells(0)
    End Sub

    Public Function Column(grid As DataGridView, index As Integer) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(index).Value.ToString).ToArray()
    End Function

    Public Function ReadCsv(folder As String, namePrefix As String) As String()
        Return File.ReadAllLines(Directory.GetFiles(folder, namePrefix & "-*.csv").Single())
    End Function

    ''' <summary>
    ''' Serves the files of folder on this machine for one request, whatever host it names, through
    ''' the proxy setting that the program's web requests follow.
    ''' </summary>
    Public Sub ServeFolder(folder As String)
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("127.0.0.1", DirectCast(listener.LocalEndpoint, Net.IPEndPoint).Port)
        Tasks.Task.Run(
            Sub()
                Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                    Dim reader As New StreamReader(stream)
                    Dim page = Path.Combine(folder, New Uri(reader.ReadLine().Split(" "c)(1)).AbsolutePath.TrimStart("/"c))
                    Do While reader.ReadLine() <> ""
                    Loop
                    Dim body = If(File.Exists(page), File.ReadAllBytes(page), {})
                    Dim head = Text.Encoding.ASCII.GetBytes(If(body.Length > 0, "HTTP/1.0 200 OK", "HTTP/1.0 404 Not Found") & vbCrLf & vbCrLf)
                    stream.Write(head, 0, head.Length)
                    stream.Write(body, 0, body.Length)
                End Using
                listener.Stop()
            End Sub)
    End Sub

End Module
