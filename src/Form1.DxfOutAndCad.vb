' Turns the DXF-out grid into a DXF drawing, lets the user size and align its cells, and has an
' external CAD window export its own drawing to DXF, then summarises that drawing's entity counts.
' Column widths and row heights become drawing units: Dxf2000 walks them to draw cell borders and
' place each cell's text, then saves the file and may open it. The numeric boxes and grid events
' feed each other: clicking a cell copies its sizes into the boxes, and changing a box resizes
' every selected row or column. A command prompt in Txt_CommandLine triggers a WM_COPYDATA script
' to the CAD, a poll waits for the file, and MakeLogfileAsync counts its entities into ListView1.
' Settings live in an XML file beside the executable.
Imports netDxf
Imports netDxf.Entities
Imports System.IO
Imports System.Text
Imports System.Text.Encoding
Imports FileIO = Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Disable Warning IDE0051
    ''' <summary>
    ''' Holds the defaults until LoadXml replaces it with the deserialized file; UpDater reads the
    ''' update address from it.
    ''' </summary>
    Dim appSettings As New App_Settings

    ''' <summary>
    ''' Settings file sits beside the executable, so SaveXml and LoadXml always use the same path
    ''' whatever the current directory is.
    ''' </summary>
    Dim fileName As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.xml")
    Private Const WM_COPYDATA As UInt32 = 74
    Public Const WM_CLOSE As Integer = 16
    ''' <summary>
    ''' Set from Lbl_Cadapp in Txt_CommandLine_TextChanged before any send; both SendAcadCommand
    ''' methods target it.
    ''' </summary>
    Private AcadMainHandle As IntPtr

    ''' <summary>
    ''' Draws the grid as a table with its top-left corner at the origin and rows going down the
    ''' negative Y axis, one unit per pixel of width or height.
    ''' </summary>
    Private Sub Dxf2000()
        'DxfDocument
        Dim doc As New DxfDocument()

        Dim xn As Integer = 0
        Dim yn As Integer = 0
        ' xn and yn are the full table width and height, used as the length of every horizontal
        ' and vertical line.
        For i As Integer = 0 To (DGV_DXFout.ColumnCount - 1)
            xn = xn + DGV_DXFout.Columns(i).Width
        Next i
        For i As Integer = 0 To (DGV_DXFout.RowCount - 1)
            yn = yn + DGV_DXFout.Rows(i).Height
        Next i

        '横線
        Dim lineh As New Line(New Vector3(0, 0, 0), New Vector3(xn, 0, 0)) With {.Layer = New Tables.Layer(Txt_LayerLine.Text)}
        lineh.Layer.Color.Index = 7
        doc.Entities.Add(lineh)

        '縦線
        Dim linev As New Line(New Vector3(0, 0, 0), New Vector3(0, (yn * -1), 0)) With {.Layer = New Tables.Layer(Txt_LayerLine.Text)}
        linev.Layer.Color.Index = 7
        doc.Entities.Add(linev)

        Dim dpx1 As Integer = 0
        ' dpx1 is the running right edge, so each column adds the line on its right; with widths
        ' 100 and 80 the lines fall at x = 100 and x = 180.
        For i As Integer = 0 To (DGV_DXFout.ColumnCount - 1)
            dpx1 = dpx1 + DGV_DXFout.Columns(i).Width
            Dim lineX As New Line(New Vector3(dpx1, 0, 0), New Vector3(dpx1, (yn * -1), 0)) With {.Layer = New Tables.Layer(Txt_LayerLine.Text)}
            lineX.Layer.Color.Index = 7
            doc.Entities.Add(lineX)
        Next i

        Dim dpy1 As Integer = 0
        ' Each row adds the line at its bottom edge, at the negative of the running height.
        For i As Integer = 0 To (DGV_DXFout.RowCount - 1)

            dpy1 = dpy1 + DGV_DXFout.Rows(i).Height
            Dim lineY As New Line(New Vector3(0, (dpy1 * -1), 0),
                                  New Vector3(xn, (dpy1 * -1), 0)) With {.Layer = New Tables.Layer(Txt_LayerLine.Text)}
            lineY.Layer.Color.Index = 7
            doc.Entities.Add(lineY)
        Next

        Dim mjx As Integer = 0
        Dim mjy As Integer = 0
        Dim cy As Integer = 0

        ' cy always equals k; mjx is the right edge of column y after the addition, and mjy is the
        ' top edge of the current row.
        For k As Integer = 0 To (DGV_DXFout.RowCount - 1)
            For y As Integer = 0 To (DGV_DXFout.ColumnCount - 1)
                mjx = mjx + DGV_DXFout.Columns(y).Width

                ' Only cells styled MiddleCenter, MiddleLeft or MiddleRight produce text; a cell
                ' with any other alignment, including an unset one, is left empty in the drawing.
                ' The text height is the grid font size.
                If DGV_DXFout.Item(y, cy).Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                    ' Centre x is the right edge minus half the width: a column spanning 100 to
                    ' 180 gives x = 140. A 20-high first row gives y = 0 - 10 = -10.
                    Dim text1 As New Entities.Text(System.Convert.ToString(DGV_DXFout.Item(y, cy).Value), New Vector2(mjx - DGV_DXFout.Columns(y).Width * 0.5, mjy - DGV_DXFout.Rows(cy).Height / 2), DGV_DXFout.Font.Size, New Tables.TextStyle("ＭＳ ゴシック", "MS Gothic.ttf")) _
                    With {.Layer = New Tables.Layer(Txt_LayerMoji.Text)}
                    text1.Layer.Color.Index = 7
                    text1.Alignment = TextAlignment.MiddleCenter
                    doc.Entities.Add(text1)
                ElseIf DGV_DXFout.Item(y, cy).Style.Alignment = DataGridViewContentAlignment.MiddleLeft Then
                    ' mjx - (width - 5) is the left edge plus 5, so with the same 100 to 180
                    ' column the text starts at x = 105.
                    Dim text1 As New Entities.Text(System.Convert.ToString(DGV_DXFout.Item(y, cy).Value), New Vector2(mjx - (DGV_DXFout.Columns(y).Width - 5), mjy - DGV_DXFout.Rows(cy).Height / 2), DGV_DXFout.Font.Size, New Tables.TextStyle("ＭＳ ゴシック", "MS Gothic.ttf")) _
                    With {.Layer = New Tables.Layer(Txt_LayerMoji.Text)}
                    text1.Layer.Color.Index = 7
                    text1.Alignment = TextAlignment.MiddleLeft
                    doc.Entities.Add(text1)
                ElseIf DGV_DXFout.Item(y, cy).Style.Alignment = DataGridViewContentAlignment.MiddleRight Then
                    ' Right-aligned text ends 5 units inside the right edge, x = 175 for the same
                    ' column.
                    Dim text1 As New Entities.Text(System.Convert.ToString(DGV_DXFout.Item(y, cy).Value), New Vector2(mjx - 5, mjy - DGV_DXFout.Rows(cy).Height / 2), DGV_DXFout.Font.Size, New Tables.TextStyle("ＭＳ ゴシック", "MS Gothic.ttf")) _
                    With {.Layer = New Tables.Layer(Txt_LayerMoji.Text)}
                    text1.Layer.Color.Index = 7
                    text1.Alignment = TextAlignment.MiddleRight
                    doc.Entities.Add(text1)

                End If
            Next y

            ' Moves mjy down to the next row's top and resets mjx to the left edge for the next
            ' pass over the columns.
            mjy = mjy - DGV_DXFout.Rows(cy).Height
            cy = cy + 1
            mjx = 0
        Next k
        ' If the dialog is cancelled nothing is saved and nothing is opened.
        If Chk_SaveAs.Checked = True Then
            Dim selFileDlg As New SaveFileDialog()
            ' A timestamp to the second keeps each suggested name distinct between exports.
            selFileDlg.FileName = "DxfExport_" + Format(Now, "yyyyMMddHHmmss")

            selFileDlg.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)

            selFileDlg.Filter = "DXFファイル(*.dxf)|*.dxf|すべてのファイル(*.*)|*.*"
            selFileDlg.FilterIndex = 1
            selFileDlg.Title = "名前をつけて保存"
            selFileDlg.RestoreDirectory = True

            If selFileDlg.ShowDialog() = DialogResult.OK Then
                doc.Save(selFileDlg.FileName)
                If Chk_CadOpen.Checked = True Then
                    ' 新たなプロセスを開くための情報を生成
                    Dim processInfo = New ProcessStartInfo(selFileDlg.FileName)
                    ' これをしないとエラーになる場合あり
                    processInfo.UseShellExecute = True
                    ' プロセスを開く
                    Process.Start(processInfo)
                End If
            End If

        Else
            Dim dxfpath As String
            ' Without Save As, every export goes to the same name in the DXF folder beside the
            ' executable, replacing the previous one.
            dxfpath = System.AppDomain.CurrentDomain.BaseDirectory + "DXF\" + "DxfExport.dxf"
            doc.Save(dxfpath)
            If Chk_CadOpen.Checked = True Then
                ' 新たなプロセスを開くための情報を生成
                Dim processInfo = New ProcessStartInfo(dxfpath)
                ' これをしないとエラーになる場合あり
                processInfo.UseShellExecute = True
                ' プロセスを開く
                Process.Start(processInfo)
            End If
        End If

