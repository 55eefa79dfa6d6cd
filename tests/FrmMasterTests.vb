''' <summary>
''' Tests the main form end to end through the Harness helpers. Each test shows one or more
''' FrmMaster windows with ShowMaster, which returns only once the host details are in and the
''' caption names the listening port. It then drives buttons through Click and polls with WaitFor,
''' which keeps pumping the forms' messages. Several tests record the thread that raised
''' TextChanged, EnabledChanged or SizeChanged and require it to be the test's own thread, the one
''' that owns the forms. Every form a test opens is closed before it ends, so the next test, run one
''' at a time, can listen again.
''' </summary>
Public Class FrmMasterTests

    <Fact>
    Sub StartShowsNetworkDetailsAndListens()
        ' Host details, the caption and the about page are written on the form's thread
        Dim Form As New FrmMaster
        ' Collects the thread behind every write; the handlers are attached before Show so writes
        ' made during start-up are caught too.
        Dim Writers As New List(Of Threading.Thread)
        ' The form itself is watched because its Text is the caption, written once the port is
        ' known.
        For Each Field As Control In {Form, Form.txtHostName, Form.txtPublicIP, Form.TxtGoodLAN}
            AddHandler Field.TextChanged, Sub() Writers.Add(Threading.Thread.CurrentThread)
        Next
        ' ShowMaster treats an enabled ButRefresh as the end of start-up, so a change of Enabled
        ' made off the form's thread would show up here.
        AddHandler Form.ButRefresh.EnabledChanged, Sub() Writers.Add(Threading.Thread.CurrentThread)
        ' The form is shown here rather than by ShowMaster so the handlers above are in place
        ' first; ShowMaster then only waits on it.
        Form.Show()
        ShowMaster(Form)
        Try
            ' ShowMaster's condition does not cover TxtGoodLAN, so the program path is waited on
            ' separately.
            WaitFor(Function() Form.TxtGoodLAN.Text <> "")
            Assert.Equal(HostIP, Form.txtIPAddress.Text)
            Assert.Equal(Dns.GetHostName, Form.txtHostName.Text)
            ' The expected mask comes from whichever interface holds HostIP; First throws if none
            ' does, failing the test rather than comparing against nothing.
            Dim Mask As String = NetworkInformation.NetworkInterface.GetAllNetworkInterfaces.SelectMany(Function(Card) Card.GetIPProperties.UnicastAddresses).First(Function(Info) Info.Address.ToString = HostIP).IPv4Mask.ToString
            Assert.Equal(Mask, Form.txtSubnetMask.Text)
            Assert.Equal("Good LAN ( " & HostIP & " : " & Port(Form) & " ) ", Form.Text)
            ' Item 0 is the first log entry and SubItems(1) its event column.
            Assert.Equal("Getting host network details", Form.LsvLogs.Items(0).SubItems(1).Text)

            ' A connecting host that sends file details gets a waiting row, made on the form's thread
            Dim Resizers As New List(Of Threading.Thread)
            ' Every column panel of the receiving table is watched; a new row resizes them, so
            ' SizeChanged shows which thread built the row.
            For Each Panel As Control In Form.MyLSReceiving.Controls
                AddHandler Panel.SizeChanged, Sub() Resizers.Add(Threading.Thread.CurrentThread)
            Next
            Using Client As New TcpClient
                Client.Connect(HostIP, Port(Form))
                ' Slash-separated file details closed by END; a.txt is the file name and 2048 the
                ' size.
                Dim Details As Byte() = Text.Encoding.ASCII.GetBytes("user/host/1.2.3.4:5/6.7.8.9:10/a.txt/2048/dir/END")
                Client.GetStream.Write(Details, 0, Details.Length)
                ' The wait stays inside Using so the connection is still open while the receiver
                ' reads the details and adds the row.
                WaitFor(Function() Form.MyLSReceiving.Rows.Count = 1)
            End Using
            Assert.Equal("a.txt", Form.MyLSReceiving.Rows(0).Column5Value.Text)
            Assert.Equal("Waiting", Form.MyLSReceiving.Rows(0).Column7Value.Text)
            Assert.NotEmpty(Resizers)
            Assert.All(Resizers, Sub(Resizer) Assert.Same(Threading.Thread.CurrentThread, Resizer))
            Assert.All(Writers, Sub(Writer) Assert.Same(Threading.Thread.CurrentThread, Writer))
        Finally
            CloseAll(Form)
        End Try
    End Sub

    <Fact>
    Sub SecondCopyListensOnAnotherPort()
        Dim First As FrmMaster = ShowMaster()
        Dim Second As FrmMaster = ShowMaster()
        Try
            ' The first copy takes 6060; the second must fall back to another port because 6060 is
            ' already held.
            Assert.Equal(6060, Port(First))
            Assert.NotEqual(6060, Port(Second))
            ' The caption must name the port actually used, not 6060.
            Assert.Equal("Good LAN ( " & HostIP & " : " & Port(Second) & " ) ", Second.Text)
        Finally
            CloseAll(First, Second)
        End Try
    End Sub

    <Fact>
    Sub PublicIPComesFromTheConfiguredService()
        ' Nothing listens at PublicIPURL yet
        Dim Form As FrmMaster = ShowMaster()
        Try
            ' With nothing answering at PublicIPURL the field shows N/A and the log puts Not Found
            ' in the result column, SubItems(2).
            Assert.Equal("N/A", Form.txtPublicIP.Text)
            Assert.Contains(Form.LsvLogs.Items.Cast(Of ListViewItem), Function(Item) Item.SubItems(1).Text = "Public IP Address" AndAlso Item.SubItems(2).Text = "Not Found")
        Finally
            CloseAll(Form)
        End Try

        Using Service As New HttpListener
            Service.Prefixes.Add("http://127.0.0.1:18080/")
            Service.Start()
            ' GetContextAsync serves only the first request; the continuation writes the body and
            ' closes the response so the form's read completes.
            Service.GetContextAsync().ContinueWith(Sub(Request)
                                                       Dim Answer As Byte() = Text.Encoding.ASCII.GetBytes("203.0.113.7")
                                                       Request.Result.Response.OutputStream.Write(Answer, 0, Answer.Length)
                                                       Request.Result.Response.Close()
                                                   End Sub)
            Form = ShowMaster()
            Try
                ' The assertion right after ShowMaster relies on the lookup having finished by the
                ' time start-up ends.
                Assert.Equal("203.0.113.7", Form.txtPublicIP.Text)
                Assert.Contains(Form.LsvLogs.Items.Cast(Of ListViewItem), Function(Item) Item.SubItems(1).Text = "Found public IP Address")
            Finally
                CloseAll(Form)
            End Try
        End Using
    End Sub

    <Fact>
    Sub RefreshReadsHostDetailsAgainAndListensOnTheSamePort()
        Dim Form As FrmMaster = ShowMaster()
        Try
            Dim Listening As Integer = Port(Form)
            ' Emptying the host name makes the refresh visible, since only a fresh read fills it
            ' again.
            Form.txtHostName.Text = ""
            Click(Form.ButRefresh)
            ' Passing the existing form waits for the refresh to end without opening another
            ' window.
            ShowMaster(Form)
            Assert.Equal(Dns.GetHostName, Form.txtHostName.Text)
            Assert.Equal(HostIP, Form.txtIPAddress.Text)
            ' Refresh must keep the listener on the same port rather than open a new one.
            Assert.Equal(Listening, Port(Form))
            ' The log starts over: its first entry is numbered 1 and is again the start-up event.
            Assert.Equal("1", Form.LsvLogs.Items(0).Text)
            Assert.Equal("Getting host network details", Form.LsvLogs.Items(0).SubItems(1).Text)
        Finally
            CloseAll(Form)
        End Try
    End Sub

    <Fact>
    Sub ClearEmptiesTheSendFields()
        Dim Form As FrmMaster = ShowMaster()
        Try
            For Each Field As Control In {Form.TxtChooser, Form.txtFileSize, Form.TxtSendIP, Form.TxtSendPort, Form.LblSendStatus}
                Field.Text = "filled"
            Next
            ' The Tag is checked too, since TransferTests puts the byte count to send there.
            Form.txtFileSize.Tag = "5"
            Click(Form.ButClear)
            For Each Field As Control In {Form.TxtChooser, Form.txtFileSize, Form.TxtSendIP, Form.TxtSendPort, Form.LblSendStatus}
                Assert.Equal("", Field.Text)
            Next
            ' The Tag must become an empty string; Nothing would fail this comparison.
            Assert.Equal("", Form.txtFileSize.Tag)
        Finally
            CloseAll(Form)
        End Try
    End Sub

    <Fact>
    Sub LogEntriesAreSplitNumberedAndGrouped()
        Dim Form As FrmMaster = ShowMaster()
        Try
            ' Start-up has already written entries, so the new ones are found from the current
            ' count.
            Dim Count As Integer = Form.LsvLogs.Items.Count
            ' A log line is "event/result/time", split on slashes into the columns after the
            ' number; the second argument names the group.
            Form.WriteLog("First event/First result/10:00:00 AM", "SND1")
            Form.WriteLog("Other event/Other result/10:00:01 AM", "RCV1")
            Form.WriteLog("Second event/Second result/10:00:02 AM", "SND1")
            Dim First As ListViewItem = Form.LsvLogs.Items(Count)
            ' With 5 earlier entries the new item reads "6", "First event", "First result",
            ' "10:00:00 AM".
            Assert.Equal({CStr(Count + 1), "First event", "First result", "10:00:00 AM"}, First.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(Part) Part.Text))
            ' Numbering runs across groups: the third call gets Count + 3 although it shares SND1
            ' with the first.
            Assert.Equal(CStr(Count + 3), Form.LsvLogs.Items(Count + 2).Text)
            ' Single fails if two SND1 groups exist, so a repeated group name must reuse the
            ' existing group.
            Dim Group As ListViewGroup = Form.LsvLogs.Groups.Cast(Of ListViewGroup).Single(Function(Existing) Existing.Header = "SND1")
            Assert.Same(Group, Form.LsvLogs.Items(Count + 2).Group)
            Assert.Same(Group, First.Group)
            Assert.NotSame(Group, Form.LsvLogs.Items(Count + 1).Group)
        Finally
            CloseAll(Form)
        End Try
    End Sub

    <Fact>
    Sub AboutShowsTheAboutPageAndTheProgramFolder()
        Dim Form As FrmMaster = ShowMaster()
        Try
            WaitFor(Function() Form.TxtGoodLAN.Text <> "")
            ' The expected folder is read from the form's own GoodLanNetwork through the private
            ' myNetwork field.
            Assert.Equal(Network(Form).MyApplicationPath, Form.TxtGoodLAN.Text)
            Using Page As New RichTextBox
                ' The resource is RTF; loading it into a throwaway RichTextBox gives the plain
                ' text the form's box should hold.
                Page.Rtf = Global.GoodLAN.My.Resources.AboutPage
                Assert.Equal(Page.Text, Form.RtbAbout.Text)
            End Using
            Assert.StartsWith("Good LAN", Form.RtbAbout.Text)
        Finally
            CloseAll(Form)
        End Try
    End Sub

    <Fact>
    Sub OpenFolderStartsExplorerWithTheProgramFolder()
        ' An explorer.exe of the test's own, first on PATH, writes its arguments to a file
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName)
        ' The script writes its arguments to this file, so the file appears only after the form
        ' has started it.
        Dim Opened As String = IO.Path.Combine(Folder, "opened")
        Dim SearchPath As String = Environment.GetEnvironmentVariable("PATH")
        IO.Directory.CreateDirectory(Folder)
        ' A shell script with a #! line; together with chmod this assumes a Unix-like system.
        IO.File.WriteAllText(IO.Path.Combine(Folder, "explorer.exe"), "#!/bin/sh" & vbLf & "echo ""$*"" > """ & Opened & """" & vbLf)
        Process.Start("chmod", "+x " & IO.Path.Combine(Folder, "explorer.exe")).WaitForExit()
        ' The temporary folder goes first on PATH so that starting explorer.exe by name resolves
        ' to the script.
        Environment.SetEnvironmentVariable("PATH", Folder & IO.Path.PathSeparator & SearchPath)
        Dim Form As FrmMaster = ShowMaster()
        Try
            WaitFor(Function() Form.TxtGoodLAN.Text <> "")
            Click(Form.ButGoodLAN)
            ' TrimEnd drops the newline echo adds after the arguments.
            WaitFor(Function() IO.File.Exists(Opened) AndAlso IO.File.ReadAllText(Opened).TrimEnd = Form.TxtGoodLAN.Text)
        Finally
            CloseAll(Form)
            ' PATH is restored and the folder deleted even when the test fails, so later tests see
            ' the original PATH.
            Environment.SetEnvironmentVariable("PATH", SearchPath)
            IO.Directory.Delete(Folder, True)
        End Try
    End Sub

    <Fact>
    Sub ClosingStopsTheListener()
        Dim Form As FrmMaster = ShowMaster()
        Dim Listening As Integer = Port(Form)
        Form.Close()
        ' The wait is needed because the listening socket can outlive the form briefly; Refuses
        ' turns True once a connect is refused.
        WaitFor(Function() Refuses(Listening))
    End Sub

End Class
