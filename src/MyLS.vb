''' <summary>
''' A seven-column list built from Label controls. AddNewRow adds one label per column into the
''' containers Column1 to Column7 and records the seven labels as a MyRows entry in Rows. Each
''' cell's Name holds its 1-based row number, which the click handlers parse back into a zero-based
''' index to highlight the row or raise RowDoubleClicked. SelectedRow and PreviousSelectedRow track
''' the highlighted row, with -1 meaning none, and both the control's own Click and ClearAllRows
''' reset them. Dropping a divider after a drag resizes the column to its left and shifts every
''' later divider and column by the same amount.
''' </summary>
Public Class MyLS

    'Paran
    Private Const MINIMUM_COLUMN_WIDTH = 30

    'Variables
    Private Const RowHeight As Integer = 20
    ''' <summary>
    ''' Vertical step between rows: row n (1-based) sits at y = 20 * n, so the first row starts 20
    ''' pixels down, and with RowHeight also 20 each row ends exactly where the next begins.
    ''' </summary>
    Private Const RowYPosition As Integer = 20

    ''' <summary>
    ''' Background for every cell of the highlighted row; Row_Normal_Color restores it and matches
    ''' the white that AddNewRow gives new cells.
    ''' </summary>
    Private ReadOnly Row_Focus_Color As Color = Color.Aqua
    Private ReadOnly Row_Normal_Color As Color = Color.White

    ''' <summary>
    ''' Zero-based index into Rows of the clicked row, or -1 when none; UnHighLightRow also resets
    ''' it to -1.
    ''' </summary>
    Public SelectedRow As Integer
    ''' <summary>
    ''' Row painted at the last HighLightRow call, kept so the next highlight can clear it first; -1
    ''' when none.
    ''' </summary>
    Private PreviousSelectedRow As Integer

    ''' <summary>
    ''' Number of rows added since the last ClearAllRows; it is the 1-based number used in cell
    ''' names and Column1 text, and RowCount - 1 is the newest row's index in Rows.
    ''' </summary>
    Private RowCount As Integer

    ''' <summary>
    ''' Holds the seven cell labels of one row so highlighting and clearing can reach them by row
    ''' index; cells 1 to 6 are MyLabel, cell 7 a plain Label.
    ''' </summary>
    Public Class MyRows
        Public Column1Value As MyLabel
        Public Column2Value As MyLabel
        Public Column3Value As MyLabel
        Public Column4Value As MyLabel
        Public Column5Value As MyLabel
        Public Column6Value As MyLabel
        Public Column7Value As Label
    End Class
    ''' <summary>
    ''' One entry per added row in display order; its indices are the zero-based row numbers used by
    ''' SelectedRow, RowDoubleClicked and the value AddNewRow returns.
    ''' </summary>
    Public Rows As New List(Of MyRows)

    'Events
    Public Event RowDoubleClicked(ByVal RowIndex As Integer)

    'Functions
    Private Sub MyLS_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Load processes
        SelectedRow = -1
        ' -1 on both means no row is highlighted, which HighLightRow and UnHighLightRow test
        ' before indexing Rows.
        PreviousSelectedRow = -1
        ' AddNewRow hands itself to the table's thread; other callers may still change cells from
        ' a non-UI thread.
        CheckForIllegalCrossThreadCalls = False
    End Sub
    ''' <summary>
    ''' A click on the control's own background clears the highlight. UnHighLightRow(SelectedRow)
    ''' already sets SelectedRow to -1, and since HighLightRow leaves both fields equal, the second
    ''' call usually repaints the same row again.
    ''' </summary>
    Private Sub MyLS_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        UnHighLightRow(SelectedRow)
        UnHighLightRow(PreviousSelectedRow)
        SelectedRow = -1
        PreviousSelectedRow = -1
    End Sub
    ''' <summary>
    ''' Click handler attached to all seven cells of every row; it works out the row from the
    ''' sender's Name and highlights it.
    ''' </summary>
    Private Sub CellClicked(ByVal Sender As System.Object, ByVal e As System.EventArgs)
        Dim ObjectName As String() = CType(Sender, Label).Name.Split("_")
        ' Cell names have the form Txt_<row>_<column> with a 1-based row, so for Txt_3_2 the split
        ' gives Txt, 3 and 2, and the row index is 3 - 1 = 2.
        SelectedRow = CInt(ObjectName(1)) - 1
        HighLightRow(SelectedRow)
    End Sub
    ''' <summary>
    ''' Double-click handler of every cell; it records the row and raises RowDoubleClicked with the
    ''' zero-based index, but changes no colours itself.
    ''' </summary>
    Private Sub CellDoubleClicked(ByVal Sender As System.Object, ByVal e As System.EventArgs)
        Dim ObjectName As String() = CType(Sender, Label).Name.Split("_")
        SelectedRow = CInt(ObjectName(1)) - 1
        RaiseEvent RowDoubleClicked(SelectedRow)
    End Sub
    ''' <summary>
    ''' Paints all seven cells of the row back to the normal colour; a negative index, such as the
    ''' -1 of no selection, does nothing. It also sets SelectedRow to -1 whichever row it repaints,
    ''' and leaves PreviousSelectedRow alone.
    ''' </summary>
    Private Sub UnHighLightRow(ByVal RowIndex As Integer)
        If RowIndex >= 0 Then
            Rows.Item(RowIndex).Column1Value.BackColor = Row_Normal_Color
            Rows.Item(RowIndex).Column2Value.BackColor = Row_Normal_Color
            Rows.Item(RowIndex).Column3Value.BackColor = Row_Normal_Color
            Rows.Item(RowIndex).Column4Value.BackColor = Row_Normal_Color
            Rows.Item(RowIndex).Column5Value.BackColor = Row_Normal_Color
            Rows.Item(RowIndex).Column6Value.BackColor = Row_Normal_Color
            Rows.Item(RowIndex).Column7Value.BackColor = Row_Normal_Color
            SelectedRow = -1
        End If
    End Sub
    ''' <summary>
    ''' Clears the previously highlighted row before painting the new one, so at most one row shows
    ''' the focus colour. The inner UnHighLightRow call sets SelectedRow to -1, which is why
    ''' SelectedRow is set again after painting; afterwards both fields hold RowIndex.
    ''' </summary>
    Private Sub HighLightRow(ByVal RowIndex As Integer)
        If RowIndex >= 0 Then
            If PreviousSelectedRow >= 0 Then UnHighLightRow(PreviousSelectedRow)
            Rows.Item(RowIndex).Column1Value.BackColor = Row_Focus_Color
            Rows.Item(RowIndex).Column2Value.BackColor = Row_Focus_Color
            Rows.Item(RowIndex).Column3Value.BackColor = Row_Focus_Color
            Rows.Item(RowIndex).Column4Value.BackColor = Row_Focus_Color
            Rows.Item(RowIndex).Column5Value.BackColor = Row_Focus_Color
            Rows.Item(RowIndex).Column6Value.BackColor = Row_Focus_Color
            Rows.Item(RowIndex).Column7Value.BackColor = Row_Focus_Color
            SelectedRow = RowIndex
            PreviousSelectedRow = SelectedRow
        End If
    End Sub
    ''' <summary>
    ''' Appends one row and returns its zero-based index in Rows; FileSize must contain a ':'
    ''' separator, as described at column 6. Called from another thread, the whole call reruns on
    ''' the control's thread through Invoke and the result is passed back.
    ''' </summary>
    Public Function AddNewRow(ByVal UserAndHost As String, ByVal SourceIP As String, ByVal DestinationIP As String, ByVal FileName As String, ByVal FileSize As String, ByVal TransferStatus As String) As Integer
        ' The row is made on the table's thread
        If Me.InvokeRequired Then
            ' Invoke returns Object, which VB converts back to the Integer index; inside the rerun
            ' InvokeRequired is False, so it does not recurse again.
            Return Me.Invoke(Function() AddNewRow(UserAndHost, SourceIP, DestinationIP, FileName, FileSize, TransferStatus))
        End If
        Dim NewColumnHeight As Integer

        ' Example: on the third call RowCount becomes 3, the cells go at y = 60, and each column
        ' grows to 20 * 4 = 80, exactly the bottom of the new row.
        RowCount += 1
        NewColumnHeight = RowYPosition * (RowCount + 1)

        Dim NewRow As New MyRows

        ' All seven columns grow first so the new label, placed below the previous bottom edge,
        ' falls inside each column's area instead of being clipped.
        Me.Column1.Height = NewColumnHeight
        Me.Column2.Height = NewColumnHeight
        Me.Column3.Height = NewColumnHeight
        Me.Column4.Height = NewColumnHeight
        Me.Column5.Height = NewColumnHeight
        Me.Column6.Height = NewColumnHeight
        Me.Column7.Height = NewColumnHeight

        Dim nColumn1Value As New MyLabel
        ' Each cell is added to its column, going through Invoke when the column reports it needs
        ' it; the same pattern repeats for all seven columns.
        If Me.Column1.InvokeRequired Then
            Me.Invoke(Sub() Me.Column1.Controls.Add(nColumn1Value))
        Else
            Me.Column1.Controls.Add(nColumn1Value)
        End If
        With nColumn1Value
            .AutoSize = False
            .AutoEllipsis = True
            .Padding = New Padding(3)
            ' Width starts at the column's current width; anchoring to both left and right makes
            ' the label stretch when a divider later resizes the column.
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            .BackColor = Color.White
            .Location = New Point(0, RowYPosition * RowCount)
            ' CellClicked and CellDoubleClicked parse this name to find the row, so every cell
            ' must keep the Txt_<row>_<column> form.
            .Name = "Txt_" & RowCount & "_1"
            .Size = New Size(Me.Column1.Width, RowHeight)
            ' Column 1 shows the 1-based row number with a dot, for example 3., and keeps
            ' TransferStatus in Tag while column 7 shows it as text.
            .Text = RowCount & "."
            .Tag = TransferStatus
            .TextAlign = ContentAlignment.TopLeft
        End With
        ' Both handlers are wired on every cell, so a click anywhere in the row selects it.
        AddHandler nColumn1Value.Click, AddressOf CellClicked
        AddHandler nColumn1Value.DoubleClick, AddressOf CellDoubleClicked
        NewRow.Column1Value = nColumn1Value

        Dim nColumn2Value As New MyLabel
        If Me.Column2.InvokeRequired Then
            Me.Invoke(Sub() Me.Column2.Controls.Add(nColumn2Value))
        Else
            Me.Column2.Controls.Add(nColumn2Value)
        End If
        With nColumn2Value
            .AutoSize = False
            .AutoEllipsis = True
            .Padding = New Padding(3)
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            .BackColor = Color.White
            .Location = New Point(0, RowYPosition * RowCount)
            .Name = "Txt_" & RowCount & "_2"
            .Size = New Size(Me.Column2.Width, RowHeight)
            .Text = UserAndHost
            .TextAlign = ContentAlignment.TopLeft
        End With
        AddHandler nColumn2Value.Click, AddressOf CellClicked
        AddHandler nColumn2Value.DoubleClick, AddressOf CellDoubleClicked
        NewRow.Column2Value = nColumn2Value

        Dim nColumn3Value As New MyLabel
        If Me.Column3.InvokeRequired Then
            Me.Invoke(Sub() Me.Column3.Controls.Add(nColumn3Value))
        Else
            Me.Column3.Controls.Add(nColumn3Value)
        End If
        With nColumn3Value
            .AutoSize = False
            .AutoEllipsis = True
            .Padding = New Padding(3)
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            .BackColor = Color.White
            .Location = New Point(0, RowYPosition * RowCount)
            .Name = "Txt_" & RowCount & "_3"
            .Size = New Size(Me.Column3.Width, RowHeight)
            .Text = SourceIP
            .TextAlign = ContentAlignment.TopLeft
        End With
        AddHandler nColumn3Value.Click, AddressOf CellClicked
        AddHandler nColumn3Value.DoubleClick, AddressOf CellDoubleClicked
        NewRow.Column3Value = nColumn3Value

        Dim nColumn4Value As New MyLabel
        If Me.Column4.InvokeRequired Then
            Me.Invoke(Sub() Me.Column4.Controls.Add(nColumn4Value))
        Else
            Me.Column4.Controls.Add(nColumn4Value)
        End If
        With nColumn4Value
            .AutoSize = False
            .AutoEllipsis = True
            .Padding = New Padding(3)
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            .BackColor = Color.White
            .Location = New Point(0, RowYPosition * RowCount)
            .Name = "Txt_" & RowCount & "_4"
            .Size = New Size(Me.Column4.Width, RowHeight)
            .Text = DestinationIP
            .TextAlign = ContentAlignment.TopLeft
        End With
        AddHandler nColumn4Value.Click, AddressOf CellClicked
        AddHandler nColumn4Value.DoubleClick, AddressOf CellDoubleClicked
        NewRow.Column4Value = nColumn4Value

        Dim nColumn5Value As New MyLabel
        If Me.Column5.InvokeRequired Then
            Me.Invoke(Sub() Me.Column5.Controls.Add(nColumn5Value))
        Else
            Me.Column5.Controls.Add(nColumn5Value)
        End If
        With nColumn5Value
            .AutoSize = False
            .AutoEllipsis = True
            .Padding = New Padding(3)
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            .BackColor = Color.White
            .Location = New Point(0, RowYPosition * RowCount)
            .Name = "Txt_" & RowCount & "_5"
            .Size = New Size(Me.Column5.Width, RowHeight)
            .Text = FileName
            ' Tag keeps the full file name; the shown text may be cut with an ellipsis when the
            ' column is narrow.
            .Tag = FileName
            .TextAlign = ContentAlignment.TopLeft
        End With
        AddHandler nColumn5Value.Click, AddressOf CellClicked
        AddHandler nColumn5Value.DoubleClick, AddressOf CellDoubleClicked
        NewRow.Column5Value = nColumn5Value

        Dim nColumn6Value As New MyLabel
        If Me.Column6.InvokeRequired Then
            Me.Invoke(Sub() Me.Column6.Controls.Add(nColumn6Value))
        Else
            Me.Column6.Controls.Add(nColumn6Value)
        End If
        With nColumn6Value
            ' FileSize must contain the ":" separator. The part before it is shown and the
            ' part after it goes into Tag. Without the separator, VariableSize(1) throws
            ' IndexOutOfRangeException.
            Dim VariableSize() As String = FileSize.Split(":"c)
            .AutoSize = False
            .AutoEllipsis = True
            .Padding = New Padding(3)
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            .BackColor = Color.White
            .Location = New Point(0, RowYPosition * RowCount)
            .Name = "Txt_" & RowCount & "_6"
            .Size = New Size(Me.Column6.Width, RowHeight)
            ' Example: a FileSize of A:B shows A and stores B in Tag; with more than one
            ' separator, the parts after the second are dropped.
            .Text = VariableSize(0)
            .Tag = VariableSize(1)
            .TextAlign = ContentAlignment.TopLeft
        End With
        AddHandler nColumn6Value.Click, AddressOf CellClicked
        AddHandler nColumn6Value.DoubleClick, AddressOf CellDoubleClicked
        NewRow.Column6Value = nColumn6Value

        ' The last cell is a plain Label, unlike the other six, and shows TransferStatus as text.
        Dim nColumn7Value As New Label
        If Me.Column7.InvokeRequired Then
            Me.Invoke(Sub() Me.Column7.Controls.Add(nColumn7Value))
        Else
            Me.Column7.Controls.Add(nColumn7Value)
        End If
        With nColumn7Value
            .AutoSize = False
            .AutoEllipsis = True
            .Padding = New Padding(3)
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            .BackColor = Color.White
            .Location = New Point(0, RowYPosition * RowCount)
            .Name = "Txt_" & RowCount & "_7"
            .Size = New Size(Me.Column7.Width, RowHeight)
            .Text = TransferStatus
            .TextAlign = ContentAlignment.TopLeft
        End With
        AddHandler nColumn7Value.Click, AddressOf CellClicked
        AddHandler nColumn7Value.DoubleClick, AddressOf CellDoubleClicked
        NewRow.Column7Value = nColumn7Value

        ' The row enters Rows only after all seven cells exist, so its index is RowCount - 1 as
        ' long as Rows and RowCount change only here and in ClearAllRows.
        Rows.Add(NewRow)
        Return RowCount - 1
    End Function
    ''' <summary>
    ''' Removes every row: each cell label is disposed, which also takes it off its column, then
    ''' Rows is emptied and the columns shrink back to the top strip of RowHeight.
    ''' </summary>
    Public Sub ClearAllRows()
        ' RowCount restarts at zero so the next AddNewRow again names its cells Txt_1_* and places
        ' them at y = 20.
        RowCount = 0
        For Each Row As MyRows In Rows
            Row.Column1Value.Dispose()
            Row.Column2Value.Dispose()
            Row.Column3Value.Dispose()
            Row.Column4Value.Dispose()
            Row.Column5Value.Dispose()
            Row.Column6Value.Dispose()
            Row.Column7Value.Dispose()
        Next
        Rows.Clear()
        Me.Column1.Height = RowHeight
        Me.Column2.Height = RowHeight
        Me.Column3.Height = RowHeight
        Me.Column4.Height = RowHeight
        Me.Column5.Height = RowHeight
        Me.Column6.Height = RowHeight
        Me.Column7.Height = RowHeight
        ' Selection must be reset here, since the old indices now point past the end of the empty
        ' Rows and HighLightRow or UnHighLightRow would fail on them.
        SelectedRow = -1
        PreviousSelectedRow = -1

    End Sub

    ''' <summary>
    ''' The split cursor shows only while the pointer is over the divider; the same pair of handlers
    ''' exists for each of the seven dividers.
    ''' </summary>
    Private Sub Divider1_MouseLeave(sender As Object, e As EventArgs) Handles Divider1.MouseLeave
        Divider1.Cursor = Cursors.Default
    End Sub
    Private Sub Divider1_MouseEnter(sender As Object, e As EventArgs) Handles Divider1.MouseEnter
        Divider1.Cursor = Cursors.VSplit
    End Sub
    ''' <summary>
    ''' Dividers move on release, not while dragging: e.X is the pointer offset from the divider's
    ''' left edge, so adding it to Location.X gives the drop point in client coordinates.
    ''' HorizontalScroll.Value is added because child locations shift left by the scrolled amount.
    ''' </summary>
    Private Sub Divider1_MouseUp(sender As Object, e As MouseEventArgs) Handles Divider1.MouseUp
        Dim Xpos As Integer = e.X
        Dim NewSplitPosition As Integer = Divider1.Location.X + Xpos
        ' Example: with the divider at x = 120, a drop at e.X = -100 and no scroll gives a width
        ' of 20, under 30, so the drop is ignored.
        Dim NewColumnWidth As Integer = NewSplitPosition + Me.HorizontalScroll.Value
        ' A drop that would make the column narrower than MINIMUM_COLUMN_WIDTH is ignored and
        ' nothing moves.
        If NewColumnWidth >= MINIMUM_COLUMN_WIDTH Then
            Divider1.Location = New Point(NewSplitPosition, Divider1.Location.Y)
            Column1.Width = NewColumnWidth
            ' Every later divider moves by the same Xpos, and each following column is placed at
            ' the divider just left of it; each divider is moved before the column that reads its
            ' new position.
            Divider2.Location = New Point(Divider2.Location.X + Xpos, Divider2.Location.Y)
            Column2.Location = New Point(Divider1.Location.X, Column2.Location.Y)
            Divider3.Location = New Point(Divider3.Location.X + Xpos, Divider3.Location.Y)
            Column3.Location = New Point(Divider2.Location.X, Column3.Location.Y)
            Divider4.Location = New Point(Divider4.Location.X + Xpos, Divider4.Location.Y)
            Column4.Location = New Point(Divider3.Location.X, Column4.Location.Y)
            Divider5.Location = New Point(Divider5.Location.X + Xpos, Divider5.Location.Y)
            Column5.Location = New Point(Divider4.Location.X, Column5.Location.Y)
            Divider6.Location = New Point(Divider6.Location.X + Xpos, Divider6.Location.Y)
            Column6.Location = New Point(Divider5.Location.X, Column6.Location.Y)
            Divider7.Location = New Point(Divider7.Location.X + Xpos, Divider7.Location.Y)
            Column7.Location = New Point(Divider6.Location.X, Column7.Location.Y)
        End If
    End Sub

    Private Sub Divider2_MouseLeave(sender As Object, e As EventArgs) Handles Divider2.MouseLeave
        Divider2.Cursor = Cursors.Default
    End Sub
    Private Sub Divider2_MouseEnter(sender As Object, e As EventArgs) Handles Divider2.MouseEnter
        Divider2.Cursor = Cursors.VSplit
    End Sub
    Private Sub Divider2_MouseUp(sender As Object, e As MouseEventArgs) Handles Divider2.MouseUp
        Dim Xpos As Integer = e.X
        Dim NewSplitPosition As Integer = Divider2.Location.X + Xpos
        ' Column 2 starts where Column 1 ends, so its width is the drop point minus Column1.Width.
        ' Example: divider at 150, Column1.Width 100, e.X 20 and no scroll give split 170 and
        ' width 70, and Divider3 to Divider7 each move 20 pixels right.
        Dim NewColumnWidth As Integer = (NewSplitPosition - Column1.Width) + Me.HorizontalScroll.Value
        If NewColumnWidth >= MINIMUM_COLUMN_WIDTH Then
            Divider2.Location = New Point(NewSplitPosition, Divider2.Location.Y)
            Column2.Width = NewColumnWidth
            Divider3.Location = New Point(Divider3.Location.X + Xpos, Divider3.Location.Y)
            Column3.Location = New Point(Divider2.Location.X, Column3.Location.Y)
            Divider4.Location = New Point(Divider4.Location.X + Xpos, Divider4.Location.Y)
            Column4.Location = New Point(Divider3.Location.X, Column4.Location.Y)
            Divider5.Location = New Point(Divider5.Location.X + Xpos, Divider5.Location.Y)
            Column5.Location = New Point(Divider4.Location.X, Column5.Location.Y)
            Divider6.Location = New Point(Divider6.Location.X + Xpos, Divider6.Location.Y)
            Column6.Location = New Point(Divider5.Location.X, Column6.Location.Y)
            Divider7.Location = New Point(Divider7.Location.X + Xpos, Divider7.Location.Y)
            Column7.Location = New Point(Divider6.Location.X, Column7.Location.Y)
        End If
    End Sub

    Private Sub Divider3_MouseLeave(sender As Object, e As EventArgs) Handles Divider3.MouseLeave
        Divider3.Cursor = Cursors.Default
    End Sub
    Private Sub Divider3_MouseEnter(sender As Object, e As EventArgs) Handles Divider3.MouseEnter
        Divider3.Cursor = Cursors.VSplit
    End Sub
    Private Sub Divider3_MouseUp(sender As Object, e As MouseEventArgs) Handles Divider3.MouseUp
        Dim Xpos As Integer = e.X
        Dim NewSplitPosition As Integer = Divider3.Location.X + Xpos
        ' Same scheme as Divider2, subtracting the widths of both columns to the left.
        Dim NewColumnWidth As Integer = (NewSplitPosition - Column1.Width - Column2.Width) + Me.HorizontalScroll.Value
        If NewColumnWidth >= MINIMUM_COLUMN_WIDTH Then
            Divider3.Location = New Point(NewSplitPosition, Divider3.Location.Y)
            Column3.Width = NewColumnWidth
            Divider4.Location = New Point(Divider4.Location.X + Xpos, Divider4.Location.Y)
            Column4.Location = New Point(Divider3.Location.X, Column4.Location.Y)
            Divider5.Location = New Point(Divider5.Location.X + Xpos, Divider5.Location.Y)
            Column5.Location = New Point(Divider4.Location.X, Column5.Location.Y)
            Divider6.Location = New Point(Divider6.Location.X + Xpos, Divider6.Location.Y)
            Column6.Location = New Point(Divider5.Location.X, Column6.Location.Y)
            Divider7.Location = New Point(Divider7.Location.X + Xpos, Divider7.Location.Y)
            Column7.Location = New Point(Divider6.Location.X, Column7.Location.Y)
        End If
    End Sub

    Private Sub Divider4_MouseLeave(sender As Object, e As EventArgs) Handles Divider4.MouseLeave
        Divider4.Cursor = Cursors.Default
    End Sub
    Private Sub Divider4_MouseEnter(sender As Object, e As EventArgs) Handles Divider4.MouseEnter
        Divider4.Cursor = Cursors.VSplit
    End Sub
    Private Sub Divider4_MouseUp(sender As Object, e As MouseEventArgs) Handles Divider4.MouseUp
        Dim Xpos As Integer = e.X
        Dim NewSplitPosition As Integer = Divider4.Location.X + Xpos
        Dim NewColumnWidth As Integer = (NewSplitPosition - Column1.Width - Column2.Width - Column3.Width) + Me.HorizontalScroll.Value
        If NewColumnWidth >= MINIMUM_COLUMN_WIDTH Then
            Divider4.Location = New Point(NewSplitPosition, Divider4.Location.Y)
            Column4.Width = NewColumnWidth
            Divider5.Location = New Point(Divider5.Location.X + Xpos, Divider5.Location.Y)
            Column5.Location = New Point(Divider4.Location.X, Column5.Location.Y)
            Divider6.Location = New Point(Divider6.Location.X + Xpos, Divider6.Location.Y)
            Column6.Location = New Point(Divider5.Location.X, Column6.Location.Y)
            Divider7.Location = New Point(Divider7.Location.X + Xpos, Divider7.Location.Y)
            Column7.Location = New Point(Divider6.Location.X, Column7.Location.Y)
        End If
    End Sub

    Private Sub Divider5_MouseLeave(sender As Object, e As EventArgs) Handles Divider5.MouseLeave
        Divider5.Cursor = Cursors.Default
    End Sub
    Private Sub Divider5_MouseEnter(sender As Object, e As EventArgs) Handles Divider5.MouseEnter
        Divider5.Cursor = Cursors.VSplit
    End Sub
    Private Sub Divider5_MouseUp(sender As Object, e As MouseEventArgs) Handles Divider5.MouseUp
        Dim Xpos As Integer = e.X
        Dim NewSplitPosition As Integer = Divider5.Location.X + Xpos
        Dim NewColumnWidth As Integer = (NewSplitPosition - Column1.Width - Column2.Width - Column3.Width - Column4.Width) + Me.HorizontalScroll.Value
        If NewColumnWidth >= MINIMUM_COLUMN_WIDTH Then
            Divider5.Location = New Point(NewSplitPosition, Divider5.Location.Y)
            Column5.Width = NewColumnWidth
            Divider6.Location = New Point(Divider6.Location.X + Xpos, Divider6.Location.Y)
            Column6.Location = New Point(Divider5.Location.X, Column6.Location.Y)
            Divider7.Location = New Point(Divider7.Location.X + Xpos, Divider7.Location.Y)
            Column7.Location = New Point(Divider6.Location.X, Column7.Location.Y)
        End If
    End Sub

    Private Sub Divider6_MouseLeave(sender As Object, e As EventArgs) Handles Divider6.MouseLeave
        Divider6.Cursor = Cursors.Default
    End Sub
    Private Sub Divider6_MouseEnter(sender As Object, e As EventArgs) Handles Divider6.MouseEnter
        Divider6.Cursor = Cursors.VSplit
    End Sub
    Private Sub Divider6_MouseUp(sender As Object, e As MouseEventArgs) Handles Divider6.MouseUp
        Dim Xpos As Integer = e.X
        Dim NewSplitPosition As Integer = Divider6.Location.X + Xpos
        Dim NewColumnWidth As Integer = (NewSplitPosition - Column1.Width - Column2.Width - Column3.Width - Column4.Width - Column5.Width) + Me.HorizontalScroll.Value
        If NewColumnWidth >= MINIMUM_COLUMN_WIDTH Then
            Divider6.Location = New Point(NewSplitPosition, Divider6.Location.Y)
            Column6.Width = NewColumnWidth
            Divider7.Location = New Point(Divider7.Location.X + Xpos, Divider7.Location.Y)
            Column7.Location = New Point(Divider6.Location.X, Column7.Location.Y)
        End If
    End Sub

    Private Sub Divider7_MouseLeave(sender As Object, e As EventArgs) Handles Divider7.MouseLeave
        Divider7.Cursor = Cursors.Default
    End Sub
    Private Sub Divider7_MouseEnter(sender As Object, e As EventArgs) Handles Divider7.MouseEnter
        Divider7.Cursor = Cursors.VSplit
    End Sub
    ''' <summary>
    ''' Last divider: only Column7 changes width, as no columns or dividers follow it.
    ''' </summary>
    Private Sub Divider7_MouseUp(sender As Object, e As MouseEventArgs) Handles Divider7.MouseUp
        Dim MouseXPos As Integer = Divider7.Location.X + e.X
        Dim NewColumnWidth As Integer = (MouseXPos - Column1.Width - Column2.Width - Column3.Width - Column4.Width - Column5.Width - Column6.Width) + Me.HorizontalScroll.Value
        If NewColumnWidth >= MINIMUM_COLUMN_WIDTH Then
            Divider7.Location = New Point(MouseXPos, Divider7.Location.Y)
            Column7.Width = NewColumnWidth
        End If
    End Sub
End Class
