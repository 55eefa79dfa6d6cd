Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shows FrmMaster windows as the program does and waits on them, pumping their messages
''' </summary>
Module Harness

    ' Shows a new main form and waits until its host details are in and it listens
    Function ShowMaster() As FrmMaster
        Dim Form As New FrmMaster
        Form.Show()
        WaitFor(Function() Form.ButRefresh.Enabled AndAlso Text.RegularExpressions.Regex.IsMatch(Form.Text, " : \d+ \) $"))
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
            Form.Dispose()
        Next
    End Sub

End Module