#Disable Warning BC42016
    End Sub
    Private Sub Btn_DXFout_Click(sender As Object, e As EventArgs) Handles Btn_DXFout.Click
        Dxf2000()
    End Sub
    Private Sub Btn_Clear_Click(sender As Object, e As EventArgs) Handles Btn_Clear.Click
        ' Both buttons stay disabled until code elsewhere enables them again.
        DGVClear(DGV_DXFout)
        Btn_DXFout.Enabled = False
        Btn_Clear.Enabled = False
#Enable Warning IDE0051
    End Sub

#Disable Warning IDE0051

    ''' <summary>
    ''' Selects every cell in the clicked column. Setting Nud_Width fires Nud_Width_ValueChanged,
    ''' which resizes the selected columns; since that is this same column at its own width, nothing
    ''' changes.
    ''' </summary>
    Private Sub DGV_DXFout_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV_DXFout.ColumnHeaderMouseClick
        DGV_DXFout.CurrentCell = DGV_DXFout(e.ColumnIndex, 0)
        DGV_DXFout.ClearSelection()
        For i As Integer = 0 To (DGV_DXFout.Rows.Count - 1)
            DGV_DXFout(e.ColumnIndex, i).Selected = True
        Next
        'CADセルの幅をセット
        Nud_Width.Value = DGV_DXFout.Columns(DGV_DXFout.CurrentCell.ColumnIndex).Width
    End Sub

    Private Sub Btn_AlignL_Click(sender As Object, e As EventArgs) Handles Btn_AlignL.Click
        For Each ctl As DataGridViewCell In DGV_DXFout.SelectedCells
            DGV_DXFout.Item(ctl.ColumnIndex, ctl.RowIndex).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Next
    End Sub

    Private Sub Btn_AlignC_Click(sender As Object, e As EventArgs) Handles Btn_AlignC.Click
        For Each ctl As DataGridViewCell In DGV_DXFout.SelectedCells
            DGV_DXFout.Item(ctl.ColumnIndex, ctl.RowIndex).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
    End Sub

    Private Sub Btn_AlignR_Click(sender As Object, e As EventArgs) Handles Btn_AlignR.Click
        For Each ctl As DataGridViewCell In DGV_DXFout.SelectedCells
            DGV_DXFout.Item(ctl.ColumnIndex, ctl.RowIndex).Style.Alignment = DataGridViewContentAlignment.MiddleRight
        Next

    End Sub


    Private Sub DXFout_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_DXFout.CellClick
        ' Skips clicks on the row header column, whose index is -1.
        If e.ColumnIndex > -1 Then
            'CADセルの幅をセット
            Nud_Height.Value = DGV_DXFout.CurrentRow.Height
            Nud_Width.Value = DGV_DXFout.Columns(DGV_DXFout.CurrentCell.ColumnIndex).Width
        End If
    End Sub
#Enable Warning IDE0051

    ''' <summary>
    ''' Unchecking does nothing; widths already set stay as they are.
    ''' </summary>
    Private Sub Chk_AutoWidth_Click(sender As Object, e As EventArgs) Handles Chk_AutoWidth.Click
        If Chk_AutoWidth.Checked = True Then
            DGV_DXFout.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

            With DGV_DXFout
                ' AllCells fits each column to its content, the loop adds 10 units of margin, and
                ' switching back to None keeps those widths fixed so the user can still change
                ' them.
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
                '幅サイズ調整を行う
                For Each col As DataGridViewColumn In .Columns
                    col.Width += 10

                Next
                '幅サイズ調整を解除
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            End With
        End If

    End Sub

