''' <summary>
''' The transfer tables (MyLS) of a shown FrmMaster
''' </summary>
Public Class MyLSTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own shown form, which
    ''' Dispose closes.
    ''' </summary>
    Private ReadOnly Form As FrmMaster = ShowMaster()

    <Fact>
    Sub RowsAreAddedNumberedSelectedAndCleared()
        Dim Table As MyLS = Form.MyLSSending
        ' The details carry no END marker; the returned label must be the status cell of the new
        ' row, checked below.
        Dim Status As Label = Form.FillFileInfo("user/host/1.2.3.4:5/6.7.8.9:10/a.bin/300000", False)
        Dim Row As MyLS.MyRows = Table.Rows(0)
        Assert.Same(Row.Column7Value, Status)
        ' 300000 / 1024 = 292.96875, shown as "292.97 KB", while the Tag keeps the exact byte
        ' count as text.
        Assert.Equal("292.97 KB", Row.Column6Value.Text)
        Assert.Equal("300000", Row.Column6Value.Tag)
        ' The "ip:port" part is shown with spaces around the colon.
        Assert.Equal("1.2.3.4 : 5", Row.Column3Value.Text)
        ' The size argument is "display text:byte count"; AddNewRow returns the zero-based index
        ' while the first column numbers rows from 1 with a dot.
        Assert.Equal(1, Table.AddNewRow("u@h", "s", "d", "b.bin", "1.00 MB:1048576", "Waiting"))
        Assert.Equal("2.", Table.Rows(1).Column1Value.Text)

        ' A cell click highlights its row; a click on the empty area clears it
        Click(Table.Rows(1).Column4Value)
        Assert.Equal(1, Table.SelectedRow)
        ' Selection colours the whole row, here checked on its last cell.
        Assert.Equal(Color.Aqua, Table.Rows(1).Column7Value.BackColor)
        ' A click on another row moves the highlight, and the old row returns to White.
        Click(Row.Column2Value)
        Assert.Equal(Color.White, Table.Rows(1).Column7Value.BackColor)
        Assert.Equal(Color.Aqua, Row.Column1Value.BackColor)
        ' A click on the table outside any cell clears the selection to -1.
        Click(Table)
        Assert.Equal(-1, Table.SelectedRow)
        Assert.Equal(Color.White, Row.Column1Value.BackColor)

        ' After clearing, both the indices and the numbering restart from the first row.
        Table.ClearAllRows()
        Assert.Empty(Table.Rows)
        Assert.Equal(0, Table.AddNewRow("u@h", "s", "d", "c.bin", "2.00 KB:2048", "Waiting"))
        Assert.Equal("1.", Table.Rows(0).Column1Value.Text)

        ' A cell's new text raises TextChanged
        Dim Changed As Boolean
        AddHandler Table.Rows(0).Column2Value.TextChanged, Sub() Changed = True
        Table.Rows(0).Column2Value.Text = "v@w"
        Assert.True(Changed)

        ' A row added from another thread to the table in view is made on the table's thread
        Form.TabDetails.SelectedTab = Form.TabFiles
        Dim Writers As New List(Of Threading.Thread)
        ' Each label added to Column7 gets a TextChanged handler, recording the thread that writes
        ' a status.
        AddHandler Table.Controls("Column7").ControlAdded, Sub(Column, Added) AddHandler Added.Control.TextChanged, Sub() Writers.Add(Threading.Thread.CurrentThread)
        ' A plain worker thread calls AddNewRow; the asserts below need the row built on the
        ' table's thread.
        Call New Threading.Thread(Sub() Table.AddNewRow("u@h", "s", "d", "e.bin", "3.00 KB:3072", "Waiting")).Start()
        WaitFor(Function() Table.Rows.Count = 2)
        Assert.NotEmpty(Writers)
        Assert.All(Writers, Sub(Writer) Assert.Same(Threading.Thread.CurrentThread, Writer))
    End Sub

    <Fact>
    Sub DividerDropResizesItsColumnAndMovesTheOthers()
        Dim Table As MyLS = Form.MyLSReceiving
        Dim Part As Func(Of String, Control) = Function(Name) Table.Controls(Name)
        Dim Width As Integer = Part("Column2").Width
        ' Range(2, 6) gives dividers 2 to 7, whose left edges are saved before the drop.
        Dim Places As Integer() = Enumerable.Range(2, 6).Select(Function(Index) Part("Divider" & Index).Left).ToArray

        ' A drop 20 pixels right of Divider2's left edge must shift it and every later divider by
        ' 20 and widen Column2.
        Drop(Part("Divider2"), 20)
        Assert.True(Part("Column2").Width > Width)
        For Index As Integer = 2 To 7
            Assert.Equal(Places(Index - 2) + 20, Part("Divider" & Index).Left)
        Next
        For Index As Integer = 3 To 7
            ' Each column from 3 on must start where the divider before it now sits.
            Assert.Equal(Part("Divider" & (Index - 1)).Left, Part("Column" & Index).Left)
        Next

        ' A drop that would leave the column narrower than 30 is ignored
        Width = Part("Column2").Width
        Dim Place As Integer = Part("Divider2").Left
        ' The drop lands at Column1.Width + 29; with Column1 80 wide and Divider2 at 200, X is
        ' -91, and a Column2 that narrow must leave everything unmoved.
        Drop(Part("Divider2"), Part("Column1").Width - Place + 29)
        Assert.Equal(Width, Part("Column2").Width)
        Assert.Equal(Place, Part("Divider2").Left)
    End Sub

    ' Releases the mouse over a divider, X pixels right of its left edge
    Private Sub Drop(Divider As Control, X As Integer)
        ' OnMouseUp is protected, so reflection raises it as a real release would, with X relative
        ' to the divider.
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Divider, {New MouseEventArgs(MouseButtons.Left, 1, X, 5, 0)})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll(Form)
    End Sub

End Class
