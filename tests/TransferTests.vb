''' <summary>
''' One copy of the program sends a file to a second one over the host's IP address
''' </summary>
Public Class TransferTests
    Implements IDisposable

    ''' <summary>
    ''' Both stay Nothing until Offer runs, which is why Dispose filters them.
    ''' </summary>
    Private Sender, Receiver As FrmMaster
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName)
    Private ReadOnly Name As String = IO.Path.GetRandomFileName
    ''' <summary>
    ''' 300000 bytes (indices 0 to 299999), filled by Offer from a Random seeded with 1, so every
    ''' test sends the same content.
    ''' </summary>
    Private ReadOnly Content(299999) As Byte
    ''' <summary>
    ''' Paths in the program folder the receiver may write; Dispose deletes each one.
    ''' </summary>
    Private ReadOnly Received As New List(Of String)

    ' Fills what the file chooser and the text boxes would hold, clicks Send file and waits for
    ' the receiver's row
    Private Function Offer(Optional SenderRefreshing As Boolean = False, Optional Subfolder As String = "", Optional Details As String = Nothing) As MyLS.MyRows
        Sender = ShowMaster()
        Receiver = ShowMaster()
        If Details IsNot Nothing Then
            ' Another host sends these details first, and the receiver ends that connection
            Using Client As New TcpClient(HostIP, Port(Receiver))
                Client.Client.Send(Text.Encoding.ASCII.GetBytes(Details))
                ' Ending the send side tells the receiver the details are complete; a Receive of 0
                ' bytes then shows the receiver has closed its end.
                Client.Client.Shutdown(SocketShutdown.Send)
                WaitFor(Function() Client.Client.Poll(0, SelectMode.SelectRead))
                Assert.Equal(0, Client.Client.Receive(New Byte(0) {}))
            End Using
        End If
        Dim Source As String = IO.Path.Combine(Folder, Subfolder)
        Call New Random(1).NextBytes(Content)
        IO.Directory.CreateDirectory(Source)
        IO.File.WriteAllBytes(IO.Path.Combine(Source, Name), Content)
        ' Full path in the text, file name in TxtChooser.Tag, folder in LblChooser.Tag and size in
        ' txtFileSize.Tag, as the file chooser would leave them.
        Sender.TxtChooser.Text = IO.Path.Combine(Source, Name)
        Sender.TxtChooser.Tag = Name
        Sender.LblChooser.Tag = Source
        Sender.txtFileSize.Tag = Content.Length.ToString
        Sender.TxtSendIP.Text = HostIP
        Sender.TxtSendPort.Text = Port(Receiver)
        ' Set before the click so the send runs in the Refreshing state the test asks for.
        Network(Sender).Refreshing = SenderRefreshing
        Click(Sender.ButSendFile)
        ' Both tables must hold a row before the receiver's Waiting row is returned.
        WaitFor(Function() Receiver.MyLSReceiving.Rows.Count = 1 AndAlso Sender.MyLSSending.Rows.Count = 1)
        Return Receiver.MyLSReceiving.Rows(0)
    End Function

    Private Function ReceivedPath(FileName As String) As String
        ' A new GoodLanNetwork is made only to read MyApplicationPath, where received files land;
        ' recording the path lets Dispose delete it.
        Received.Add(IO.Path.Combine(New GoodLanNetwork().MyApplicationPath, FileName))
        Return Received.Last
    End Function

    <Fact>
    Sub AcceptedFileLandsInTheProgramFolder()
        Dim Row As MyLS.MyRows = Offer()
        Assert.Equal("Waiting", Row.Column7Value.Text)
        Assert.Equal(Name, Row.Column5Value.Text)
        Assert.Equal(Content.Length.ToString, Row.Column6Value.Tag)

        ' Progress and status are shown on the forms' thread
        Dim Writers As New List(Of Threading.Thread)
        For Each Status As Label In {Row.Column7Value, Sender.MyLSSending.Rows(0).Column7Value}
            AddHandler Status.TextChanged, Sub() Writers.Add(Threading.Thread.CurrentThread)
        Next
        ' Accepts the receiver's first row as the accept action would.
        Network(Receiver).FileAccepted(0)
        ' Column1Value.Tag holds the row's state and reaches "Completed" on both ends once the
        ' whole file is through.
        WaitFor(Function() Row.Column1Value.Tag = "Completed" AndAlso Sender.MyLSSending.Rows(0).Column1Value.Tag = "Completed")
        Assert.Equal(Content, IO.File.ReadAllBytes(ReceivedPath(Name)))
        For Each Done As MyLS.MyRows In {Row, Sender.MyLSSending.Rows(0)}
            Assert.Equal("Completed", Done.Column7Value.Text)
            ' The status Tag holds the bytes moved, here 300000 on each side.
            Assert.Equal(CLng(Content.Length), CLng(Done.Column7Value.Tag))
        Next
        Assert.NotEmpty(Writers)
        Assert.All(Writers, Sub(Writer) Assert.Same(Threading.Thread.CurrentThread, Writer))
    End Sub

    <Fact>
    Sub LongDetailsAreReadWholeAndUnreadableOnesEndOnlyTheirConnection()
        ' From a long folder, the file details are longer than one read of the receiver's buffer
        Dim Row As MyLS.MyRows = Offer(Subfolder:=New String("f"c, 200), Details:="not file details")
        Network(Receiver).FileAccepted(0)
        WaitFor(Function() Row.Column1Value.Tag = "Completed")
        Assert.Equal(Content, IO.File.ReadAllBytes(ReceivedPath(Name)))
    End Sub

    <Fact>
    Sub RejectedFileIsNotWritten()
        Offer()
        ' Rejecting row 0 must report "Rejected" to the sender and log the message the receiver
        ' sent.
        Network(Receiver).FileRejected(0)
        WaitFor(Function() Sender.MyLSSending.Rows(0).Column7Value.Text = "Rejected")
        Assert.Equal("Rejected", Sender.MyLSSending.Rows(0).Column1Value.Tag)
        WaitFor(Function() Receiver.LsvLogs.Items.Cast(Of ListViewItem).Any(Function(Item) Item.SubItems(2).Text.StartsWith("Sorry for disturbing.")))
        ' Registering the path also gets it deleted if a file was written anyway.
        Assert.False(IO.File.Exists(ReceivedPath(Name)))
    End Sub

    <Fact>
    Sub SameNameIsSavedUnderANewName()
        ' A file with the same name is already in the program folder before the offer.
        IO.File.WriteAllText(ReceivedPath(Name), "older file")
        Dim Row As MyLS.MyRows = Offer()
        Network(Receiver).FileAccepted(0)
        WaitFor(Function() Row.Column1Value.Tag = "Completed")
        ' The name column's Tag holds the name the file was saved under; the older file must stay
        ' untouched.
        Dim NewName As String = Row.Column5Value.Tag
        Assert.NotEqual(Name, NewName)
        Assert.Equal(Content, IO.File.ReadAllBytes(ReceivedPath(NewName)))
        Assert.Equal("older file", IO.File.ReadAllText(ReceivedPath(Name)))
    End Sub

    <Fact>
    Sub SendAfterAConfirmedRefreshGetsItsStatus()
        ' The confirmed branch of Refresh leaves the sender's network refreshing
        Offer(SenderRefreshing:=True)
        ' Registers the destination for deletion, since this test never reads the file.
        ReceivedPath(Name)
        Network(Receiver).FileAccepted(0)
        ' Only the sender is checked: with Refreshing left True its row must still reach
        ' Completed.
        WaitFor(Function() Sender.MyLSSending.Rows(0).Column1Value.Tag = "Completed")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only the forms Offer created are closed.
        CloseAll({Sender, Receiver}.Where(Function(Form) Form IsNot Nothing).ToArray)
        For Each FilePath As String In Received
            IO.File.Delete(FilePath)
        Next
        If IO.Directory.Exists(Folder) Then IO.Directory.Delete(Folder, True)
    End Sub

End Class
