Imports System.Net
Imports System.Net.Sockets

Public Class FrmMasterTests

    Private ReadOnly HostIP As String = Dns.GetHostEntry(Dns.GetHostName).AddressList.Last(Function(Address) Address.AddressFamily = AddressFamily.InterNetwork).ToString

    <Fact>
    Sub StartShowsNetworkDetailsAndListens()
        Dim Form As FrmMaster = ShowMaster()
        Try
            Assert.Equal(HostIP, Form.txtIPAddress.Text)
            Assert.Equal(Dns.GetHostName, Form.txtHostName.Text)
            Dim Mask As String = NetworkInformation.NetworkInterface.GetAllNetworkInterfaces.SelectMany(Function(Card) Card.GetIPProperties.UnicastAddresses).First(Function(Info) Info.Address.ToString = HostIP).IPv4Mask.ToString
            Assert.Equal(Mask, Form.txtSubnetMask.Text)
            Assert.Equal("Good LAN ( " & HostIP & " : " & Port(Form) & " ) ", Form.Text)
            Assert.Equal("Getting host network details", Form.LsvLogs.Items(0).SubItems(1).Text)

            ' A connecting host that sends file details gets a waiting row
            Using Client As New TcpClient
                Client.Connect(HostIP, Port(Form))
                Dim Details As Byte() = Text.Encoding.ASCII.GetBytes("user/host/1.2.3.4:5/6.7.8.9:10/a.txt/2048/dir/END")
                Client.GetStream.Write(Details, 0, Details.Length)
                WaitFor(Function() Form.MyLSReceiving.Rows.Count = 1)
            End Using
            Assert.Equal("a.txt", Form.MyLSReceiving.Rows(0).Column5Value.Text)
            Assert.Equal("Waiting", Form.MyLSReceiving.Rows(0).Column7Value.Text)
        Finally
            CloseAll(Form)
        End Try
    End Sub

    <Fact>
    Sub SecondCopyListensOnAnotherPort()
        Dim First As FrmMaster = ShowMaster()
        Dim Second As FrmMaster = ShowMaster()
        Try
            Assert.Equal(6060, Port(First))
            Assert.NotEqual(6060, Port(Second))
            Assert.Equal("Good LAN ( " & HostIP & " : " & Port(Second) & " ) ", Second.Text)
        Finally
            CloseAll(First, Second)
        End Try
    End Sub

    <Fact>
    Sub SendAndAcceptFile()
        Dim Sender As FrmMaster = ShowMaster()
        Dim Receiver As FrmMaster = ShowMaster()
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName)
        Dim Name As String = IO.Path.GetRandomFileName
        Dim Content(299999) As Byte
        Dim Received As String = IO.Path.Combine(Network(Receiver).MyApplicationPath, Name)
        Try
            Call New Random(1).NextBytes(Content)
            IO.Directory.CreateDirectory(Folder)
            IO.File.WriteAllBytes(IO.Path.Combine(Folder, Name), Content)

            ' What the file chooser and the text boxes hold
            Sender.TxtChooser.Text = IO.Path.Combine(Folder, Name)
            Sender.TxtChooser.Tag = Name
            Sender.LblChooser.Tag = Folder
            Sender.txtFileSize.Tag = Content.Length.ToString
            Sender.TxtSendIP.Text = HostIP
            Sender.TxtSendPort.Text = Port(Receiver)
            Click(Sender.ButSendFile)

            WaitFor(Function() Receiver.MyLSReceiving.Rows.Count = 1)
            Dim Row As MyLS.MyRows = Receiver.MyLSReceiving.Rows(0)
            Assert.Equal("Waiting", Row.Column7Value.Text)
            Assert.Equal(Name, Row.Column5Value.Text)
            Assert.Equal(Content.Length.ToString, Row.Column6Value.Tag)

            Network(Receiver).FileAccepted(0)
            WaitFor(Function() Row.Column7Value.Text = "Completed" AndAlso Sender.MyLSSending.Rows.Count = 1 AndAlso Sender.MyLSSending.Rows(0).Column7Value.Text = "Completed")
            Assert.Equal(Content, IO.File.ReadAllBytes(Received))
            For Each Done As MyLS.MyRows In {Row, Sender.MyLSSending.Rows(0)}
                Assert.Equal(CLng(Content.Length), CLng(Done.Column7Value.Tag))
                Assert.Equal("Completed", Done.Column1Value.Tag)
            Next
        Finally
            CloseAll(Sender, Receiver)
            IO.File.Delete(Received)
            IO.Directory.Delete(Folder, True)
        End Try
    End Sub

    <Fact>
    Sub PublicIPComesFromTheConfiguredService()
        ' Nothing listens at PublicIPURL yet
        Dim Form As FrmMaster = ShowMaster()
        Try
            Assert.Equal("N/A", Form.txtPublicIP.Text)
            Assert.Contains(Form.LsvLogs.Items.Cast(Of ListViewItem), Function(Item) Item.SubItems(1).Text = "Public IP Address" AndAlso Item.SubItems(2).Text = "Not Found")
        Finally
            CloseAll(Form)
        End Try

        Using Service As New HttpListener
            Service.Prefixes.Add("http://127.0.0.1:18080/")
            Service.Start()
            Service.GetContextAsync().ContinueWith(Sub(Request)
                                                       Dim Answer As Byte() = Text.Encoding.ASCII.GetBytes("203.0.113.7")
                                                       Request.Result.Response.OutputStream.Write(Answer, 0, Answer.Length)
                                                       Request.Result.Response.Close()
                                                   End Sub)
            Form = ShowMaster()
            Try
                Assert.Equal("203.0.113.7", Form.txtPublicIP.Text)
                Assert.Contains(Form.LsvLogs.Items.Cast(Of ListViewItem), Function(Item) Item.SubItems(1).Text = "Found public IP Address")
            Finally
                CloseAll(Form)
            End Try
        End Using
    End Sub

End Class