#Disable Warning IDE0051
    Private Sub Nud_Width_ValueChanged(sender As Object, e As EventArgs) Handles Nud_Width.ValueChanged
        For Each ctl As DataGridViewCell In DGV_DXFout.SelectedCells
            ' The decimal box value is converted to the integer width; a column selected through
            ' several cells is just set several times to the same value.
            DGV_DXFout.Columns(ctl.ColumnIndex).Width = Nud_Width.Value
        Next
    End Sub

    Private Sub Nud_Height_ValueChanged(sender As Object, e As EventArgs) Handles Nud_Height.ValueChanged
        For Each ctl As DataGridViewCell In DGV_DXFout.SelectedCells
            DGV_DXFout.Rows(ctl.RowIndex).Height = Nud_Height.Value
        Next
    End Sub
#Enable Warning IDE0051

    ''' <summary>
    ''' Turns a 1-based number into spreadsheet-style column letters. For 28: 27 Mod 26 = 1 gives
    ''' "B", 27 \ 26 = 1, then 0 Mod 26 gives "A", so "AB". Inputs start at 1.
    ''' </summary>
    Public Function Alpha(ByVal i As Long) As String
        Dim ans As String = ""
        Do
            i -= 1  ' "A"～"Z"に対応させるため1ずらす
            ans = Chr(i Mod 26 + 65) & ans
            i \= 26
        Loop While i > 0
        Return ans
    End Function

    ''' <summary>
    ''' cbData counts bytes, the terminating null included. The string is copied to unmanaged memory
    ''' because the receiving window reads the pointer; it is freed only after SendMessage returns,
    ''' since SendMessage waits for the window to process the message.
    ''' </summary>
    Public Sub SendAcadCommand(strMessage As String)
        Dim dxo As New COPYDATASTRUCT
        strMessage += Constants.vbNullChar
        dxo.dwData = CType(1, IntPtr)
        dxo.cbData = strMessage.Length * Marshal.SystemDefaultCharSize
        dxo.lpData = Marshal.StringToCoTaskMemAuto(strMessage)

        SetForegroundWindow(AcadMainHandle)
        SendMessage(AcadMainHandle, WM_COPYDATA, System.IntPtr.Zero, dxo)

        PostMessage(AcadMainHandle, 0, System.IntPtr.Zero, System.IntPtr.Zero)
        Marshal.FreeCoTaskMem(dxo.lpData)
    End Sub
    ''' <summary>
    ''' Same steps as SendAcadCommand, with the numeric arguments written as integer literals.
    ''' </summary>
    Public Sub SendAcadCommand2(strMessage As String)
        ' 送信する構造体オブジェクトの生成
        Dim dxo As New COPYDATASTRUCT
        ' 送信する文字列の終端に vbNullChar を追加する
        strMessage += Constants.vbNullChar
        ' 送信文字列をデータの先頭に設定する
        dxo.dwData = 1
        ' 送信する文字列数を設定する
        dxo.cbData = strMessage.Length * Marshal.SystemDefaultCharSize

        ' 構造体で指定する文字列の配列を生成する
        dxo.lpData = Marshal.StringToCoTaskMemAuto(strMessage)

        ' 指定したウィンドウをアクティブにする
        SetForegroundWindow(AcadMainHandle)

        ' 宛て先のハンドルに対してメッセージを送信する
        SendMessage(AcadMainHandle, WM_COPYDATA, 0, dxo)
        PostMessage(AcadMainHandle, 0, 0, 0)

        ' メモリの解放
        Marshal.FreeCoTaskMem(dxo.lpData)
    End Sub

    Private Sub SaveXml()
        Dim serializer = New System.Xml.Serialization.XmlSerializer(GetType(App_Settings))
        ' False overwrites rather than appends; the encoding writes UTF-8 without a byte order
        ' mark.
        Using sw As New StreamWriter(fileName, False, New System.Text.UTF8Encoding(False))
            serializer.Serialize(sw, appSettings)
            sw.Close()
        End Using
    End Sub

    Private Sub LoadXml()
        If System.IO.File.Exists(fileName) Then
            Dim serializer = New System.Xml.Serialization.XmlSerializer(GetType(App_Settings))
            Using sr As New StreamReader(fileName, New System.Text.UTF8Encoding(False))
                ' Writing back right after loading fills in, at their default values, any
                ' App_Settings members the file did not yet contain.
                appSettings = CType(serializer.Deserialize(sr), App_Settings)
                sr.Close()
            End Using
            SaveXml()
        Else
            ' With no file yet, the defaults are written so later loads find one.
            SaveXml()
        End If
    End Sub
    Private Sub UpDater() Handles Btn_UpDate.Click
        ' With OnCheckForUpdate detached, the result of this manual check does not go through that
        ' handler.
        RemoveHandler AutoUpdaterDotNET.AutoUpdater.CheckForUpdateEvent, AddressOf OnCheckForUpdate
        AutoUpdaterDotNET.AutoUpdater.Start(appSettings.UpdateUrl)
        AutoUpdaterDotNET.AutoUpdater.ReportErrors = True
    End Sub

    Private Sub OnCheckForUpdate(ByVal args As AutoUpdaterDotNET.UpdateInfoEventArgs)
        If Not args Is Nothing Then
            If (args.IsUpdateAvailable) Then

                ' UI スレッドで処理を実行する
                Me.Invoke(Sub()
                              UpdateTextBlock.Text = "新しいバージョンが利用可能です。"
                              Me.UpdateTextBlock.ForeColor = System.Drawing.Color.Red
                          End Sub)
                Btn_UpDate.Enabled = True
            End If
        End If
    End Sub


