Imports System.Threading

''' <summary>
''' Main Form of the GoodLAN application
''' </summary>
Public Class FrmMaster

#Region " Global Variables "

    ' The network details which has addresses and functions to communicate with the remote clients
    Private myNetwork As New GoodLanNetwork

    ' Empty string to be used to reset global variables
    Private Const EMPTY_STRING As String = ""

    ' The Form's Caption
    Private Const MY_CAPTION As String = "Good LAN"

    ' Number of entries in the log
    Private LogNumber As Integer

#End Region

#Region " General Functionality "

    ''' <summary>
    ''' Function to show Network details on the interface
    ''' </summary>
    Private Sub ShowNetworkDetails()

        ' Controls are changed on the form's thread
        If Me.InvokeRequired Then
            Me.Invoke(Sub() ShowNetworkDetails())
            Return
        End If

        ' Populate host details onto the text boxes
        txtHostName.Text = myNetwork.HostName
        txtUserName.Text = myNetwork.UserName

        txtIPAddress.Text = myNetwork.HostIPAddress

        txtSubnetMask.Text = myNetwork.SubnetMask
        txtGateway.Text = myNetwork.Gateway
        txtDNSServers.Text = myNetwork.DNSServers

        ' Populate router details
        txtPrivateIP.Text = myNetwork.Gateway
        ' Provisional value; GetHostDetails replaces it once the public address lookup finishes or
        ' fails.
        txtPublicIP.Text = myNetwork.PublicIPAddress
        txtNetwork.Text = myNetwork.ConnectionStatus

        ' Show host name and port to listen to
        MyBase.Text = "Good LAN ( " & myNetwork.HostIPAddress & " : " & myNetwork.PortToListen & " ) "

    End Sub

    ''' <summary>
    ''' Function to clear host details in case of a refresh / main form load
    ''' </summary>
    Private Sub ClearDetails()

        ' Controls are changed on the form's thread. The tabs are asked, as they know that thread
        ' while Load still runs, and the form may not yet.
        If TabDetails.InvokeRequired Then
            TabDetails.Invoke(Sub() ClearDetails())
            Return
        End If

        txtHostName.Text = EMPTY_STRING
        txtUserName.Text = EMPTY_STRING

        txtIPAddress.Text = EMPTY_STRING

        txtSubnetMask.Text = EMPTY_STRING
        txtGateway.Text = EMPTY_STRING
        txtDNSServers.Text = EMPTY_STRING

        txtPrivateIP.Text = EMPTY_STRING
        txtPublicIP.Text = EMPTY_STRING
        txtNetwork.Text = EMPTY_STRING

        ' Show caption with no port numbers
        MyBase.Text = "Good LAN ( IP : Port )"

        ' Remove log entries and log number
        LsvLogs.Items.Clear()
        ' Numbering restarts at 1 after each load or refresh, since the list is emptied too.
        LogNumber = 0

    End Sub

    ''' <summary>
    ''' Main Form's load function
    ''' </summary>
    Private Sub FrmMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Load Icon
        MyBase.Icon = My.Resources.IconForm

        ' Avoid illegal cross thread operations
        Control.CheckForIllegalCrossThreadCalls = False

        ' Get network details of the host
        Dim GetHostThread As New Thread(AddressOf GetHostDetails)
        ' GetHostDetails runs off the UI thread and hands its control changes to the form's thread.
        GetHostThread.Start()

        Dim ShowAboutThread As New Thread(AddressOf LoadAbout)
        ' This runs at the same time as host detection, with no ordering between the two threads.
        ShowAboutThread.Start()

    End Sub

    ''' <summary>
    ''' Load About Page from resources
    ''' </summary>
    Private Sub LoadAbout()
        ' Controls are changed on the form's thread. The tabs are asked, as they know that thread
        ' while Load still runs, and the form may not yet.
        If TabDetails.InvokeRequired Then
            TabDetails.Invoke(Sub() LoadAbout())
            Return
        End If

        ' Show about page in the RTB's text
        RtbAbout.Rtf = My.Resources.AboutPage

        ' Show GoodLAN path in the interface
        TxtGoodLAN.Text = myNetwork.MyApplicationPath

    End Sub

    ''' <summary>
    ''' Writes an entry to the log list, grouped by the given group name
    ''' </summary>
    Public Sub WriteLog(LogContent As String, GroupName As String)

        ' The entry is made on the form's thread
        If Me.InvokeRequired Then
            Me.Invoke(Sub() WriteLog(LogContent, GroupName))
            Return
        End If

        Dim GroupFound As Boolean
        Dim LogParts() As String
        Dim LogItem As New ListViewItem
        Dim LogGroup As New ListViewGroup(GroupName)

        ' Increase log entry number
        LogNumber += 1

        ' Look for an existing group with the same name
        For Each ExistingGroup As ListViewGroup In LsvLogs.Groups
            ' Groups are matched by header text, and entries with the same group name share the
            ' first matching group.
            If ExistingGroup.Header = GroupName Then
                LogGroup = ExistingGroup
                GroupFound = True
                Exit For
            End If
        Next

        ' Add the group if it does not exist yet
        If Not GroupFound Then
            LsvLogs.Groups.Add(LogGroup)
        End If

        ' Split log content into event, result and time
        LogParts = LogContent.Split("/"c)

        ' The entry number is the running count, not the item's index in the list.
        LogItem.Text = CStr(LogNumber)
        LogItem.Group = LogGroup
        LogItem.SubItems.Add(LogParts(0))
        LogItem.SubItems.Add(LogParts(1))
        LogItem.SubItems.Add(LogParts(2))

        LsvLogs.Items.Add(LogItem)
        LsvLogs.Refresh()

    End Sub

    ''' <summary>
    ''' Adds a new file transfer row and returns its status label
    ''' </summary>
    Public Function FillFileInfo(Details As String, Receiving As Boolean) As Label

        ' The row is made on the form's thread
        If Me.InvokeRequired Then
            Return Me.Invoke(Function() FillFileInfo(Details, Receiving))
        End If

        ' Split transfer details
        Dim FileDetails() As String = Details.Split("/"c)
        ' Details is "user/host/srcIP:port/dstIP:port/fileName/sizeInBytes". Each address needs a
        ' ":" and part 5 must convert to Long, or CLng and the indexing throw.
        Dim SourceAddress() As String = FileDetails(2).Split(":"c)
        Dim DestinationAddress() As String = FileDetails(3).Split(":"c)
        Dim SizeText As String = FileSizeString(CLng(FileDetails(5)))
        Dim StatusLabel As Label
        Dim RowIndex As Integer

        If Receiving Then
            ' Add row to the receiving table
            RowIndex = MyLSReceiving.AddNewRow(FileDetails(0) & "@" & FileDetails(1), SourceAddress(0) & " : " & SourceAddress(1), DestinationAddress(0) & " : " & DestinationAddress(1), FileDetails(4), SizeText & ":" & FileDetails(5), "Waiting")
            ' The caller keeps this label to report the row's status, and RowIndex is the index
            ' later passed to UpdateTransferStatus and UpdateTransferProgress.
            StatusLabel = MyLSReceiving.Rows(RowIndex).Column7Value
        Else
            ' Add row to the sending table
            RowIndex = MyLSSending.AddNewRow(FileDetails(0) & "@" & FileDetails(1), SourceAddress(0) & " : " & SourceAddress(1), DestinationAddress(0) & " : " & DestinationAddress(1), FileDetails(4), SizeText & ":" & FileDetails(5), "Waiting")
            StatusLabel = MyLSSending.Rows(RowIndex).Column7Value
        End If

        Return StatusLabel

    End Function

    ''' <summary>
    ''' Gets host network details
    ''' </summary>
    Private Sub GetHostDetails()

        ' Clear host details when main form loads / refreshed
        Me.ClearDetails()

        ' Start network listeners threads
        myNetwork.GetNetworkDetails()

        ' Write log
        WriteLog("Getting host network details/IP Address " & myNetwork.HostIPAddress & "/" & Now.ToString("hh:mm:ss tt"), MY_CAPTION)

        ' Start listening to client connections
        myNetwork.ListenToClients(Me)

        ' Show all network details on the interface
        Me.ShowNetworkDetails()

        ' Retrieve public IP address
        Try
            ' in 4 sorts of cases, an exception may occur on this line
            ' 1) In case of no internet connectivity
            '       In which case Connected will return false on the networkdetails class and the program will throw an exception saying cant contact remote host
            ' 2) In case of WPAD enabled, from e.g. a VPN connection
            '       The HTTP request will get redirected to proxy, hence the remote receieved host header will be that of the proxy (e.g. Clients/...)
            '       This throws an exception as the HOST is not a valid DNS name.
            ' 3) Firewalled outbound external traffice:
            '       If Port 80, 53 and 443 are firewalled (e.g corporate policy), throw the same above exception, remote host not found.
            ' 4) In case HTTP to HTTPS redirect is done, the Web Request would be denied with an exception.
            '       e.g. Corporate firewalls internet into management interface loadbalancers and redirect traffic destined for port 80 to port 443, thus the client HTML request will be denied and an exception thrown.

            ' If the public IP could be read, check if the Networkdetails object is listening to connections
            If myNetwork.Connected Then
                ' Get public IP if everything OK and get the IP address thereon, hence showing it to the users.
                myNetwork.GetPublicIP()
                ' Only replaced when Connected. Otherwise the value set in ShowNetworkDetails
                ' stays, or "N/A" if an exception is raised.
                Me.Invoke(Sub() txtPublicIP.Text = myNetwork.PublicIPAddress)
            End If

        Catch ex As Exception
            ' If unable to retrieve public IP address of the host, show 'N/A' in the Public IP field
            Me.Invoke(Sub() txtPublicIP.Text = "N/A")

        End Try

        ' Enable refresh button when host details retrieved
        Me.Invoke(Sub() ButRefresh.Enabled = True)

    End Sub

    ''' <summary>
    ''' Refreshes host network
    ''' </summary>
    Private Sub ButRefresh_Click(sender As Object, e As EventArgs) Handles ButRefresh.Click

        ' Ask user if application is in listening mode and there are file transfers in progress, and just sending data
        If (MyLSReceiving.Rows.Count > 0 Or MyLSSending.Rows.Count > 0) Then
            ' On No, nothing is closed or cleared and the button stays enabled.
            If MessageBox.Show("There are Connections which will be cleared on Refresh." & Environment.NewLine & "Are you sure you want to clear the connections ?", "Cancel File Transfers ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                ' Refreshing host network details
                ButRefresh.Enabled = False
                ' Refreshing is raised before connections close and rows clear, so late progress
                ' and status updates skip the rows being removed.
                myNetwork.Refreshing = True
                myNetwork.CloseAllConnections()
                MyLSReceiving.ClearAllRows()
                MyLSSending.ClearAllRows()

                ' Retrieve host details
                Dim GetHostThread As New Thread(AddressOf GetHostDetails)
                GetHostThread.Start()
            End If

        Else
            ' Refresh without user confirmation as data transfers not in progress
            myNetwork.Refreshing = True
            ButRefresh.Enabled = False
            myNetwork.CloseAllConnections()
            MyLSReceiving.ClearAllRows()
            MyLSSending.ClearAllRows()
            ' Updates resume only after both tables are empty. This branch clears the flag, and
            ' the confirmation branch above leaves it set until the next connection, made or accepted.
            myNetwork.Refreshing = False

            ' Refreshing host network details 
            Dim GetHostThread As New Thread(AddressOf GetHostDetails)
            GetHostThread.Start()

        End If

    End Sub

    ''' <summary>
    ''' Main form closing functions
    ''' </summary>
    Private Sub FrmMaster_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' close threads once port listening
        myNetwork.StopListening()

        ' Stop file transfers and connections
        myNetwork.Refreshing = True
        ' The flag stops transfer callbacks from writing to rows while the form closes.
        myNetwork.CloseAllConnections()

    End Sub

