' Jobs 4 (Select: GET from CAD) and 5 (Cancel picking), against the IJCAD stand-in
Public Class CadTests
    Inherits FormTest

    ''' <summary>
    ''' Six entities in code|value form: lines at positions 1 to 3, circles at 4 and 5, and a text
    ''' at 6. Picking 3, 1 and 5 therefore takes two lines and one circle.
    ''' </summary>
    Private Shared ReadOnly Drawing As String() = {
        "LINE|10|0|20|0|11|1|21|0", "LINE|10|5|20|5|11|6|21|6", "LINE|10|2|20|2|11|3|21|3",
        "CIRCLE|10|1|20|1|40|1", "CIRCLE|10|9|20|9|40|2", "TEXT|10|0|20|0|40|1|1|x"}

    Private ReadOnly output As String = Path.Combine(Here, "DXF", "Output.dxf")

    ' Clicks Select; the message it shows, if any
    Private Function ClickSelect() As String
        ' Stays Nothing when no dialog shows while the click is pumped, which the tests read as
        ' Select having gone ahead.
        Dim message As String = Nothing
        Using Answer(Sub(dialog)
                         message = MessageText(dialog)
                         dialog.Close()
                     End Sub)
            Form.Btn_Start.PerformClick()
            Pump(500)
        End Using
        Return message
    End Function

    <Fact>
    Public Sub SelectRefusesWithoutCadFileOrIdlePrompt()
        ' No window is made here, so the form finds no CAD running.
        Using New CadWindows()
            StartForm()
            Assert.Equal("CADが起動していません。", ClickSelect())
            Form.Close()
        End Using
        Using New CadStandIn(Nothing)
            StartForm()
            WaitFor(Function() Form.Lbl_CadState2.Text = "File not open")
            Assert.Equal("CADファイルが開かれていません。", ClickSelect())
            Form.Close()
        End Using
        Using New CadStandIn(WriteDxf(Drawing))
            StartForm()
            WaitFor(Function() Form.Lbl_CadState2.Text = "Ready to GET!" AndAlso Form.Txt_CommandLine.Text = "コマンド: ")
            Assert.Null(ClickSelect())
            WaitFor(Function() Form.Txt_CommandLine.Text = "オブジェクトを選択: ")
            Assert.StartsWith("CAD側で別のコマンドを実行中です。", ClickSelect())
        End Using
    End Sub

    <Fact>
    Public Sub SelectGetsThePickedObjects()
        Using cad As New CadStandIn(WriteDxf(Drawing))
            StartForm(New App_Settings With {.Cadver = "2024", .Sort = 2})
            WaitFor(Function() Form.Lbl_CadState2.Text = "Ready to GET!" AndAlso Form.Txt_CommandLine.Text = "コマンド: ")
            Assert.Null(ClickSelect())
            ' Nothing is exported while the picking is still going on.
            Assert.False(File.Exists(output))
            WaitFor(Function() Form.Txt_CommandLine.Text = "オブジェクトを選択: ")
            cad.Pick(3, 1, 5)
            WaitFor(Function() Form.ListView1.Items(0).SubItems.Count > 1)
            ' Picks 3 and 1 are lines and pick 5 is a circle, hence 2 in the first row and 1 in
            ' the second.
            Assert.Equal({"2", "1", "0", "0", "0", "0", "0"}, Form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text))
            Assert.True(Form.ListView1.Items(1).Font.Bold)
            Assert.False(Form.ListView1.Items(2).Font.Bold)
            Assert.False(Form.Btn_Stop.Enabled)
            Assert.Equal(3, netDxf.DxfDocument.Load(output).Entities.All.Count)
            ShowType(0, "対象", "始点X", "始点Y", "始点Z", "終点X", "終点Y", "終点Z", "長さ", "角度")
            Assert.Equal({"2.000", "0.000"}, Column(Form.DGV_Object, "始点X"))
            Form.Close()
        End Using

        ' A CAD slow to write the file: the window runs on, and reads the file once it is whole
        Using windows As New CadWindows()
            windows.Make(1, "IJCAD 2024 - [a.dxf]", 0)
            windows.Make(2, "コマンドライン", 1)
            windows.Make(3, "Control", 2)
            windows.Make(4, "コマンド: ", 3)
            StartForm()
            WaitFor(Function() Form.Lbl_CadState2.Text = "Ready to GET!" AndAlso Form.Txt_CommandLine.Text = "コマンド: ")
            Assert.Null(ClickSelect())
            windows.Make(4, "オブジェクトを選択: ", 3)
            WaitFor(Function() Form.Txt_CommandLine.Text = "オブジェクトを選択: ")
            windows.Make(4, "コマンド: ", 3)
            WaitFor(Function() Form.Txt_CommandLine.Text = "コマンド: ")
            Dim dxf As String() = ReadShiftJis(WriteDxf(Drawing))
            Pump(1500)
            File.WriteAllLines(output, dxf.Take(dxf.Length \ 2))
            Pump(1500)
            File.WriteAllLines(output, dxf)
            WaitFor(Function() Form.ListView1.Items(0).SubItems.Count > 1)
            ' All six objects are counted: 3 lines, 2 circles and the text in the sixth row. These
            ' are the counts from the whole file, not from its first half.
            Assert.Equal({"3", "2", "0", "0", "0", "1", "0"}, Form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text))
        End Using
    End Sub

    <Fact>
    Public Sub CancelLeavesThePickingAndExportsNothing()
        Using cad As New CadStandIn(WriteDxf(Drawing))
            StartForm()
            WaitFor(Function() Form.Lbl_CadState2.Text = "Ready to GET!" AndAlso Form.Txt_CommandLine.Text = "コマンド: ")
            Assert.Null(ClickSelect())
            WaitFor(Function() Form.Txt_CommandLine.Text = "オブジェクトを選択: ")
            Form.Btn_Stop.PerformClick()
            WaitFor(Function() Form.Txt_CommandLine.Text = "コマンド: ")
            ' The wait gives a late export time to appear before the checks below.
            Pump(1500)
            Assert.False(Form.Btn_Stop.Enabled)
            Assert.False(File.Exists(output))
            Assert.False(Form.ListView1.Enabled)
        End Using
    End Sub
End Class