#Disable Warning BC42105, BC42106
#Disable Warning IDE0051

    Private Async Sub Txt_CommandLine_TextChanged(sender As Object, e As EventArgs) Handles Txt_CommandLine.TextChanged
        ' Runs only at the exact idle prompt text and only while Get_Flag is 1; Get_Flag is reset
        ' before the first await so later prompts do not resend the script.
        If Me.Txt_CommandLine.Text = "コマンド: " Then
            If Get_Flag = 1 Then
                ' The label holds the CAD window handle as a decimal number.
                AcadMainHandle = New IntPtr(Long.Parse(Me.Lbl_Cadapp.Text))
                ' Each vbCr acts as Enter at the CAD prompt. FILEDIA 0 makes DXFOUT take the typed
                ' path instead of opening a dialog; the script sets FILEDIA back to 1 and SNAPMODE
                ' to 0 at the end.
                SendAcadCommand("FILEDIA" + vbCr + "0" + vbCr + "DXFOUT" + vbCr + Application.StartupPath + "\DXF\Output.dxf" + vbCr + "O" + vbCr + "P" + vbCr + vbCr + "V" + vbCr + "2010" + vbCr + "16" + vbCr + "FILEDIA" + vbCr + "1" + vbCr + "SNAPMODE" + vbCr + "0" + vbCr)
                Get_Flag = 0
                ' The CAD writes the file in its own time: wait a second at a time, with the UI
                ' running, until it stands whole.
                Do
                    Await Task.Delay(1000) '1000ミリ秒＝1秒待つ
                Loop Until DxfWritten(Application.StartupPath + "\DXF\Output.dxf")
                Me.Btn_Stop.Enabled = False

                ' Runs only after the poll sees a complete file, because MakeLogfileAsync loads
                ' that same file.
                Await MakeLogfileAsync()

                DGVClear(DGV_Object)
                SplitContainer3.Panel2Collapsed = True
                DGVClear(DGV_Seachtext)
                Me.ListView1.Enabled = True
                If DGV_Object.ColumnCount <> 0 Then
                    DGV_Object.Columns(0).DefaultCellStyle.BackColor = System.Drawing.Color.White
                    DGV_Object.Columns(0).HeaderText = "対象"
                End If
            End If
        End If

    End Sub

    ' True once the CAD has written the whole DXF file, which ends with EOF; until then it may be
    ' missing, short or locked.
    Private Function DxfWritten(path As String) As Boolean
        Try
            ' TrimEnd drops the trailing line break, so "EOF" must be the last text in the file.
            Return File.ReadAllText(path).TrimEnd().EndsWith("EOF")
        Catch ex As IOException
            Return False
        End Try
    End Function

    Private Async Function MakeLogfileAsync() As Task
        Dim oDoc As DxfDocument = DxfDocument.Load(System.AppDomain.CurrentDomain.BaseDirectory + "DXF\Output.dxf")

        ' Code page 932 is only available on .NET Core and later once this provider is registered.
        RegisterProvider(System.Text.CodePagesEncodingProvider.Instance)
        Dim enc As Encoding = GetEncoding(932)


        ' DxfDocument内の各エンティティの数を計算
        LineCount = oDoc.Entities.Lines.Count() ' 線の数
        CircleCount = oDoc.Entities.Circles.Count() ' 円の数
        PolylineCount = oDoc.Entities.Polylines2D.Count()
        ArcCount = oDoc.Entities.Arcs.Count() ' 円弧の数
        PointCount = oDoc.Entities.Points.Count() ' 点の数
        TextCount = oDoc.Entities.Texts.Count() ' テキストの数
        MTextCount = oDoc.Entities.MTexts.Count()

        ' 総エンティティ数と進捗状況を初期化
        TotalEntities = oDoc.Entities.Lines.Count() + oDoc.Entities.Circles.Count() + oDoc.Entities.Polylines2D.Count() + oDoc.Entities.Arcs.Count() + oDoc.Entities.Points.Count() + oDoc.Entities.Texts.Count() + oDoc.Entities.MTexts.Count()
        ProgressBar2.Maximum = TotalEntities
        ProcessedEntities = 0

        ' 各エンティティをファイルに書き込む
        Await Task.WhenAll(
            WriteLineAsync(oDoc, enc),
            WriteCircleAsync(oDoc, enc),
            WritePolylineAsync(oDoc, enc),
            WriteArcAsync(oDoc, enc),
            WritePointAsync(oDoc, enc),
            WriteTextAsync(oDoc, enc),
            WriteMTextAsync(oDoc, enc))

        With ListView1
            .Clear()
            .FullRowSelect = True '行選択
            .Columns.Add("Object", 120, HorizontalAlignment.Center)
            .Columns.Add("Data", 50, HorizontalAlignment.Right)

            ' This order must match LineCount to MTextCount and the Items(0) to Items(6) checks below.
            ' ImageIndex uses the same position.
            Dim rowDat1() As String = {"線分", "円", "ポリライン", "円弧", "点", "文字", "マルチテキスト"}
            ' The integer counts are converted to strings for the second column.
            Dim rowDat2() As String = {LineCount, CircleCount, PolylineCount, ArcCount, PointCount, TextCount, MTextCount}
            For cnt As Integer = 0 To rowDat1.Length - 1
                Dim lvi As New ListViewItem With {.Text = rowDat1(cnt)}
                lvi.SubItems.Add(rowDat2(cnt)) '同じ行、次の列のデータを追加
                .Items.Add(lvi)
                .Items(cnt).ImageIndex = cnt
            Next

            ' Nonzero counts are shown in bold blue so the entity kinds present in the drawing
            ' stand out.
            If LineCount <> 0 Then
                .Items(0).Font = New Font(Font.Name, Font.Size, FontStyle.Bold)
                .Items(0).ForeColor = System.Drawing.Color.Blue
            End If
            If CircleCount <> 0 Then
                .Items(1).Font = New Font(Font.Name, Font.Size, FontStyle.Bold)
                .Items(1).ForeColor = System.Drawing.Color.Blue
            End If
            If PolylineCount <> 0 Then
                .Items(2).Font = New Font(Font.Name, Font.Size, FontStyle.Bold)
                .Items(2).ForeColor = System.Drawing.Color.Blue
            End If
            If ArcCount <> 0 Then
                .Items(3).Font = New Font(Font.Name, Font.Size, FontStyle.Bold)
                .Items(3).ForeColor = System.Drawing.Color.Blue
            End If
            If PointCount <> 0 Then
                .Items(4).Font = New Font(Font.Name, Font.Size, FontStyle.Bold)
                .Items(4).ForeColor = System.Drawing.Color.Blue
            End If
            If TextCount <> 0 Then
                .Items(5).Font = New Font(Font.Name, Font.Size, FontStyle.Bold)
                .Items(5).ForeColor = System.Drawing.Color.Blue
            End If
            If MTextCount <> 0 Then
                .Items(6).Font = New Font(Font.Name, Font.Size, FontStyle.Bold)
                .Items(6).ForeColor = System.Drawing.Color.Blue
            End If
        End With
    End Function
End Class
#Enable Warning BC42105, BC42106
#Enable Warning IDE0051