#End Region

#Region " Network Related Functions "

    ''' <summary>
    ''' Updates port on which the host is listening on.
    ''' </summary>
    Public Sub UpdatePortNumber()

        ' Controls are changed on the form's thread
        If Me.InvokeRequired Then
            Me.Invoke(Sub() UpdatePortNumber())
            Return
        End If

        ' Show host name and port to listen to
        MyBase.Text = "Good LAN ( " & myNetwork.HostIPAddress & " : " & myNetwork.PortToListen & " ) "

    End Sub

    ''' <summary>
    ''' Opens folder where received files gets stored.
    ''' </summary>
    Private Sub ButGoodLAN_Click(sender As Object, e As EventArgs) Handles ButGoodLAN.Click

        ' Start Explorer instance to GoodLAN application path
        Process.Start("explorer.exe", My.Application.Info.DirectoryPath)

    End Sub

#End Region

#Region " File Transfer Functions "

    ''' <summary>
    ''' Choose file to send
    ''' </summary>
    Private Sub ButChooser_Click(sender As Object, e As EventArgs) Handles ButChooser.Click

        ' Show open file dialog
        If fileChooser.ShowDialog = DialogResult.OK Then

            ' Show file name
            TxtChooser.Text = fileChooser.FileName

            ' Get file information to show file size
            Dim MyFile As New IO.FileInfo(fileChooser.FileName)

            ' Get file name and path
            TxtChooser.Tag = MyFile.Name
            ' The folder and bare file name are held in Tags and passed to GLServer separately
            ' from the full path shown.
            LblChooser.Tag = MyFile.DirectoryName

            ' Show file size
            txtFileSize.Text = FileSizeString(MyFile.Length) & "  (" & MyFile.Length.ToString("#,##0") & " bytes)"
            ' The byte count is kept as text and converted back with CLng when the file is sent.
            txtFileSize.Tag = MyFile.Length.ToString

        End If

    End Sub

    ''' <summary>
    ''' Sends files to remote hosts
    ''' </summary>
    Private Sub ButSendFile_Click(sender As Object, e As EventArgs) Handles ButSendFile.Click

        ' Check if file is chosen
        If TxtChooser.Text.Trim = "" Then
            ' No file choose to send
            ShowError("Please choose a file to send.", "No file selected")
            Exit Sub
        End If

        ' Check if valid IP address is present for the destination
        If TxtSendIP.Text.Trim = "" Then
            ' No destination IP address given
            ShowError("Please enter a valid IP Address", "No Destiantion IP Address")
            TxtSendIP.Focus()
            Exit Sub
        End If

        ' Check if valid is present for the destination
        If TxtSendPort.Text.Trim = "" Then
            ' No destination IP port given
            ShowError("Please enter destination Port", "No Destiantion IP Port")
            TxtSendPort.Focus()
            Exit Sub
        End If

        ' Check if chosen file really exists, of someone is deleting it
        If FileExists(TxtChooser.Text) Then

            ' Starting Sender thread
            Dim MyServer As New GLServer

            MyServer.ServerIP = TxtSendIP.Text.Trim
            MyServer.ServerPort = TxtSendPort.Text.Trim
            MyServer.FilePath = LblChooser.Tag
            MyServer.FileName = TxtChooser.Tag
            MyServer.FileSize = CLng(txtFileSize.Tag)

            ' addresses to auto complete
            TxtSendIP.AutoCompleteCustomSource.Add(MyServer.ServerIP)
            TxtSendPort.AutoCompleteCustomSource.Add(MyServer.ServerPort)

            ' Show status and connect to remote host to send file
            LblSendStatus.Text = "Connecting to Remote Host, Please wait"
            LblSendStatus.Refresh()

            ' Disable refresh to avoid data loss
            ButRefresh.Enabled = False
            ' These stay disabled until ShowConnectionStatus runs, which is the only shown place
            ' that enables them again.
            ButChooser.Enabled = False
            ButClear.Enabled = False

            ' Connect to remote host to send file
            myNetwork.ConnectToServer(MyServer)

        Else
            ' File to send not found
            ShowError("Chosen file not found : " & TxtChooser.Text, "File not found")

        End If

    End Sub

    ''' <summary>
    ''' Show File transfer status
    ''' </summary>
    Public Sub ShowConnectionStatus(ConnectionStatus As String)

        ' Show connection status
        LblSendStatus.Text = ConnectionStatus

        ' Enable all buttons
        ButRefresh.Enabled = True
        ' Called when a send attempt finishes, this re-enables the controls disabled in
        ' ButSendFile_Click.
        ButChooser.Enabled = True
        ButClear.Enabled = True

    End Sub

    ''' <summary>
    ''' Returns if file exists in the file system
    ''' </summary>
    Private Function FileExists(ByVal FileTarget As String) As Boolean
        ' Check if a given file exists on the system
        Return My.Computer.FileSystem.FileExists(FileTarget)
    End Function

    ''' <summary>
    ''' Shows any error to the user
    ''' </summary>
    Public Sub ShowError(ByVal ErrorMessage As String, ErrorCaption As String)
        ' The caption carries this host's address and port, so it shows which instance raised the
        ' message.
        MessageBox.Show(ErrorMessage, ErrorCaption & " -> GL - " & myNetwork.HostIPAddress & " : " & myNetwork.PortToListen, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Shows any information to the user
    ''' </summary>
    Public Sub ShowInfo(ByVal InfoMessage As String, InfoCaption As String)
        MessageBox.Show(InfoMessage, InfoCaption & " -> GL - " & myNetwork.HostIPAddress & " : " & myNetwork.PortToListen, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Shows file size in bytes as kb, mb or gb.
    ''' </summary>
    Private Function FileSizeString(ByVal TransferFileSize As Long) As String

        ' Show file size as kb, mb or gb
        Dim FileSizeReading As Double
        Dim ReturnFileSize As String = TransferFileSize & " bytes"

        ' A size of 1024 bytes or less fails every test and stays in bytes. For example,
        ' 5,242,880 bytes gives 5120 KB, then 5.00 MB.
        If TransferFileSize / 1024 > 1 Then
            FileSizeReading = (TransferFileSize / 1024)
            ReturnFileSize = FileSizeReading.ToString("0.00") & " KB"
        End If

        ' When the KB step was skipped, FileSizeReading is still 0, so this test and the GB test
        ' both fail.
        If FileSizeReading / 1024 > 1 Then
            FileSizeReading = FileSizeReading / 1024
            ReturnFileSize = FileSizeReading.ToString("0.00") & " MB"
        End If
        ' GB is the largest unit, so a reading of 2048 GB is shown as "2048.00 GB".
        If FileSizeReading / 1024 > 1 Then
            FileSizeReading = FileSizeReading / 1024
            ReturnFileSize = FileSizeReading.ToString("0.00") & " GB"
        End If

        Return ReturnFileSize

    End Function

#End Region

#Region " Fill Values "

    ''' <summary>
    ''' Updates the new file name in case the file name has to be changed e.g. if it exists already
    ''' </summary>
    Public Sub UpdateFileName(RowIndex As Integer, NewFileName As String)
        ' Update FileName field
        MyLSReceiving.Rows(RowIndex).Column5Value.Tag = NewFileName
    End Sub

    ''' <summary>
    ''' Updates the transfer status of files
    ''' </summary>
    Public Sub UpdateTransferStatus(Sending As Boolean, RowIndex As Integer, TransferStatus As String)

        ' Update transfer status
        If myNetwork.Refreshing = False Then
            ' The status is stored in the row's Column1 Tag, and RowIndex must be a row that still
            ' exists in the chosen table.
            If Sending Then
                MyLSSending.Rows(RowIndex).Column1Value.Tag = TransferStatus

            Else
                MyLSReceiving.Rows(RowIndex).Column1Value.Tag = TransferStatus

            End If
        End If

    End Sub

    ''' <summary>
    ''' Updates the transfer progress
    ''' </summary>
    Public Sub UpdateTransferProgress(Sending As Boolean, RowIndex As Integer, BytesDownloaded As Long)

        ' Do not update GUI if file transfers are being aborted, as the table gets wiped out at that stage.
        If myNetwork.Refreshing = False Then

            ' update file transfer progress
            If Sending Then
                ' Update progress for sending files
                MyLSSending.Rows(RowIndex).Column7Value.Tag = BytesDownloaded

            Else
                ' Update progress for receiving files
                MyLSReceiving.Rows(RowIndex).Column7Value.Tag = BytesDownloaded

            End If
        End If

    End Sub

#End Region

#Region " Table Functions "

    ''' <summary>
    ''' Shows detailed information for files sent
    ''' </summary>
    Private Sub MyLSSending_RowDoubleClicked(RowIndex As Integer) Handles MyLSSending.RowDoubleClicked

        ' When user double clicks on a sent file
        ' Make sure that row clicked is within range
        If RowIndex >= 0 Then
            ' Calculate progress in percentage of download
            Dim TotalSize As Long = MyLSSending.Rows(RowIndex).Column6Value.Tag
            Dim BytesSent As Long = MyLSSending.Rows(RowIndex).Column7Value.Tag

            ' Both Tags must hold numbers. A zero total gives a non-numeric percentage instead of
            ' an exception, because "/" divides as Double. For example, 512000 of 1024000 bytes
            ' shows 50 %.
            Dim TransferPercentage As Double = BytesSent / TotalSize * 100

            Dim ProgressInfo As String = "Bytes Sent = " & BytesSent & " out of  " & TotalSize & Environment.NewLine & Environment.NewLine & "Progress = " & TransferPercentage.ToString("0") & " %" & Environment.NewLine & Environment.NewLine & "Status = " & MyLSSending.Rows(RowIndex).Column1Value.Tag

            ShowInfo(ProgressInfo, "Sending Progress")
        End If

    End Sub

    ''' <summary>
    ''' Double clicks on the row and GoodLAN asks to accept file.
    ''' Otherwise shows transfer progress
    ''' </summary>
    Private Sub MyLSReceiving_RowDoubleClicked(RowIndex As Integer) Handles MyLSReceiving.RowDoubleClicked

        ' When user clicks on a file transfer
        ' Make sure that row clicked is within range
        If RowIndex >= 0 Then
            ' If row is waiting for accept
            If MyLSReceiving.Rows(RowIndex).Column7Value.Text = "Waiting" Then

                ' Ask if you want to accept file
                Dim Result As DialogResult = MessageBox.Show("Are you sure you want to accept the file from :-" & Environment.NewLine & Environment.NewLine & "User @ Host = " & MyLSReceiving.Rows(RowIndex).Column2Value.Text & Environment.NewLine & "IP Address : Port = " & MyLSReceiving.Rows(RowIndex).Column3Value.Text & Environment.NewLine & "File Name = " & MyLSReceiving.Rows(RowIndex).Column5Value.Text & Environment.NewLine & "File Size  = " & MyLSReceiving.Rows(RowIndex).Column6Value.Text & Environment.NewLine & Environment.NewLine & "File Size (bytes) = " & MyLSReceiving.Rows(RowIndex).Column6Value.Tag, "Confirm acceptance", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                ' Cancel leaves the row at "Waiting", so the user can double-click it and answer
                ' later.
                If Result = DialogResult.Yes Then

                    ' Accept file
                    myNetwork.FileAccepted(RowIndex)

                    ' Update status to accepted
                    MyLSReceiving.Rows(RowIndex).Column7Value.Text = "Accepted"
                    ' Column1's Tag holds the status text shown in the progress dialog, so it is
                    ' kept in step with the visible label.
                    MyLSReceiving.Rows(RowIndex).Column1Value.Tag = "Accepted"

                ElseIf Result = DialogResult.No Then
                    ' Reject file
                    myNetwork.FileRejected(RowIndex)

                    ' Update status to reject
                    MyLSReceiving.Rows(RowIndex).Column7Value.Text = "Rejected"
                    MyLSReceiving.Rows(RowIndex).Column1Value.Tag = "Rejected"

                End If

            Else
                ' Calculate progress in percentage of download
                Dim TotalSize As Long = MyLSReceiving.Rows(RowIndex).Column6Value.Tag
                Dim BytesReceived As Long = MyLSReceiving.Rows(RowIndex).Column7Value.Tag

                ' Same calculation as for sending. A zero total size gives a non-numeric
                ' percentage rather than a divide error.
                Dim TransferPercentage As Double = BytesReceived / TotalSize * 100

                ' The file name comes from the Tag, not the Text, because UpdateFileName writes a
                ' changed name there when the file already exists.
                Dim ProgressInfo As String = "Bytes Received = " & BytesReceived & " out of  " & TotalSize & Environment.NewLine & Environment.NewLine & "File name = " & MyLSReceiving.Rows(RowIndex).Column5Value.Tag & Environment.NewLine & Environment.NewLine & "Progress = " & TransferPercentage.ToString("0") & " %" & Environment.NewLine & Environment.NewLine & "Status = " & MyLSReceiving.Rows(RowIndex).Column1Value.Tag

                ShowInfo(ProgressInfo, "Receiving Progress")

            End If
        End If

    End Sub

#End Region

#Region " Clear Fields "

    ''' <summary>
    ''' Clear all details on the interface
    ''' </summary>
    Private Sub ButClear_Click(sender As Object, e As EventArgs) Handles ButClear.Click

        ' Clear file to send details
        TxtChooser.Text = EMPTY_STRING
        txtFileSize.Text = EMPTY_STRING
        ' This Tag is only emptied together with TxtChooser.Text. That keeps the empty-file check
        ' in ButSendFile_Click ahead of CLng on this Tag.
        txtFileSize.Tag = EMPTY_STRING

        ' Clear Remote Host details
        TxtSendIP.Text = EMPTY_STRING
        TxtSendPort.Text = EMPTY_STRING

        ' Clear sent status
        LblSendStatus.Text = EMPTY_STRING

    End Sub

#End Region


End Class
