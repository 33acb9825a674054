' Jobs 8 (side panel), 11 (grid menu), 12 (grid clicks), 13 (list view), 14 (paste and clear),
' 15 (cell layout) and 16 (DXF output)
Public Class GridTests
    Inherits FormTest

    ''' <summary>
    ''' Switches to TabPage2, then puts the text on the clipboard, or empties the clipboard for "",
    ''' before Paste reads it.
    ''' </summary>
    Private Sub Paste(text As String)
        Form.TabControl1.SelectedTab = Form.TabPage2
        If text = "" Then Clipboard.Clear() Else Clipboard.SetText(text)
        Form.Btn_Paste.PerformClick()
    End Sub

    Private Function Cells() As String()
        ' Each row becomes value:alignment pairs joined by commas, so one assert checks both the
        ' contents and each cell's alignment.
        Return Form.DGV_DXFout.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(",", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) $"{c.Value}:{c.Style.Alignment}"))).ToArray()
    End Function

    Private Sub SelectCells(ParamArray cells As Integer())
        Form.DGV_DXFout.ClearSelection()
        For k As Integer = 0 To cells.Length - 1 Step 2
            Form.DGV_DXFout(cells(k), cells(k + 1)).Selected = True
        Next
    End Sub

    Private Sub ClickHeader(column As Integer)
        ' A row index of -1 with the left button raises a click on that column's header.
        Raise(Form.DGV_DXFout, "OnColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(column, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
    End Sub

    Private Shared Sub XDoTool(args As String)
        ' xdotool sends real X input; waiting for it to exit and then pumping for 200 ms lets the
        ' form handle the events before the test reads any state.
        Process.Start("xdotool", args).WaitForExit()
        Pump(200)
    End Sub

    ' A right click on the grid, which opens its menu
    Private Shared Sub RightClick(grid As DataGridView, point As Drawing.Point)
        point = grid.PointToScreen(point)
        ' Button 3 is the right button, and PointToScreen turns the grid-relative point into
        ' screen coordinates.
        XDoTool($"mousemove {point.X} {point.Y} click 3")
    End Sub

    <Fact>
    Public Sub SidePanelOpensOnItsTabAndCloses()
        StartForm()
        ' The side panel starts collapsed; Average opens it on TabPage3, Sort switches it to
        ' TabPage4, and Close collapses it again.
        Assert.True(Form.SplitContainer2.Panel2Collapsed)
        Form.Btn_Average.PerformClick()
        Assert.False(Form.SplitContainer2.Panel2Collapsed)
        Assert.Same(Form.TabPage3, Form.TabControl2.SelectedTab)
        Form.Btn_Sort.PerformClick()
        Assert.Same(Form.TabPage4, Form.TabControl2.SelectedTab)
        Form.Btn_Close.PerformClick()
        Assert.True(Form.SplitContainer2.Panel2Collapsed)
    End Sub

    <Fact>
    Public Sub PasteFillsColumnsAndClearEmptiesThem()
        StartForm(New App_Settings With {.AutoWidth = True})
        ' With an empty clipboard no columns appear and the output button stays off.
        Paste("")
        Assert.Equal(0, Form.DGV_DXFout.ColumnCount)
        Assert.False(Form.Btn_DXFout.Enabled)

        Paste("12.5" & vbTab & "word" & vbTab & "x" & vbCrLf & "a" & vbTab & "-3" & vbTab & "長い長い長い文字列")
        Assert.Equal({"A", "B", "C"}, Form.DGV_DXFout.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText))
        ' Columns are named A, B, C; the numbers 12.5 and -3 align right and the words align left.
        Assert.Equal({"12.5:MiddleRight,word:MiddleLeft,x:MiddleLeft", "a:MiddleLeft,-3:MiddleRight,長い長い長い文字列:MiddleLeft"}, Cells())
        ' With AutoWidth on, the column holding the long text grows wider than the first.
        Assert.True(Form.DGV_DXFout.Columns(2).Width > Form.DGV_DXFout.Columns(0).Width)
        Assert.True(Form.Btn_DXFout.Enabled AndAlso Form.Btn_Clear.Enabled)

        Form.Btn_Clear.PerformClick()
        Assert.Equal(0, Form.DGV_DXFout.RowCount)
        Assert.False(Form.Btn_DXFout.Enabled OrElse Form.Btn_Clear.Enabled)
    End Sub

    <Fact>
    Public Sub CellLayoutSetsAlignmentWidthAndHeight()
        StartForm()
        Paste("1" & vbTab & "2" & vbTab & "3" & vbCrLf & "4" & vbTab & "5" & vbTab & "6")
        ' Selects (column 0, row 0) and (column 1, row 1); alignment then changes only those two
        ' cells, and the rest stay right-aligned as numbers.
        SelectCells(0, 0, 1, 1)
        Form.Btn_AlignC.PerformClick()
        Assert.Equal({"1:MiddleCenter,2:MiddleRight,3:MiddleRight", "4:MiddleRight,5:MiddleCenter,6:MiddleRight"}, Cells())
        Form.Btn_AlignL.PerformClick()
        Assert.Equal(DataGridViewContentAlignment.MiddleLeft, Form.DGV_DXFout(1, 1).Style.Alignment)
        Form.Btn_AlignR.PerformClick()
        Assert.Equal(DataGridViewContentAlignment.MiddleRight, Form.DGV_DXFout(0, 0).Style.Alignment)

        ' Width and height reach the columns and rows that hold a selected cell: columns 0 and 1
        ' take 150, column 2 keeps its width, and both rows take 40.
        Form.Nud_Width.Value = 150
        Form.Nud_Height.Value = 40
        Assert.Equal({150, 150, Form.DGV_DXFout.Columns(2).Width}, Form.DGV_DXFout.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.Width))
        Assert.NotEqual(150, Form.DGV_DXFout.Columns(2).Width)
        Assert.Equal({40, 40}, Form.DGV_DXFout.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Height))

        ' A click on a cell shows its column's width and its row's height, and changes no size
        SelectCells(0, 0)
        ' Now only (0,0) is selected, so 88 and 28 reach column 0 and row 0 alone.
        Form.Nud_Width.Value = 88
        Form.Nud_Height.Value = 28
        ' A point five pixels inside cell (column 2, row 1), in screen coordinates.
        Dim point As Drawing.Point = Form.DGV_DXFout.PointToScreen(Form.DGV_DXFout.GetCellDisplayRectangle(2, 1, False).Location + New Drawing.Size(5, 5))
        XDoTool($"mousemove {point.X} {point.Y} click 1")
        Assert.Equal({88, 150}, {Form.DGV_DXFout.Columns(0).Width, Form.DGV_DXFout.Columns(1).Width})
        Assert.Equal({28, 40}, Form.DGV_DXFout.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Height))
        ' The width box shows column 2's own width, whatever the paste gave it.
        Assert.Equal({CDec(Form.DGV_DXFout.Columns(2).Width), 40D}, {Form.Nud_Width.Value, Form.Nud_Height.Value})

        ClickHeader(1)
        ' A header click selects the whole column, so in row 1 only column 1 is selected, and the
        ' width box shows that column's 150.
        Assert.Equal({False, True, False}, Enumerable.Range(0, 3).Select(Function(c) Form.DGV_DXFout(c, 1).Selected))
        Assert.Equal(150D, Form.Nud_Width.Value)

        ' OnClick toggles the box as a user's click would; AutoWidth then narrows column 0 below
        ' 150.
        Raise(Form.Chk_AutoWidth, "OnClick", EventArgs.Empty)
        Assert.True(Form.Chk_AutoWidth.Checked)
        Assert.True(Form.DGV_DXFout.Columns(0).Width < 150)
    End Sub

    <Fact>
    Public Sub DxfOutputDrawsTheGridOnTheGivenLayers()
        StartForm()
        Paste("a" & vbTab & "b" & vbCrLf & "1" & vbTab & "2")
        ' Each header click selects one column, so column 0 gets 100 and column 1 gets 80;
        ' SelectAll then gives both rows a height of 20.
        ClickHeader(0)
        Form.Nud_Width.Value = 100
        ClickHeader(1)
        Form.Nud_Width.Value = 80
        Form.DGV_DXFout.SelectAll()
        Form.Nud_Height.Value = 20
        SelectCells(1, 0)
        ' Only b, cell (1,0), is centred; a stays left as a word, and 1 and 2 stay right as
        ' numbers.
        Form.Btn_AlignC.PerformClick()
        Form.Txt_LayerMoji.Text = "文字"
        Form.Txt_LayerLine.Text = "罫線"
        Dim file As String = Path.Combine(Here, "DXF", "DxfExport.dxf")
        ' Deleted first, so the load below can only read a file that this click wrote.
        IO.File.Delete(file)
        Form.Btn_DXFout.PerformClick()

        Dim doc As netDxf.DxfDocument = netDxf.DxfDocument.Load(file)
        ' Cells are laid out from the origin downward: a left text sits 5 in from its cell's left
        ' (x 5), a centred one at the middle (100 + 80/2 = 140), a right one 5 in from the right
        ' (100 − 5 = 95, 180 − 5 = 175); y is the row's middle, −20/2 = −10, then −(20 + 10) =
        ' −30.
        Assert.Equal({"a 5,-10 MiddleLeft", "b 140,-10 MiddleCenter", "1 95,-30 MiddleRight", "2 175,-30 MiddleRight"},
                     doc.Entities.Texts.Select(Function(t) $"{t.Value} {t.Position.X},{t.Position.Y} {t.Alignment}"))
        Assert.All(doc.Entities.Texts, Sub(t) Assert.Equal("文字", t.Layer.Name))
        ' The top edge spans the full width 100 + 80 = 180, three verticals at 0, 100 and 180 run
        ' down to −40, and each row's bottom edge lies at −20 and −40.
        Assert.Equal({"0,0-180,0", "0,0-0,-40", "100,0-100,-40", "180,0-180,-40", "0,-20-180,-20", "0,-40-180,-40"},
                     doc.Entities.Lines.Select(Function(l) $"{l.StartPoint.X},{l.StartPoint.Y}-{l.EndPoint.X},{l.EndPoint.Y}"))
        Assert.All(doc.Entities.Lines, Sub(l) Assert.Equal("罫線", l.Layer.Name))

        Dim saveAs As String = Path.Combine(Here, $"saved-{Guid.NewGuid():N}.dxf")
        ' With SaveAs on, a file dialog asks where to write, and Answer types the path.
        Form.Chk_SaveAs.Checked = True
        Answer(Sub(dialog) ChooseFile(dialog, saveAs))
        Form.Btn_DXFout.PerformClick()
        Assert.Equal(4, netDxf.DxfDocument.Load(saveAs).Entities.Texts.Count)

        ' A row shorter than the first leaves empty cells, drawn as empty texts
        Paste("x" & vbTab & "y" & vbCrLf & "z")
        Form.Chk_SaveAs.Checked = False
        Form.Btn_DXFout.PerformClick()
        Assert.Equal({"x", "y", "z", ""}, netDxf.DxfDocument.Load(file).Entities.Texts.Select(Function(t) t.Value))
    End Sub

    <Fact>
    Public Sub GridMenuCopiesAndSavesCsv()
        StartForm()
        LoadDxf(WriteDxf("POINT|10|1|20|2", "POINT|10|3|20|4", "MTEXT|10|5|20|5|40|1|1|a,b\P""c"""))
        ShowType(4, "対象", "X", "Y", "Z")
        Form.Btn_Link.PerformClick()
        RightClick(Form.DGV_Seachtext, New Drawing.Point(100, 100))
        ' Over DGV_Seachtext the copy item and both CSV items are disabled.
        Assert.False(Form.Btn_Clipboard.Enabled OrElse Form.Btn_CsvAll.Enabled OrElse Form.Btn_CsvSelect.Enabled)
        XDoTool("key Escape")

        Form.DGV_Object.ClearSelection()
        ' Selects Z, then Y, of row 1, the point (3, 4, 0).
        Form.DGV_Object(3, 1).Selected = True
        Form.DGV_Object(2, 1).Selected = True
        RightClick(Form.DGV_Object, Form.DGV_Object.GetCellDisplayRectangle(3, 1, False).Location + New Drawing.Size(5, 5))
        Assert.True(Form.Btn_Clipboard.Enabled AndAlso Form.Btn_CsvAll.Enabled AndAlso Form.Btn_CsvSelect.Enabled)
        XDoTool("key Escape")
        Form.Btn_Clipboard.PerformClick()
        ' Copying lists the cells by column, Y then Z, not in the order they were selected.
        Assert.Equal("4.000" & vbTab & "0.000", Clipboard.GetText().TrimEnd())

        Dim all As String = Path.Combine(Here, $"all-{Guid.NewGuid():N}.csv")
        Answer(Sub(dialog)
                   ChooseFile(dialog, all)
                   ' Saving all rows ends with a message box, closed here; the selection save
                   ' below opens none.
                   Answer(Sub(message) message.Close())
               End Sub)
        Form.Btn_CsvAll.PerformClick()
        ' The CSV of all rows has a header row and raw values (1, 2, 0), while the copy and the
        ' selection CSV use the grid's formatted 4.000.
        Assert.Equal({"対象,X,Y,Z", "POINT_0000001,1,2,0", "POINT_0000002,3,4,0"}, ReadShiftJis(all))

        Dim selection As String = Path.Combine(Here, $"selection-{Guid.NewGuid():N}.csv")
        Answer(Sub(dialog) ChooseFile(dialog, selection))
        Form.Btn_CsvSelect.PerformClick()
        Assert.Equal("4.000,0.000", ReadShiftJis(selection)(0).TrimEnd())

        ' A value with a comma, a line break or quotes stands quoted in the CSV of all
        ShowType(6, "対象", "X", "Y", "テキスト")
        all = Path.Combine(Here, $"all-{Guid.NewGuid():N}.csv")
        Answer(Sub(dialog)
                   ChooseFile(dialog, all)
                   Answer(Sub(message) message.Close())
               End Sub)
        Form.Btn_CsvAll.PerformClick()
        ' The value a,b CR LF "c" is quoted with its quotes doubled, so its line break splits it
        ' over two read lines.
        Assert.Equal({"対象,X,Y,テキスト", "MTEXT_0000001,5,5,""a,b", """""c"""""""}, ReadShiftJis(all))
    End Sub

    <Fact>
    Public Sub RightClickMakesTheCellCurrent()
        StartForm()
        LoadDxf(WriteDxf("POINT|10|1|20|2", "POINT|10|3|20|4"))
        ShowType(4, "対象", "X", "Y", "Z")
        ' A right click on cell (2,1) makes that cell current and the only selected cell.
        RightClick(Form.DGV_Object, Form.DGV_Object.GetCellDisplayRectangle(2, 1, False).Location + New Drawing.Size(5, 5))
        XDoTool("key Escape")
        Assert.Equal({2, 1}, {Form.DGV_Object.CurrentCell.ColumnIndex, Form.DGV_Object.CurrentCell.RowIndex})
        Assert.Equal(1, Form.DGV_Object.SelectedCells.Count)

        ' A right click on a column header or a row header opens the menu and changes nothing
        For Each header As Drawing.Point In {New Drawing.Point(Form.DGV_Object.GetColumnDisplayRectangle(3, False).X + 5, 5), New Drawing.Point(5, Form.DGV_Object.GetRowDisplayRectangle(0, False).Y + 5)}
            RightClick(Form.DGV_Object, header)
            Assert.True(Form.ContextMenuStrip1.Visible)
            XDoTool("key Escape")
            Assert.Equal({2, 1}, {Form.DGV_Object.CurrentCell.ColumnIndex, Form.DGV_Object.CurrentCell.RowIndex})
            Assert.Equal(1, Form.DGV_Object.SelectedCells.Count)
            ' The menu items stay enabled for the selection kept from before.
            Assert.True(Form.Btn_Clipboard.Enabled AndAlso Form.Btn_CsvAll.Enabled AndAlso Form.Btn_CsvSelect.Enabled)
        Next
    End Sub

    <Fact>
    Public Sub CtrlWheelTurnsTheListViewThroughItsViews()
        StartForm()
        LoadDxf(WriteDxf("POINT|10|1|20|2"))
        ' An empty spot inside the list, clicked to give it focus before Ctrl is held down.
        Dim point As Drawing.Point = Form.ListView1.PointToScreen(New Drawing.Point(100, 500))
        XDoTool($"mousemove {point.X} {point.Y} click 1 keydown ctrl")
        ' Buttons 4 and 5 are the wheel up and down; with Ctrl held, each step up moves one view
        ' along LargeIcon, SmallIcon, List, Details, Tile and wraps at the end, and each step down
        ' walks back.
        For Each view As View In {View.LargeIcon, View.SmallIcon, View.List, View.Details, View.Tile}
            XDoTool("click 4")
            WaitFor(Function() Form.ListView1.View = view)
        Next
        For Each view As View In {View.Details, View.List, View.SmallIcon, View.LargeIcon, View.Tile}
            XDoTool("click 5")
            WaitFor(Function() Form.ListView1.View = view)
        Next
        XDoTool("keyup ctrl")
    End Sub

    <Fact>
    Public Sub RowHeadersAreNumberedFromOne()
        StartForm()
        Paste("a" & vbCrLf & "b")
        Dim grid As DataGridView = Form.DGV_DXFout
        Dim shot As New Drawing.Bitmap(grid.Width, grid.Height)
        grid.DrawToBitmap(shot, New Drawing.Rectangle(Drawing.Point.Empty, grid.Size))
        For row As Integer = 0 To 1
            Dim bounds As Drawing.Rectangle = grid.GetRowDisplayRectangle(row, False)
            ' The row header's area, less 4 pixels at its right.
            Dim header As New Drawing.Rectangle(bounds.X, bounds.Y, grid.RowHeadersWidth - 4, bounds.Height)
            Dim expected As New Drawing.Bitmap(grid.Width, grid.Height)
            Using graphics As Drawing.Graphics = Drawing.Graphics.FromImage(expected)
                ' The background is taken from a pixel near the header's top right, so only the
                ' drawn number can differ.
                graphics.Clear(shot.GetPixel(header.Right - 3, header.Top + 2))
                ' The expected number is row + 1, right-aligned and centred vertically.
                TextRenderer.DrawText(graphics, CStr(row + 1), New Drawing.Font("Meiryo UI", 9.0F), header, Drawing.Color.Black, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
            End Using
            ' The dark pixels of the header's right half, where the number stands right-aligned
            Dim ink = Function(image As Drawing.Bitmap) String.Concat(From y In Enumerable.Range(header.Top + 2, header.Height - 4) From x In Enumerable.Range(header.Left + header.Width \ 2, header.Width \ 2 - 2)
                                                                     Select If(image.GetPixel(x, y).GetBrightness() < 0.5, "#", "."))
            ' Guards against a blank expected image, which would match any blank header.
            Assert.Contains("#", ink(expected))
            Assert.Equal(ink(expected), ink(shot))
        Next
    End Sub
End Class
