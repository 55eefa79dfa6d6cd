<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shows FrmMaster windows as the program does and waits on them, pumping their messages
''' </summary>
Module Harness

    ' This machine's IPv4 address, the one GoodLanNetwork takes: the last in the host's entry
    Friend ReadOnly HostIP As String = Dns.GetHostEntry(Dns.GetHostName).AddressList.Last(Function(Address) Address.AddressFamily = AddressFamily.InterNetwork).ToString

    ' Shows a new main form (or takes a shown one) and waits until its host details are in and it
    ' listens
    Function ShowMaster(Optional Form As FrmMaster = Nothing) As FrmMaster
        If Form Is Nothing Then
            Form = New FrmMaster
            Form.Show()
        End If
        Try
            WaitFor(Function() Form.ButRefresh.Enabled AndAlso Text.RegularExpressions.Regex.IsMatch(Form.Text, " : \d+ \) $"))
        Catch
            CloseAll(Form)
            Throw
        End Try
        Return Form
    End Function

    Function Port(Form As FrmMaster) As Integer
        Return CInt(Network(Form).PortToListen)
    End Function

    Function Network(Form As FrmMaster) As GoodLanNetwork
        Return GetType(FrmMaster).GetField("myNetwork", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form)
    End Function

    ' Clicks a control the way a user does, through its Click handlers
    Sub Click(Target As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {EventArgs.Empty})
    End Sub

    Sub WaitFor(Condition As Func(Of Boolean))
        Dim Deadline As Date = Now.AddSeconds(20)
        Do Until Condition()
            If Now > Deadline Then Throw New TimeoutException("Condition not met in time")
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ' Closes the forms in order, as their users would
    Sub CloseAll(ParamArray Forms() As FrmMaster)
        For Each Form As FrmMaster In Forms
            Form.Close()
        Next
    End Sub

    ' Whether nothing listens on the port any more (Mono lets a listening socket go only once the
    ' Accept blocked on it has returned)
    Function Refuses(Port As Integer) As Boolean
        Try
            Using Client As New TcpClient
                Client.Connect(HostIP, Port)
            End Using
            Return False
        Catch ex As SocketException
            Return True
        End Try
    End Function

End Module
