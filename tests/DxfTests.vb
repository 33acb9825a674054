' Jobs 6 (DXF Load), 7 (object tables), 9 (TextLink) and 10 (TableConv)
Public Class DxfTests
    Inherits FormTest

    ''' <summary>
    ''' Each entry is one entity for WriteDxf: the type, then DXF group code and value pairs
    ''' (10/20/30 first point, 11/21/31 second point, 40 radius or height, 50/51 arc angles, 1 text,
    ''' 72/73 justification).
    ''' </summary>
    Private Shared ReadOnly Drawing As String() = {
        "LINE|8|0|10|0|20|0|30|0|11|-3|21|4|31|0", "LINE|8|0|10|2|20|0|30|0|11|2|21|10|31|0",
        "CIRCLE|8|0|10|0|20|0|30|0|40|2",
        "LWPOLYLINE|8|0|90|3|70|0|10|0|20|0|10|10|20|0|10|10|20|5",
        "ARC|8|0|10|0|20|0|30|0|40|2|50|350|51|10", "ARC|8|0|10|5|20|5|30|0|40|10|50|0|51|90",
        "POINT|8|0|10|1|20|2|30|3", "POINT|8|0|10|0|20|0|30|0",
        "TEXT|8|0|10|3|20|4|30|0|40|2.5|1|柱1", "TEXT|8|0|10|0|20|0|30|0|40|2.5|1|柱2|72|1|73|2|11|6|21|8|31|0",
        "MTEXT|8|0|10|1|20|1|30|0|40|2.5|1|上\P下"}

    <Fact>
    Public Sub DxfLoadCountsEachTypeAndWritesItsFile()
        StartForm()
        ' A file older than AutoCAD 2000, which the library does not read, is refused
        Dim older As String = WriteDxf("POINT|10|1|20|2")
        IO.File.WriteAllText(older, IO.File.ReadAllText(older).Replace("AC1015", "AC1009"))
        ' The answers nest: the outer timer picks the file, then arms an inner one for the message
        ' box that follows the refusal, and both tick inside the modal loops that PerformClick
        ' enters.
        Dim message As String = Nothing
        Answer(Sub(dialog)
                   ChooseFile(dialog, older)
                   Answer(Sub(box)
                              message = MessageText(box)
                              box.Close()
                          End Sub)
               End Sub)
        Form.Btn_DXFLoad.PerformClick()
        WaitFor(Function() message IsNot Nothing)
        Assert.Equal("DXFファイルを読み込めませんでした。", message)
        ' One subitem means the first list item got no count from the refused file.
        Assert.Equal(1, Form.ListView1.Items(0).SubItems.Count)

        LoadDxf(WriteDxf(Drawing))
        Assert.Equal({"2", "1", "1", "2", "2", "2", "1"}, Form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text))
        Assert.All(Form.ListView1.Items.Cast(Of ListViewItem)(), Sub(i) Assert.True(i.Font.Bold AndAlso i.ForeColor = System.Drawing.Color.Blue))
        Dim folder As String = Path.Combine(Here, "DXF")
        ' Each file starts with its count; (0,0) to (-3,4) gives length √(9+16) = 5.000 and 53.130
        ' is atan(4/3) in degrees, while (2,0) to (2,10) gives 10.000 and 90.000.
        Assert.Equal({"2", "LINE_0000001,0.000,0.000,0.000,-3.000,4.000,0.000,5.000,53.130", "LINE_0000002,2.000,0.000,0.000,2.000,10.000,0.000,10.000,90.000"}, ReadShiftJis(Path.Combine(folder, "LINE.txt")))
        ' Radius 2: the circumference 2π·2 and the area π·2² both come to 12.566.
        Assert.Equal({"1", "CIRCLE_0000001,0.000,0.000,0.000,2.000,4.000,12.566,12.566"}, ReadShiftJis(Path.Combine(folder, "CIRCLE.txt")))
        ' The polyline is written as one row per vertex, numbered from 1 under one name.
        Assert.Equal({"1", "POLYLINE_0000001,1,0.000,0.000", "POLYLINE_0000001,2,10.000,0.000", "POLYLINE_0000001,3,10.000,5.000"}, ReadShiftJis(Path.Combine(folder, "POLYLINE.txt")))
        ' 350° to 10° sweeps 20 through 0°, so the length is 2·20·π/180 = 0.698; 0° to 90° at
        ' radius 10 gives 15.708.
        Assert.Equal({"2", "ARC_0000001,0.000,0.000,0.000,2.000,350.000,10.000,20.000,0.698", "ARC_0000002,5.000,5.000,0.000,10.000,0.000,90.000,90.000,15.708"}, ReadShiftJis(Path.Combine(folder, "ARC.txt")))
        Assert.Equal({"2", "POINT_0000001,1.000,2.000,3.000", "POINT_0000002,0.000,0.000,0.000"}, ReadShiftJis(Path.Combine(folder, "POINT.txt")))
        ' With 72/73 set, the second TEXT is written at its 11/21 point (6,8), not at its 10/20
        ' point.
        Assert.Equal({"2", "TEXT_0000001,3.000,4.000,""柱1""", "TEXT_0000002,6.000,8.000,""柱2"""}, ReadShiftJis(Path.Combine(folder, "TEXT.txt")))
        ' The MTEXT \P becomes a line break inside the quotes, so reading by lines splits the row
        ' in two.
        Assert.Equal({"1", "MTEXT_0000001,1.000,1.000,""上", "下"""}, ReadShiftJis(Path.Combine(folder, "MULTI_TEXT.txt")))
    End Sub

    <Fact>
    Public Sub ObjectTablesShowEachTypeWithItsColumnsAndAverages()
        StartForm()
        LoadDxf(WriteDxf(Drawing))
        ShowType(0, "対象", "始点X", "始点Y", "始点Z", "終点X", "終点Y", "終点Z", "長さ", "角度")
        Assert.Equal({"5.000", "10.000"}, Column(Form.DGV_Object, "長さ"))
        ' (5 + 10) / 2 = 7.500 and (53.130 + 90) / 2 = 71.565, shown as 71.6.
        Assert.Equal({"7.500", "71.6"}, {Form.Txt_LineLengthAve.Text, Form.Txt_LineAngleAve.Text})
        ShowType(1, "対象", "X", "Y", "Z", "半径", "直径", "円周", "面積")
        Assert.Equal({"12.566"}, Column(Form.DGV_Object, "面積"))
        Assert.True(Form.Btn_Link.Enabled)
        ShowType(2, "対象", "頂点", "X", "Y")
        Assert.Equal({"0.000", "10.000", "10.000"}, Column(Form.DGV_Object, "X"))
        ShowType(3, "対象", "中心X", "中心Y", "中心Z", "半径", "始点角度", "終点角度", "全角度", "円弧長")
        ' Radius (2 + 10) / 2 = 6, sweep (20 + 90) / 2 = 55.0, length (0.698 + 15.708) / 2 =
        ' 8.203.
        Assert.Equal({"6.000", "55.0", "8.203"}, {Form.Txt_ArcRAve.Text, Form.Txt_ArcAngleAve.Text, Form.Txt_ArcLengthAve.Text})
        Assert.False(Form.Btn_Link.Enabled)
        ShowType(4, "対象", "X", "Y", "Z")
        Assert.Equal({"0.000", "1.000"}, Column(Form.DGV_Object, "X"))
        ShowType(5, "対象", "X", "Y", "テキスト")
        Assert.Equal({"柱1", "柱2"}, Column(Form.DGV_Object, "テキスト"))
        Assert.True(Form.Btn_Table.Enabled)
        ShowType(6, "対象", "X", "Y", "テキスト")
        Assert.Equal("上" & vbCrLf & "下", Column(Form.DGV_Object, "テキスト")(0))
    End Sub

    <Fact>
    Public Sub ObjectTablesFollowTheSortChoice()
        StartForm()
        ' Circles at (5,5) r1, (1,0) r2 and (3,9) r4, so each sort orders the radii differently.
        LoadDxf(WriteDxf("CIRCLE|10|5|20|5|40|1", "CIRCLE|10|1|20|0|40|2", "CIRCLE|10|3|20|9|40|4"))
        Form.Rbt_SortX.Checked = True
        ShowType(1, "対象", "X", "Y", "Z", "半径", "直径", "円周", "面積")
        ' X ascending, x 1, 3, 5, gives 2, 4, 1; the average (1 + 2 + 4) / 3 = 2.333 does not
        ' depend on the order.
        Assert.Equal({"2.000", "4.000", "1.000"}, Column(Form.DGV_Object, "半径"))
        Assert.Equal("2.333", Form.Txt_CircleRAve.Text)
        Form.Rbt_SortY.Checked = True
        ShowType(1, "対象", "X", "Y", "Z", "半径", "直径", "円周", "面積")
        ' Y sorts from the top down: y 9, 5, 0 gives 4, 1, 2.
        Assert.Equal({"4.000", "1.000", "2.000"}, Column(Form.DGV_Object, "半径"))
        Form.Rbt_SortClick.Checked = True
        ShowType(1, "対象", "X", "Y", "Z", "半径", "直径", "円周", "面積")
        Assert.Equal({"1.000", "2.000", "4.000"}, Column(Form.DGV_Object, "半径"))
    End Sub

    <Fact>
    Public Sub TextLinkGivesEachObjectTheNearestText()
        StartForm()
        ' (0,0) is 5 from A at (3,4) and 10 from B at (6,8); (7,7) is 5 from A and √2 from B;
        ' (20,0) is about 17.5 from A and 16.1 from B; so the link gives A, B, B.
        LoadDxf(WriteDxf("POINT|10|0|20|0", "POINT|10|7|20|7", "POINT|10|20|20|0", "TEXT|10|3|20|4|40|1|1|A", "TEXT|10|6|20|8|40|1|1|B"))
        Form.Rbt_SortClick.Checked = True
        ShowType(4, "対象", "X", "Y", "Z")
        ' Each result reaches the grid on the form's own thread
        Dim offThread As New List(Of Boolean)
        AddHandler Form.DGV_Object.CellValueChanged, Sub(sender, e) offThread.Add(Form.DGV_Object.InvokeRequired)
        Form.Btn_Link.PerformClick()
        ' A second click while the link runs leaves it running
        Form.Btn_Link.PerformClick()
        WaitFor(Function() Not Form.Btn_Cancel.Enabled)
        Assert.Equal({"A", "B", "B"}, Column(Form.DGV_Object, "対象"))
        ' Exactly three entries, one per row, also show that the second click started no second
        ' pass.
        Assert.Equal({False, False, False}, offThread)
        Assert.Equal("100%", Form.Lbl_Percentage.Text)
        Assert.Equal("【Text Link】 座標が近い「文字」オブジェクトとリンクしました。", Form.Lbl_Comment.Text)
    End Sub

    <Fact>
    Public Sub TextLinkStopsOnCancel()
        StartForm()
        ' 300 points keep the link running long enough for the Cancel click to land while it runs.
        LoadDxf(WriteDxf(Enumerable.Range(0, 300).Select(Function(i) $"POINT|10|{i}|20|0").Concat({"TEXT|10|0|20|0|40|1|1|A"}).ToArray()))
        ShowType(4, "対象", "X", "Y", "Z")
        Form.Btn_Link.PerformClick()
        Form.Btn_Cancel.PerformClick()
        WaitFor(Function() Not Form.Btn_Cancel.Enabled)
        Assert.EndsWith("途中で中断しました。", Form.Lbl_Comment.Text)
        ' Cancelling resets both the percentage and the progress bar to zero.
        Assert.Equal({"0%", "0"}, {Form.Lbl_Percentage.Text, CStr(Form.ProgressBar1.Value)})
    End Sub

    <Fact>
    Public Sub TableConvLaysTextsOutInRowsOfTheColumnCount()
        StartForm()
        ' Text i stands at x = i Mod 3, y = -(i \ 3), so t1 to t3 lie on y 0, t4 to t6 on -1 and
        ' t7 on -2; t2 carries a double quote.
        LoadDxf(WriteDxf(Enumerable.Range(0, 7).Select(Function(i) $"TEXT|10|{i Mod 3}|20|{-(i \ 3)}|40|1|1|t{i + 1}{If(i = 1, """", "")}").
                         Concat({"MTEXT|10|0|20|0|40|1|1|a\Pb", "MTEXT|10|1|20|0|40|1|1|""c"""}).ToArray()))
        Form.Rbt_SortY.Checked = True
        ShowType(5, "対象", "X", "Y", "テキスト")
        Form.Nud_Retsu.Value = 3
        Form.Btn_Table.PerformClick()
        ' Top-down rows of three; the last row is filled out with empty cells, and the quote in t2
        ' is kept as it is.
        Assert.Equal({"t1,t2"",t3", "t4,t5,t6", "t7,,"}, Rows(Form.DGV_Seachtext))
        Form.Nud_Retsu.Value = 2
        ' A new column count lays the table out again without another click.
        Assert.Equal({"t1,t2""", "t3,t4", "t5,t6", "t7,"}, Rows(Form.DGV_Seachtext))

        ShowType(6, "対象", "X", "Y", "テキスト")
        Form.Btn_Table.PerformClick()
        ' The count is still 2, so both MTEXTs share one row; \P becomes CR LF and the quotes
        ' around c stay.
        Assert.Equal({"a" & vbCrLf & "b,""c"""}, Rows(Form.DGV_Seachtext))
    End Sub

    Private Shared Function Rows(grid As DataGridView) As String()
        ' Formatted values are joined by commas without quoting, so an empty cell leaves nothing
        ' between its commas.
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(",", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.FormattedValue)))).ToArray()
    End Function
End Class
