Imports System.Net
Imports System.Net.Sockets
Public Class GoodLanNetwork

    ''' <summary>
    ''' Filled by GetNetworkDetails from the machine's own name; stays empty until that call, and
    ''' after every ResetAttributes.
    ''' </summary>
    Private m_HostName As String
    Private m_UserName As String
    ''' <summary>
    ''' The IPv4 address the listener binds to. StartDefaultPort and StartEmptyPort parse it, so
    ''' GetNetworkDetails must fill it before ListenToClients runs; while it is empty,
    ''' IPAddress.Parse throws and both return False.
    ''' </summary>
    Private m_HostIPAddress As String
    Private m_SubnetMask As String
    Private m_Gateway As String
    ''' <summary>
    ''' When a card has several DNS servers, they are joined with two line breaks between them,
    ''' ready to show as multi-line text.
    ''' </summary>
    Private m_DNSServers As String
    Private m_PublicIPAddress As String
    ''' <summary>
    ''' Holds the bound port as text, or "N/A" when nothing is listening. StartListening sets it
    ''' back to "N/A" when its accept loop ends through an exception.
    ''' </summary>
    Private m_PortToListen As String
    Private m_Connected As Boolean
    Private m_ConnectionStatus As String
    ''' <summary>
    ''' While this is True, most failure paths skip their message boxes and status updates. Each new
    ''' accepted connection and each TCPConnect set it back to False.
    ''' </summary>
    Private m_Refreshing As Boolean
    Private m_MyApplicationPath As String

    Private Const EMPTY_STRING As String = ""
    ''' <summary>
    ''' VB array bounds are inclusive, so every buffer declared with this constant has 1025
    ''' elements, and each chunk read or written holds at most 1025 bytes.
    ''' </summary>
    Private Const BUFFER_SIZE As Integer = 1024

    ''' <summary>
    ''' Set only in ListenToClients. Every log line and UI update goes through it, so
    ''' ListenToClients must run before GetPublicIP, ConnectToServer or any transfer.
    ''' </summary>
    Private MainForm As FrmMaster

    ''' <summary>
    ''' Replaced on each StartListening attempt: first the attempt on port 6060, then the attempt on
    ''' a system-chosen port.
    ''' </summary>
    Private tcpServer As TcpListener
    ''' <summary>
    ''' Controls the accept loop in StartListening. It is set to False when that loop fails and when
    ''' StopListening stops the thread.
    ''' </summary>
    Private KeepListening As Boolean

    ''' <summary>
    ''' Outgoing transfers, named "SND" plus a number. A transfer's TransferID is its position in
    ''' this list.
    ''' </summary>
    Private Clients As New List(Of FileTransfer)
    ''' <summary>
    ''' Incoming transfers, named "RCV" plus a number. A transfer's TransferID is its position in
    ''' this list, and the list also serves as the lock object whenever it is read or changed across
    ''' threads.
    ''' </summary>
    Private AcceptedClients As New List(Of FileTransfer)

    ''' <summary>
    ''' Runs StartListening. ListenToClients creates it and StopListening ends it.
    ''' </summary>
    Private listeningThread As Threading.Thread

    Public Property Refreshing As Boolean
        Get
            Return m_Refreshing
        End Get
        Set(value As Boolean)
            m_Refreshing = value
        End Set
    End Property

    Public ReadOnly Property MyApplicationPath As String
        Get
            Return m_MyApplicationPath
        End Get
    End Property

    Public ReadOnly Property ConnectionStatus As String
        Get
            Return m_ConnectionStatus
        End Get
    End Property

    Public ReadOnly Property Connected As Boolean
        Get
            Return m_Connected
        End Get
    End Property

    Public ReadOnly Property HostName As String
        Get
            Return m_HostName
        End Get
    End Property

    Public ReadOnly Property UserName As String
        Get
            Return m_UserName
        End Get
    End Property

    Public ReadOnly Property HostIPAddress As String
        Get
            Return m_HostIPAddress
        End Get
    End Property

    Public ReadOnly Property SubnetMask As String
        Get
            Return m_SubnetMask
        End Get
    End Property

    Public ReadOnly Property Gateway As String
        Get
            Return m_Gateway
        End Get
    End Property

    Public ReadOnly Property DNSServers As String
        Get
            Return m_DNSServers
        End Get
    End Property

    Public ReadOnly Property PublicIPAddress As String
        Get
            Return m_PublicIPAddress
        End Get
    End Property

    Public Property PortToListen As String
        Get
            Return m_PortToListen
        End Get
        Set(value As String)
            m_PortToListen = value
        End Set
    End Property

    Public Sub New()
        ' Sets the starting values before the path is read, so a new instance reports "N/A" for
        ' its port and shows as not connected.
        ResetAttributes()
        ' Received files are saved in this directory, and name clashes are checked against it.
        m_MyApplicationPath = My.Application.Info.DirectoryPath
    End Sub

    ''' <summary>
    ''' Clears every network detail, so a later GetNetworkDetails call never mixes old and new
    ''' values.
    ''' </summary>
    Private Sub ResetAttributes()
        m_HostName = EMPTY_STRING
        m_UserName = EMPTY_STRING
        m_HostIPAddress = EMPTY_STRING
        m_SubnetMask = EMPTY_STRING
        m_Gateway = EMPTY_STRING
        m_DNSServers = EMPTY_STRING
        m_PublicIPAddress = EMPTY_STRING
        ' Uses the same "N/A" marker that StartListening writes when it has no port.
        m_PortToListen = "N/A"
        m_Connected = False
        m_ConnectionStatus = EMPTY_STRING
    End Sub

    Public Sub GetNetworkDetails()
        Dim myConnectionName As String = "N/A"
        Dim eachIPAddress As IPAddress
        ' Clears the previous results first, so fields for which no matching card is found come
        ' back empty instead of stale.
        ResetAttributes()
        m_HostName = Dns.GetHostName
        m_UserName = SystemInformation.UserName
        ' Walks every address that name resolution returns for the local host, but handles only
        ' IPv4 ones. With several IPv4 addresses, each one overwrites the fields, so the last one
        ' that matches a card wins.
        For Each eachIPAddress In Dns.GetHostEntry(m_HostName).AddressList
            If eachIPAddress.AddressFamily = Sockets.AddressFamily.InterNetwork Then
                m_HostIPAddress = eachIPAddress.ToString()
                Dim allNetworkCards As NetworkInformation.NetworkInterface()
                allNetworkCards = NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
                Dim eachNetworkCard As NetworkInformation.NetworkInterface
                ' Looks for the network card that owns this exact address. From that card it takes
                ' the subnet mask, the connection name, the gateways and the DNS servers.
                For Each eachNetworkCard In allNetworkCards
                    Dim each_IPInfo As NetworkInformation.UnicastIPAddressInformation
                    For Each each_IPInfo In eachNetworkCard.GetIPProperties.UnicastAddresses
                        If each_IPInfo.Address.AddressFamily = Sockets.AddressFamily.InterNetwork _
                            AndAlso eachIPAddress.Equals(each_IPInfo.Address) Then
                            m_SubnetMask = each_IPInfo.IPv4Mask.ToString
                            myConnectionName = eachNetworkCard.Name
                            Dim eachNetworkCardIPDetails As NetworkInformation.IPInterfaceProperties = eachNetworkCard.GetIPProperties
                            ' Each gateway overwrites the one before it, so only the card's last
                            ' listed gateway is kept.
                            For Each eachGateway As NetworkInformation.GatewayIPAddressInformation In eachNetworkCardIPDetails.GatewayAddresses
                                m_Gateway = eachGateway.Address.ToString
                            Next
                            ' Index 0 replaces the text and later entries append to it. Two
                            ' servers therefore give "first", two line breaks, then "second", with
                            ' nothing left over from an earlier card.
                            For dnsIndex = 0 To eachNetworkCardIPDetails.DnsAddresses.Count - 1
                                If dnsIndex > 0 Then
                                    m_DNSServers = m_DNSServers & vbNewLine & vbNewLine &
                                        eachNetworkCardIPDetails.DnsAddresses(dnsIndex).ToString
                                Else
                                    m_DNSServers = eachNetworkCardIPDetails.DnsAddresses(dnsIndex).ToString
                                End If
                            Next
                        End If
                    Next
                Next
            End If
        Next

        ' Availability is asked of the framework as a whole. The name in the status text is that
        ' of the last card matched above, or "N/A" when no card matched.
        If My.Computer.Network.IsAvailable = True Then
            m_Connected = True
            m_ConnectionStatus = "Connected through" & " - " & myConnectionName
        Else
            m_Connected = False
            m_ConnectionStatus = "Not Connected"
        End If
    End Sub

    ''' <summary>
    ''' Fetches the public address by downloading the page at the URL in the "PublicIPURL" app
    ''' setting. The whole response body is stored as the address; on any failure the value "N/A" is
    ''' stored instead.
    ''' </summary>
    Public Sub GetPublicIP()
        Dim findIP As String = "N/A"
        Dim findPublicIPURL As String = ConfigurationManager.AppSettings("PublicIPURL")
        Dim communicatorIP As WebClient = New WebClient()
        Try
            findIP = communicatorIP.DownloadString(findPublicIPURL)
            m_PublicIPAddress = findIP
            ' Uses MainForm, so this method relies on ListenToClients having already set it.
            MainForm.WriteLog("Found public IP Address/" & m_PublicIPAddress & " /" & Now.ToString("hh:mm:ss tt"), "Good LAN")
        Catch ex As Exception
            m_PublicIPAddress = findIP
            MainForm.WriteLog("Public IP Address/Not Found/" & Now.ToString("hh:mm:ss tt"), "Good LAN")
        End Try
        ' Runs on both the success and the failure path, because the Catch swallows the exception.
        communicatorIP.Dispose()
    End Sub

    ''' <summary>
    ''' Closes both incoming and outgoing connections and then empties both lists. Only the
    ''' AcceptedClients lock is held, and any exception is swallowed, so a failure partway leaves
    ''' the lists uncleared.
    ''' </summary>
    Public Sub CloseAllConnections()
        Try
            SyncLock AcceptedClients
                For Each ConnectingClient As FileTransfer In AcceptedClients
                    ' Only sockets that still report connected are closed. A connection that has
                    ' already dropped is simply dropped from the list by Clear.
                    If ConnectingClient.TcpConnection.Connected And ConnectingClient.TcpConnection.Client.Connected Then
                        ConnectingClient.TcpConnection.GetStream.Close()
                        ConnectingClient.TcpConnection.Close()
                    End If
                Next
                For Each ConnectionToServer As FileTransfer In Clients
                    If ConnectionToServer.TcpConnection.Connected And ConnectionToServer.TcpConnection.Client.Connected Then
                        ConnectionToServer.TcpConnection.GetStream.Close()
                        ConnectionToServer.TcpConnection.Close()
                    End If
                Next
                AcceptedClients.Clear()
                Clients.Clear()
            End SyncLock
        Catch ex As Exception

        End Try
    End Sub

#Region "_TCP Listener_"

    ''' <summary>
    ''' Runs on the listener thread. It binds port 6060, or else a port the system picks, records
    ''' the port, then blocks accepting clients. Each accepted client gets its own receive thread.
    ''' </summary>
    Private Sub StartListening()
        Try
            If StartDefaultPort() Then
                MainForm.WriteLog("Listening to port/6060 - Success /" & Now.ToString("hh:mm:ss tt"), "Good LAN")
                ' LocalEndpoint prints as address:port for IPv4, so index 1 after splitting on ":"
                ' is the port number as text.
                Dim InfoServer() As String = tcpServer.LocalEndpoint.ToString.Split(":")
                If InfoServer.Count > 0 Then
                    m_PortToListen = InfoServer(1)
                Else
                    m_PortToListen = "N/A"
                End If
            Else
                MainForm.WriteLog("Default Port is not available/6060 - Failure/" & Now.ToString("hh:mm:ss tt"), "Good LAN")
                ' Used only when 6060 is taken or cannot be bound; asking for port 0 lets the
                ' system assign any free port.
                If StartEmptyPort() Then
                    Dim InfoServer() As String = tcpServer.LocalEndpoint.ToString.Split(":")
                    If InfoServer.Count > 0 Then
                        m_PortToListen = InfoServer(1)
                    Else
                        m_PortToListen = "N/A"
                    End If
                    MainForm.WriteLog("Listening to port/" & m_PortToListen & " - Success /" & Now.ToString("hh:mm:ss tt"), "Good LAN")
                Else
                    MainForm.WriteLog("No free port to listen/0 - Failure/" & Now.ToString("hh:mm tt"), "Good LAN")
                End If
            End If
            ' The form is told to refresh its port display whether or not a port was bound.
            MainForm.UpdatePortNumber()

            KeepListening = True
            ' Each pass blocks in AcceptTcpClient until a peer connects. Stopping the listener
            ' makes that call throw, which ends the loop through the Catch below.
            While KeepListening
                Dim ConnectedTCPClient As TcpClient = tcpServer.AcceptTcpClient()
                m_Refreshing = False
                Dim NewClient As FileTransfer = New FileTransfer
                NewClient.TcpConnection = ConnectedTCPClient
                SyncLock AcceptedClients
                    ' The name is built from the count before the add: the third accepted client
                    ' becomes "RCV3", and its TransferID, its list index, is 2.
                    NewClient.TransferName = "RCV" & (AcceptedClients.Count + 1)
                    AcceptedClients.Add(NewClient)
                    NewClient.TransferID = AcceptedClients.IndexOf(NewClient)
                End SyncLock
                MainForm.WriteLog("New host connected/" & NewClient.RemoteEndPoint & " - Remote Port/" & Now.ToString("hh:mm:ss tt"), NewClient.TransferName)
                MainForm.WriteLog("Establishing TCP Connection/" & NewClient.LocalEndPoint & " - Local Port/" & Now.ToString("hh:mm:ss tt"), NewClient.TransferName)
                ' Hands off at once to a new thread, so the loop returns to accepting while this
                ' client's details are still being read.
                ReceiveFileFromClient(NewClient)
            End While
        Catch ex As Exception
            ' Any failure, including the listener being stopped, ends listening and marks the port
            ' as unavailable.
            KeepListening = False
            m_PortToListen = "N/A"
        End Try
    End Sub

    Private Function StartEmptyPort() As Boolean
        Try
            ' Port 0 makes the system choose a free port. StartListening reads the chosen port
            ' back from LocalEndpoint.
            tcpServer = New TcpListener(IPAddress.Parse(m_HostIPAddress), 0)
            tcpServer.Start()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns False instead of throwing when 6060 is in use or the host address is empty or
    ''' invalid, which sends StartListening to the fallback.
    ''' </summary>
    Private Function StartDefaultPort() As Boolean
        Try
            tcpServer = New TcpListener(IPAddress.Parse(m_HostIPAddress), 6060)
            tcpServer.Start()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "_Receive_"

    ''' <summary>
    ''' Each incoming connection gets its own thread, so a slow sender never holds up the accept
    ''' loop.
    ''' </summary>
    Private Sub ReceiveFileFromClient(ByVal NewClient As FileTransfer)
        Dim ReceiveNow As New Threading.Thread(AddressOf StartReceivingFile)
        ReceiveNow.Start(NewClient)
    End Sub

    ''' <summary>
    ''' Reads the sender's detail message and records the file's name, size and path. It then adds a
    ''' row to the form and waits; nothing more happens on this connection until FileAccepted or
    ''' FileRejected is called with its TransferID.
    ''' </summary>
    Private Sub StartReceivingFile(ByVal ConnectionFromClient As FileTransfer)
        Try
            Dim networkStream As NetworkStream = ConnectionFromClient.TcpConnection.GetStream()
            Dim fileDetails(256) As Byte
            Dim fileInfo As String = EMPTY_STRING
            ' The details end with "/END" and may take more than one read
            Do
                ' Each read takes up to 257 bytes. A read of zero means the peer has closed, and
                ' the loop stops with whatever text has arrived so far.
                Dim BytesRead As Integer = networkStream.Read(fileDetails, 0, fileDetails.Length)
                If BytesRead = 0 Then Exit Do
                fileInfo &= System.Text.Encoding.ASCII.GetString(fileDetails, 0, BytesRead)
            Loop Until fileInfo.EndsWith("/END")

            ' The sender's message is user/host/local endpoint/remote endpoint/file
            ' name/size/path/END. Splitting on "/" therefore puts the name at 4, the size at 5 and
            ' the path at 6, provided no field itself contains a slash.
            Dim fileDetailsArray As String() = fileInfo.Split("/")
            ConnectionFromClient.FilePath = fileDetailsArray(6)
            ConnectionFromClient.FileName = fileDetailsArray(4)
            ConnectionFromClient.FileSize = fileDetailsArray(5)
            ' The form returns the label that later progress text is written to. True is passed
            ' here for a received file; TCPConnect passes False.
            ConnectionFromClient.ProgressLabel = MainForm.FillFileInfo(fileInfo, True)

            MainForm.WriteLog("Receiving file details from " & ConnectionFromClient.RemoteEndPoint &
                              "/Waiting for response/" & Now.ToString("hh:mm:ss tt"), ConnectionFromClient.TransferName)
        Catch ex As Exception
            ' Details that can't be read end this connection alone, and it leaves no row behind
            SyncLock AcceptedClients
                AcceptedClients.Remove(ConnectionFromClient)
            End SyncLock
            ConnectionFromClient.TcpConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the acceptance on its own thread, because receiving the whole file blocks. TransferID
    ''' is the list index given in StartListening.
    ''' </summary>
    Public Sub FileAccepted(ByVal TransferID As Integer)
        Dim SendConfirm As New Threading.Thread(AddressOf SendConfirmation)
        SendConfirm.Start(TransferID)
    End Sub

    ''' <summary>
    ''' Runs on its own thread, because the rejection waits for the sender's reply.
    ''' </summary>
    Public Sub FileRejected(ByVal TransferID As Integer)
        Dim SendNoConfirm As New Threading.Thread(AddressOf SendNoConfirmation)
        SendNoConfirm.Start(TransferID)
    End Sub

    ''' <summary>
    ''' Sends "NO" to the sender, then reads and logs the short reply that SendFileNow sends back
    ''' after a rejection, and then closes the stream.
    ''' </summary>
    Private Sub SendNoConfirmation(ByVal TransferID As Integer)
        Dim ThisClient As New FileTransfer
        SyncLock AcceptedClients
            For Each ConnectingClient As FileTransfer In AcceptedClients
                ' Finds the entry whose current list index equals TransferID. If none matches,
                ' ThisClient stays the empty FileTransfer created above.
                If AcceptedClients.IndexOf(ConnectingClient) = TransferID Then
                    ThisClient = ConnectingClient
                End If
            Next
        End SyncLock
        If ThisClient.TcpConnection.Connected And ThisClient.TcpConnection.Client.Connected Then
            Try
                Dim networkStream As NetworkStream = ThisClient.TcpConnection.GetStream()
                Dim MessageSend As Byte() = System.Text.Encoding.ASCII.GetBytes("NO")
                networkStream.Write(MessageSend, 0, MessageSend.Length)
                networkStream.Flush()
                MainForm.WriteLog("Sending Response : NO/Cancelling Transfer/" & Now.ToString("hh:mm:ss tt"), ThisClient.TransferName)
                Dim MessageByte As Byte() = New Byte(256) {}
                ' Waits for the apology that SendFileNow writes after seeing "NO", reading up to
                ' 257 bytes in a single read.
                networkStream.Read(MessageByte, 0, MessageByte.Length)
                ' Decodes the whole buffer, so any bytes past the reply show up as zero characters
                ' in the log text.
                Dim MessageReceived As String = System.Text.Encoding.ASCII.GetString(MessageByte)
                MainForm.WriteLog("Remote Host : " & ThisClient.RemoteEndPoint & " says :/" & MessageReceived & "/" & Now.ToString("hh:mm:ss tt"), ThisClient.TransferName)
                MainForm.WriteLog("File Transfer Cancelled/TCP Connection Closed " & "/" & Now.ToString("hh:mm:ss tt"), ThisClient.TransferName)
                networkStream.Close()
            Catch ex As Exception
                ShowError(ex.Message, "Send-No-Confirmation")
                MainForm.WriteLog("TCP Connection lost " & "/" & ThisClient.RemoteEndPoint & "/" & Now.ToString("hh:mm:ss tt"), ThisClient.TransferName)
                MainForm.UpdateTransferStatus(False, TransferID, "Lost Connection")
                ShowError("TCP Connection lost : " & ThisClient.RemoteEndPoint, "Send-No-Confirmation")
            End Try
        Else
            ' When a refresh is in progress, a dropped connection is passed over silently.
            If Not Me.Refreshing Then
                ShowError("NO", "Send-No-Confirmation")
                MainForm.WriteLog("TCP Connection lost " & "/" & ThisClient.RemoteEndPoint & "/" & Now.ToString("hh:mm:ss tt"), ThisClient.TransferName)
                MainForm.UpdateTransferStatus(False, TransferID, "Lost Connection")
                ShowError("TCP Connection lost : " & ThisClient.RemoteEndPoint, "Send-No-Confirmation")
            End If
        End If
    End Sub

    Private Function FileExists(ByVal FilePath As String, _
                            ByVal FileName As String) As Boolean
        ' Joins the directory and name with a backslash, which assumes Windows-style paths.
        Return My.Computer.FileSystem.FileExists(FilePath & "\" & FileName)
    End Function

    ''' <summary>
    ''' Prefixes the name with a random number from 1 to 50 and the time as hhmmss. The time goes
    ''' through CInt, so a leading zero is dropped. Example: a random part of 16 at 09:30:15 turns
    ''' "a.txt" into "1693015a.txt".
    ''' </summary>
    Private Function GetNewFileName(ByVal FileTarget As String) As String
        Randomize()
        Return CInt(Int((50 * Rnd()) + 1)) & CInt(Now.ToString("hhmmss")) & FileTarget
    End Function

    ''' <summary>
    ''' Sends "OK" to the sender, chooses a free file name in the application directory, then writes
    ''' incoming bytes until the announced size has arrived or the sender closes. The row's label
    ''' and status are updated along the way.
    ''' </summary>
    Private Sub SendConfirmation(ByVal TransferID As Integer)
        Dim ThisClient As New FileTransfer
        SyncLock AcceptedClients
            For Each ConnectingClient As FileTransfer In AcceptedClients
                If AcceptedClients.IndexOf(ConnectingClient) = TransferID Then
                    ThisClient = ConnectingClient
                End If
            Next
        End SyncLock
        If ThisClient.TcpConnection.Connected And ThisClient.TcpConnection.Client.Connected Then
            Dim FLocation As IO.FileStream = Nothing
            Try
                Dim FSize As Long = ThisClient.FileSize
                Dim NetStream As NetworkStream = ThisClient.TcpConnection.GetStream()
                Dim BinaryReader As IO.BinaryReader = New IO.BinaryReader(NetStream)
                Dim MessageSend As Byte() = System.Text.Encoding.ASCII.GetBytes("OK")
                ' The "OK" must go out before any reading starts, because SendFileNow sends no
                ' file bytes until it sees these two characters.
                NetStream.Write(MessageSend, 0, MessageSend.Length)
                NetStream.Flush()
                MainForm.WriteLog("Sending Response: OK/Waiting for File/" & Now.ToString("hh:mm:ss tt"), ThisClient.TransferName)

                'Check file name at application path whether it there is file with same name 
                Dim ResultFileName As String = IO.Path.GetFileName(ThisClient.FileName)
                ' Only the file-name part of the sender's name is used, so the file always lands
                ' in the application directory. A clash keeps prefixing the name until it is free,
                ' and the name grows with each pass.
                If Me.FileExists(m_MyApplicationPath, ResultFileName) Then
                    MainForm.WriteLog("File with same name exists: " & ThisClient.FileName & "/Applying new file name/" & Now.ToString("hh:mm:ss tt"), ThisClient.TransferName)
                    Do While Me.FileExists(m_MyApplicationPath, ResultFileName)
                        ResultFileName = Me.GetNewFileName(ResultFileName)
                    Loop
                    MainForm.WriteLog("File will be saved as: /" & ResultFileName & "/" & Now.ToString("hh:mm:ss tt"), ThisClient.TransferName)
                Else
                    MainForm.WriteLog("File will be saved as: /" & ThisClient.FileName & "/" & Now.ToString("hh:mm:ss tt"), ThisClient.TransferName)
                End If
                MainForm.UpdateFileName(TransferID, ResultFileName)

                ' The chosen name did not exist a moment earlier, so OpenOrCreate normally creates
                ' a new file here.
                FLocation = New IO.FileStream(m_MyApplicationPath & "\" & ResultFileName, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
                Dim GetMessageFileBuffer(BUFFER_SIZE) As Byte
                Dim FPercent As Long
                Dim FBytesReceived As Long = 0
                Dim FNumBytesRead As Integer = 1
                MainForm.UpdateTransferStatus(False, TransferID, "Receiving")
                MainForm.WriteLog("Receiving File /File Name : " & ThisClient.FileName & " , File Size : " & ThisClient.FileSizeText & "/" & Now.ToString("hh:mm:ss tt"), ThisClient.TransferName)
                ' Stops once the announced size has arrived, or when a read returns zero because
                ' the sender closed early. The check after the loop tells these two cases apart.
                While FBytesReceived < FSize
                    FNumBytesRead = BinaryReader.Read(GetMessageFileBuffer, 0, GetMessageFileBuffer.Length)
                    If FNumBytesRead > 0 Then
                        FBytesReceived = FBytesReceived + FNumBytesRead
                        ' The Double result is rounded on assignment to Long. For a 4000-byte
                        ' file, after 1025 bytes it is 25.625, stored as 26.
                        FPercent = ((FBytesReceived / FSize) * 100)
                        If FPercent Mod 1 = 0 Then
                            ' The form's thread is asked only when the shown percentage changes
                            If ThisClient.ProgressLabel.Text <> FPercent & " %" Then MainForm.Invoke(Sub() ThisClient.ProgressLabel.Text = FPercent & " %")
                            ' Tag keeps the running byte count alongside the percentage text, for
                            ' whatever on the form reads it.
                            ThisClient.ProgressLabel.Tag = FBytesReceived
                        End If
                        FLocation.Write(GetMessageFileBuffer, 0, FNumBytesRead)
                        FLocation.Flush()
                        If FNumBytesRead < BUFFER_SIZE Then
                            FNumBytesRead = 0
                        End If
                    Else
                        FNumBytesRead = 0
                        Exit While
                    End If
                End While
                ' Closing the BinaryReader also closes the network stream under it, which ends the
                ' connection.
                BinaryReader.Close()
                FLocation.Flush()
                FLocation.Close()
                ' A zero-byte file skips the loop entirely and still counts as completed, because
                ' 0 >= 0.
                If FBytesReceived >= ThisClient.FileSize Then
                    MainForm.Invoke(Sub() ThisClient.ProgressLabel.Text = "Completed")
                    MainForm.WriteLog("File transfer completed /" & "TCP Connection Closed/" & Now.ToString("hh:mm:ss tt"), ThisClient.TransferName)
                    MainForm.UpdateTransferStatus(False, TransferID, "Completed")
                Else
                    ShowError(ThisClient.FileSize & " -> File Size" & System.Environment.NewLine &
                              FBytesReceived & " -> Received Size",
                              "Send-Confirmation")
                    MainForm.WriteLog("Incomplete file " & "/" & ThisClient.RemoteEndPoint & "/" & Now.ToString("hh:mm:ss tt"), ThisClient.TransferName)
                    MainForm.UpdateTransferStatus(False, TransferID, "Incomplete file")
                    ThisClient.ProgressLabel.Text = "Incomplete file"
                End If
            Catch ex As Exception
                ' A failure during a refresh leaves the row's status unchanged and shows no
                ' message.
                If Not Me.Refreshing Then
                    ShowError(ex.Message, "Send-Confirmation System.IO")
                    MainForm.WriteLog("TCP Connection lost " & "/" & ThisClient.RemoteEndPoint & "/" & Now.ToString("hh:mm:ss tt"), ThisClient.TransferName)
                    MainForm.UpdateTransferStatus(False, TransferID, "Lost Connection")
                    ThisClient.ProgressLabel.Text = "Lost Connection"
                End If
            Finally
                ' Closes the file on every path. Calling Close on a stream that is already closed
                ' has no effect.
                If FLocation IsNot Nothing Then FLocation.Close()
            End Try
        Else
            If Not Me.Refreshing Then
                ShowError("TCP Connection Lost", "Send-Confirmation")
                MainForm.WriteLog("TCP Connection lost " & "/" & ThisClient.RemoteEndPoint & "/" & Now.ToString("hh:mm:ss tt"), ThisClient.TransferName)
                MainForm.UpdateTransferStatus(False, TransferID, "Lost Connection")
                ThisClient.ProgressLabel.Text = "Lost Connection"
            End If
        End If
    End Sub

#End Region

#Region "_Send_"

    ''' <summary>
    ''' The sending side of the exchange: it sends the detail message, then waits for "OK" or "NO".
    ''' On "OK" it streams the file; on "NO" it sends an apology that SendNoConfirmation reads and
    ''' logs.
    ''' </summary>
    Private Sub SendFileNow(ByVal ConnectionToServer As FileTransfer)
        Dim networkStream As NetworkStream = ConnectionToServer.TcpConnection.GetStream()
        Dim BinaryWriter As IO.BinaryWriter = New IO.BinaryWriter(networkStream)
        Dim FSize As Long = ConnectionToServer.FileSize
        Dim FPercent As Long
        ' The field order must match the indexes StartReceivingFile reads: name at 4, size at 5,
        ' path at 6. The string ends in "/END" so the receiver knows when the details are
        ' complete.
        Dim InfoToSend As String = m_UserName & "/" & m_HostName & "/" &
                                   ConnectionToServer.LocalEndPoint.ToString() & "/" & ConnectionToServer.RemoteEndPoint.ToString() & "/" &
                                   ConnectionToServer.FileName & "/" & ConnectionToServer.FileSize & "/" & ConnectionToServer.FilePath & "/" & "END"
        Dim FLocation As IO.FileStream = Nothing
        Try
            Dim messageBytesFileDetails As Byte() = System.Text.Encoding.ASCII.GetBytes(InfoToSend)
            networkStream.Write(messageBytesFileDetails, 0, messageBytesFileDetails.Length)
            networkStream.Flush()
            MainForm.WriteLog("Sending file details to " & ConnectionToServer.RemoteEndPoint &
                              "/Waiting for reply/" & Now.ToString("hh:mm:ss tt"), ConnectionToServer.TransferName)
            ' The buffer has one byte more than the detail text. Only its first two characters
            ' decide what happens next.
            Dim bytesMessageReceived(InfoToSend.Length) As Byte
            networkStream.Read(bytesMessageReceived, 0, bytesMessageReceived.Length)
            Dim MessageReceived As String = System.Text.Encoding.ASCII.GetString(bytesMessageReceived)

            If Mid(MessageReceived, 1, 2) = "OK" Then
                FLocation = New IO.FileStream(ConnectionToServer.FilePath & "\" & ConnectionToServer.FileName,
                                                    IO.FileMode.Open, IO.FileAccess.Read)
                Dim GetMessageFileBuffer(BUFFER_SIZE) As Byte
                Dim FBytesSend As Long
                Dim FBytesRead As Integer = 1
                MainForm.WriteLog("Received reply : OK " & "/Preparing File/" & Now.ToString("hh:mm:ss tt"), ConnectionToServer.TransferName)
                MainForm.UpdateTransferStatus(True, ConnectionToServer.TransferID, "Sending")
                MainForm.WriteLog("Sending File/File Name : " & ConnectionToServer.FileName & " , File size : " & ConnectionToServer.FileSizeText & "/" & Now.ToString("hh:mm:ss tt"), ConnectionToServer.TransferName)
                ' FBytesRead starts at 1 so the loop runs at least once. It ends when reading the
                ' file returns 0 at end of file.
                While FBytesRead > 0
                    FBytesRead = FLocation.Read(GetMessageFileBuffer, 0, GetMessageFileBuffer.Length)
                    FBytesSend = FBytesSend + FBytesRead
                    If FBytesRead > 0 Then
                        BinaryWriter.Write(GetMessageFileBuffer, 0, FBytesRead)
                        BinaryWriter.Flush()
                        ' Uses the same rounding as the receiver. For example, sending 2050 of
                        ' 4100 bytes shows "50 %".
                        FPercent = ((FBytesSend / FSize) * 100)
                        If FPercent Mod 1 = 0 Then
                            ' The form's thread is asked only when the shown percentage changes
                            If ConnectionToServer.ProgressLabel.Text <> FPercent & " %" Then MainForm.Invoke(Sub() ConnectionToServer.ProgressLabel.Text = FPercent & " %")
                            ConnectionToServer.ProgressLabel.Tag = FBytesSend
                        End If
                    End If
                End While
                ' Closing the writer closes the network stream as well, so the receiver's read
                ' returns zero if it is still waiting for bytes.
                BinaryWriter.Close()
                ' Compares the bytes read from disk against the size captured when the transfer
                ' was set up, so a file that changed size since then goes to the other branch.
                If FBytesSend >= FSize Then
                    MainForm.UpdateTransferStatus(True, ConnectionToServer.TransferID, "Completed")
                    MainForm.WriteLog("File transfer completed " & "/TCP Connection closed/" & Now.ToString("hh:mm:ss tt"), ConnectionToServer.TransferName)
                    MainForm.Invoke(Sub() ConnectionToServer.ProgressLabel.Text = "Completed")
                Else
                    MainForm.WriteLog("TCP Connection lost " & "/" & ConnectionToServer.LocalEndPoint & "/" & Now.ToString("hh:mm:ss tt"), ConnectionToServer.TransferName)
                    MainForm.UpdateTransferStatus(True, ConnectionToServer.TransferID, "Incomplete file")
                    ConnectionToServer.ProgressLabel.Text = "Incomplete file"
                End If
                FLocation.Close()
            ElseIf Mid(MessageReceived, 1, 2) = "NO" Then
                MainForm.WriteLog("Remote host : " & ConnectionToServer.RemoteEndPoint & "says NO/Sending Sorry/" & Now.ToString("hh:mm:ss tt"), ConnectionToServer.TransferName)
                MainForm.UpdateTransferStatus(True, ConnectionToServer.TransferID, "Rejected")
                ConnectionToServer.ProgressLabel.Text = "Rejected"
                MainForm.WriteLog("File Transfer Cancelled/TCP Connection Closed" & "/" & Now.ToString("hh:mm:ss tt"), ConnectionToServer.TransferName)
                Dim MessageSend = System.Text.Encoding.ASCII.GetBytes("Sorry for disturbing.")
                networkStream.Write(MessageSend, 0, MessageSend.Length)
                networkStream.Flush()
                networkStream.Close()
            Else
                MainForm.WriteLog("TCP Connection lost " & "/" & ConnectionToServer.LocalEndPoint & "/" & Now.ToString("hh:mm:ss tt"), ConnectionToServer.TransferName)
                MainForm.UpdateTransferStatus(True, ConnectionToServer.TransferID, "Lost Connection")
                ConnectionToServer.ProgressLabel.Text = "Lost Connection"
            End If
        Catch exp As IO.IOException
            If Not Me.Refreshing Then
                ShowError(exp.Message, "Send-File-Now System.IO")
                MainForm.WriteLog("TCP Connection lost " & "/" & ConnectionToServer.LocalEndPoint & "/" & Now.ToString("hh:mm:ss tt"), ConnectionToServer.TransferName)
                MainForm.UpdateTransferStatus(True, ConnectionToServer.TransferID, "Transfer Error")
                ConnectionToServer.ProgressLabel.Text = "Transfer Error"
            End If
        Catch ex As Exception
            If Not Me.Refreshing Then
                ShowError(ex.Message, "Send-File-Now")
                MainForm.WriteLog("Error occured " & "/" & ConnectionToServer.LocalEndPoint & "/" & Now.ToString("hh:mm:ss tt"), ConnectionToServer.TransferName)
                MainForm.UpdateTransferStatus(True, ConnectionToServer.TransferID, "Error")
                ConnectionToServer.ProgressLabel.Text = "Error"
            End If
        Finally
            If FLocation IsNot Nothing Then FLocation.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Connecting can block for some time, so it runs on a separate thread.
    ''' </summary>
    Public Sub ConnectToServer(ByVal TryServer As GLServer)
        Dim TryConnect As New Threading.Thread(AddressOf TCPConnect)
        TryConnect.Start(TryServer)
    End Sub

    ''' <summary>
    ''' Connects to the given server and registers the outgoing transfer with the form. It then
    ''' starts SendFileNow on yet another thread, so this thread finishes as soon as the transfer is
    ''' set up.
    ''' </summary>
    Private Sub TCPConnect(ByVal TryServer As GLServer)
        m_Refreshing = False
        Dim TCPClient As TcpClient = New TcpClient
        Try
            TCPClient.Connect(TryServer.ServerIP, TryServer.ServerPort)
            Dim NewClient As New FileTransfer
            ' As with received files, the name comes from the count before the add: the first send
            ' is "SND1" with TransferID 0.
            NewClient.TransferName = "SND" & (Clients.Count + 1)
            NewClient.TcpConnection = TCPClient
            NewClient.FilePath = TryServer.FilePath
            NewClient.FileName = TryServer.FileName
            NewClient.FileSize = TryServer.FileSize
            MainForm.ShowConnectionStatus(EMPTY_STRING)
            MainForm.WriteLog("Connected to Remote host/" & NewClient.RemoteEndPoint & " - Remote Port/" & Now.ToString("hh:mm:ss tt"), NewClient.TransferName)
            ' Built in the same order as the message SendFileNow will send, but with an empty path
            ' field, so the form's row gets the same fields at the same indexes.
            Dim InfoFile As String = m_UserName & "/" & m_HostName & "/" &
                                     NewClient.LocalEndPoint & "/" & NewClient.RemoteEndPoint & "/" &
                                     TryServer.FileName & "/" & TryServer.FileSize & "/" & "/" & "END"
            NewClient.ProgressLabel = MainForm.FillFileInfo(InfoFile, False)
            Clients.Add(NewClient)
            NewClient.TransferID = Clients.IndexOf(NewClient)
            MainForm.WriteLog("Establishing TCP Connection/" & NewClient.LocalEndPoint & " - Local Port/" & Now.ToString("hh:mm:ss tt"), NewClient.TransferName)

            Dim SendNow As New Threading.Thread(AddressOf SendFileNow)
            SendNow.Start(NewClient)
        Catch ex As Exception
            ' Every failure shows a message box, but the log entry is written only when no refresh
            ' is in progress.
            ShowError(ex.Message, "Connect-To-Server")
            MainForm.ShowConnectionStatus("Could not connect to " & TryServer.ServerIP & " : " & TryServer.ServerPort)
            If Not Me.Refreshing Then
                MainForm.WriteLog("Could not connect to Server/" & TryServer.ServerIP & " : " & TryServer.ServerPort & " - Failure/" & Now.ToString("hh:mm:ss tt"), "Good LAN")
            End If
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Shows a modal message box on the calling thread, which is usually a worker thread. The
    ''' caption carries the host address and listening port, so it is clear which instance reported
    ''' the error.
    ''' </summary>
    Public Sub ShowError(ByVal ErrorMessage As String, _
                         ByVal ErrorCaption As String)
        MessageBox.Show(ErrorMessage, ErrorCaption & " -> GLN - " & m_HostIPAddress & " : " & m_PortToListen, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Acts only while the listener thread reports Running. Stopping the TcpListener makes a
    ''' blocked AcceptTcpClient throw, and any exception here is swallowed.
    ''' </summary>
    Public Sub StopListening()
        Try
            If Not IsNothing(listeningThread) Then
                If listeningThread.ThreadState = Threading.ThreadState.Running Then
                    listeningThread.Interrupt()
                    tcpServer.Stop()
                    listeningThread.Abort()
                    KeepListening = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Must be called before any logging or transfer, since it supplies MainForm. Any earlier
    ''' listener is stopped first, so only one listener thread is started at a time.
    ''' </summary>
    Public Sub ListenToClients(ByVal myForm As FrmMaster)
        StopListening()
        MainForm = myForm
        listeningThread = New Threading.Thread(AddressOf StartListening)
        ' Naming the thread makes it easy to pick out in a debugger's thread list.
        listeningThread.Name = "GoodLAN TCP Listener"
        listeningThread.Start()
    End Sub

End Class
