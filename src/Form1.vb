' Drives a running CAD program from outside through window handles and exchanges data with it
' through files in the DXF folder under the application directory. EnumWindows finds the main CAD
' window by title, and Fresh walks down from it to the command-line text control. Timer1 polls the
' window title and that control's text. A title change triggers TextBox1_TextChanged, which
' re-finds the handles and sets the state label that Btn_Start checks before it sends a selection
' command. After a DXF load, entities of one kind fill DGV_Object, and Btn_Link starts
' BackgroundWorker1, which writes the nearest text label from TEXT.txt into each object row.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports AutoUpdaterDotNET
Imports Microsoft.VisualBasic.FileIO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the nearest-text link started by Btn_Link_Click; DoWork reaches the grids only through
    ''' Me.Invoke.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Lbl_Comment As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents Btn_CsvAll As ToolStripMenuItem
    Friend WithEvents Btn_CsvSelect As ToolStripMenuItem
    Friend WithEvents Btn_Clipboard As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Btn_UpDate As Button
    Friend WithEvents UpdateTextBlock As Label
    Friend WithEvents Txt_Version As Label
    Friend WithEvents PictureBox11 As PictureBox
    Friend WithEvents Label2 As Label

    ''' <summary>
    ''' Sets up the form once, before it is first shown; the settings must be loaded before any
    ''' control state is read back by AppSettings_Save on close.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'DXFフォルダの有無確認
        If IO.Directory.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "\DXF") = False Then
            ' Other methods build paths such as \DXF\Output.dxf and \DXF\TEXT.txt on this folder,
            ' so it is created here if absent.
            IO.Directory.CreateDirectory(System.AppDomain.CurrentDomain.BaseDirectory & "\DXF")
        End If

        '設定の読み込み
        AppSettings_Load()

        ' パネルを非表示
        SplitContainer2.Panel2Collapsed = True
        SplitContainer3.Panel2Collapsed = True

        '非活性リスト
        Btn_Stop.Enabled = False
        Btn_Link.Enabled = False
        Btn_Cancel.Enabled = False
        Lbl_Percentage.Enabled = False
        Btn_Table.Enabled = False
        Lbl_Retsu.Enabled = False
        ' Inserting at index 14 places the NumericUpDown at a fixed position among the items
        ' already in ToolStrip1, so that index depends on the designer's item order.
        Dim ToolStripControlHost3 As New ToolStripControlHost(Nud_Retsu)
        ToolStrip1.Items.Insert(14, ToolStripControlHost3)
        Nud_Retsu.Enabled = False
        ListView1.Enabled = False
        Btn_Clear.Enabled = False
        Btn_DXFout.Enabled = False
        '無変化関係
        Dim ToolStripControlHost2 As New ToolStripControlHost(Chk_CadOpen)
        Dim ToolStripControlHost11 As New ToolStripControlHost(Chk_SaveAs)
        Dim ToolStripControlHost5 As New ToolStripControlHost(Chk_AutoWidth)
        Dim ToolStripControlHost6 As New ToolStripControlHost(Nud_Width)
        Dim ToolStripControlHost7 As New ToolStripControlHost(Nud_Height)
        ' The inserts run in ascending index order, so each index already counts the hosts
        ' inserted before it; reordering these lines would shift the positions.
        ToolStrip2.Items.Insert(4, ToolStripControlHost2)
        ToolStrip2.Items.Insert(5, ToolStripControlHost11)
        ToolStrip2.Items.Insert(11, ToolStripControlHost5)
        ToolStrip2.Items.Insert(13, ToolStripControlHost6)
        ToolStrip2.Items.Insert(15, ToolStripControlHost7)
        ' Mono docks a NumericUpDown's number box over its arrows; at the front of the docking order
        ' it stands beside them, as on .NET, and its centred number shows whole.
        For Each box As NumericUpDown In {Nud_Retsu, Nud_Width, Nud_Height}
            box.Controls.OfType(Of TextBox)().First().BringToFront()
        Next

        'Cadバージョン関連、ビルド日を取得
        Dim fileInfo As FileInfo = New FileInfo(AppDomain.CurrentDomain.BaseDirectory & "\ClickGET.exe")
        Dim Ver As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        Txt_Version.Text = fileInfo.LastWriteTime.ToString("yyyy/MM/dd") & "  Ver." & Ver.ToString()

        'アップデータ開始
        AutoUpdater.Start(appSettings.UpdateUrl)
        ' The handler is attached after Start; OnCheckForUpdate receives the result of this check.
        AddHandler AutoUpdater.CheckForUpdateEvent, AddressOf OnCheckForUpdate


    End Sub
    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        AppSettings_save()
    End Sub

    ''' <summary>
    ''' Maps the stored Sort value 0, 1 or 2 to the X, Y or click-order radio button; any other
    ''' value leaves all three as the designer set them.
    ''' </summary>
    Private Sub AppSettings_Load()
        LoadXml()
        If appSettings.Sort = 0 Then
            Rbt_SortX.Checked = True
        ElseIf appSettings.Sort = 1 Then
            Rbt_SortY.Checked = True
        ElseIf appSettings.Sort = 2 Then
            Rbt_SortClick.Checked = True
        End If
        Chk_CadOpen.Checked = appSettings.DXFOpen
        Chk_SaveAs.Checked = appSettings.DXFSave
        Chk_AutoWidth.Checked = appSettings.AutoWidth
        Txt_LayerMoji.Text = appSettings.Layer_S
        Txt_LayerLine.Text = appSettings.Layer_T
        Txt_Ver.Text = appSettings.Cadver
    End Sub
    ''' <summary>
    ''' Mirror of AppSettings_Load; if no sort button is checked, the previous Sort value is kept.
    ''' </summary>
    Private Sub AppSettings_Save()
        If Rbt_SortX.Checked Then
            appSettings.Sort = 0
        ElseIf Rbt_SortY.Checked Then
            appSettings.Sort = 1
        ElseIf Rbt_SortClick.Checked Then
            appSettings.Sort = 2
        End If
        appSettings.DXFOpen = Chk_CadOpen.CheckState
        appSettings.DXFSave = Chk_SaveAs.CheckState
        appSettings.AutoWidth = Chk_AutoWidth.CheckState
        appSettings.Layer_S = Txt_LayerMoji.Text
        appSettings.Layer_T = Txt_LayerLine.Text
        appSettings.Cadver = Txt_Ver.Text
        SaveXml()
    End Sub

    ''' <summary>
    ''' The CAD window may have been opened, closed or switched while this form was inactive, so the
    ''' handles are looked up again each time the form gains focus.
    ''' </summary>
    Private Sub Form1_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        Fresh()
    End Sub

    ''' <summary>
    ''' Callback for EnumWindows over top-level windows. It always returns True, so every window is
    ''' visited, and when several titles match, the last one visited ends up in Lbl_Cadapp. It
    ''' writes to the default instance of Form1 because a Shared method has no Me.
    ''' </summary>
    Private Shared Function EnumWindowCallBack(ByVal hWnd As IntPtr, ByVal lparam As IntPtr) As Boolean
        'ウィンドウのタイトルの長さを取得する
        Dim textLen As Integer = GetWindowTextLength(hWnd)

        ' Windows with an empty title are skipped without reading their text.
        If 0 < textLen Then
            'ウィンドウのタイトルを取得する
            Dim tsb As StringBuilder = New StringBuilder(textLen + 1)
            GetWindowText(hWnd, tsb, tsb.Capacity)
            ' The match is a substring test, so a title that has the version text followed by a
            ' drawing name still matches.
            Dim caption As String = "IJCAD " & Form1.Txt_Ver.Text
            If tsb.ToString().Contains(caption) Then
                Form1.Lbl_Cadapp.Text = CStr(hWnd)
                Form1.Lst_Cadapp.Items.Clear()
                Form1.Lst_Cadapp.Items.Add(tsb.ToString())
            End If

        End If

        Return True
    End Function

    'CADのウィンドウと、そのコマンドライン・コントロール・コマンドテキストのハンドルを取得する
    Private Sub Fresh()
        ' Each lookup below starts from the handle found by the previous one. If the main window
        ' is not found, Lbl_Cadapp keeps its old text, and a zero handle makes every later
        ' FindChild return zero and show 000000.
        EnumWindows(AddressOf EnumWindowCallBack, IntPtr.Zero)
        Dim hWnd As IntPtr = FindChild(New IntPtr(Long.Parse(Lbl_Cadapp.Text)), "コマンドライン", Lbl_CommandLine, Lst_CommandLine)
        ' The first child under the command-line window is taken whatever its title, and then that
        ' child's first child; Lbl_Control2 ends up holding the handle whose text Timer1 reads as
        ' the command prompt.
        hWnd = FindChild(hWnd, Nothing, Lbl_Control1, Lst_Control1)
        FindChild(hWnd, Nothing, Lbl_Control2, Lst_Control2)
    End Sub

    ' The first child window of parent titled caption (Nothing: any title), shown in lbl and lst.
    ' With none found, lbl shows 000000.
    Private Function FindChild(parent As IntPtr, caption As String, lbl As Label, lst As ListBox) As IntPtr
        Dim found As IntPtr = IntPtr.Zero
        Dim title As String = ""
        If parent <> IntPtr.Zero Then
            ' EnumChildWindows visits descendants at every depth, not only direct children;
            ' returning False from the lambda stops it at the first match, so found is the
            ' earliest window in enumeration order.
            EnumChildWindows(parent, Function(hWnd, lparam)
                                         Dim tsb As New StringBuilder(GetWindowTextLength(hWnd) + 1)
                                         GetWindowText(hWnd, tsb, tsb.Capacity)
                                         ' With caption Nothing, the first window visited matches,
                                         ' even one with an empty title.
                                         If caption IsNot Nothing AndAlso tsb.ToString() <> caption Then Return True
                                         found = hWnd
                                         title = tsb.ToString()
                                         Return False
                                     End Function, IntPtr.Zero)
        End If
        lbl.Text = If(found = IntPtr.Zero, "000000", found.ToString())
        lst.Items.Clear()
        If found <> IntPtr.Zero Then lst.Items.Add(title)
        Return found
    End Function

    ''' <summary>
    ''' Polls two texts: the main window title and the prompt text. TextBox1's TextChanged fires
    ''' only when the title actually changes, so the handle refresh and icon update run on changes
    ''' rather than on every tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        'CADのウィンドウ状態を確認する
        Dim CadTitletextLength As Integer = GetWindowTextLength(CLng(Lbl_Cadapp.Text))
        Dim CadTitlesb As StringBuilder = New StringBuilder(CadTitletextLength + 1)
        GetWindowText(CLng(Lbl_Cadapp.Text), CadTitlesb, CadTitlesb.Capacity)
        ' Lbl_CadState is set from TextBox1 so both always show the same title.
        TextBox1.Text = CadTitlesb.ToString
        Lbl_CadState.Text = TextBox1.Text '旧バージョンからの名残

        'CADのコマンド入力状態を確認する
        Dim textLen As Integer = GetWindowTextLength(CLng(Lbl_Control2.Text))
        Dim tsb As StringBuilder = New StringBuilder(textLen + 1)
        GetWindowText(CLng(Lbl_Control2.Text), tsb, tsb.Capacity)
        ' Btn_Start_Click compares this text with "コマンド: " to tell that the CAD is idle and
        ' waiting for a command.
        Txt_CommandLine.Text = tsb.ToString
    End Sub

    ''' <summary>
    ''' Classifies the CAD state from its title. An empty title means no window, a title without " -
    ''' [" means no drawing is open, and one with " - [" (the drawing name follows the bracket)
    ''' means ready; Btn_Start_Click matches these exact label strings.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Fresh()
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly() ' 自身のアセンブリを取得
        ' Each branch below shows a new icon; the one it replaces is let go.
        If Pic_CadState.Image IsNot Nothing Then Pic_CadState.Image.Dispose()
        ' When no CAD window is found, Lbl_Cadapp is reset to 000000 so later Long.Parse and CLng
        ' calls get a number.
        If TextBox1.Text = "" Then
            Lbl_CadState2.Text = "CAD not found"
            Pic_CadState.Image = New Bitmap(asm.GetManifestResourceStream("ClickGET.IJCad_g.png"))
            Lbl_Cadapp.Text = "000000"
            Lst_Cadapp.Items.Clear()
        ElseIf Not TextBox1.Text.Contains(" - [") Then
            Lbl_CadState2.Text = "File not open"
            Pic_CadState.Image = New Bitmap(asm.GetManifestResourceStream("ClickGET.IJCad_g.png"))
        ElseIf TextBox1.Text.Contains(" - [") Then
            Lbl_CadState2.Text = "Ready to GET!"
            Pic_CadState.Image = New Bitmap(asm.GetManifestResourceStream("ClickGET.IJCad.png"))
        End If
    End Sub

    ''' <summary>
    ''' Shows the averaging tab; the tab is selected whether or not the panel was collapsed, so the
    ''' Else branch only skips re-expanding it.
    ''' </summary>
    Private Sub Btn_Average_Click(sender As Object, e As EventArgs) Handles Btn_Average.Click
        ' パネルが閉じられている場合、最後に開来ないようにする
        If SplitContainer2.Panel2Collapsed Then
            SplitContainer2.Panel2Collapsed = False
            TabControl2.SelectTab("TabPage3")
        Else
            TabControl2.SelectTab("TabPage3")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as Btn_Average_Click, for the sort tab.
    ''' </summary>
    Private Sub Btn_Sort_Click(sender As Object, e As EventArgs) Handles Btn_Sort.Click
        ' パネルが閉じられている場合、最後に開来ないようにする
        If SplitContainer2.Panel2Collapsed Then
            SplitContainer2.Panel2Collapsed = False
            TabControl2.SelectTab("TabPage4")
        Else
            TabControl2.SelectTab("TabPage4")
        End If

    End Sub

    Private Sub Btn_Close_Click(sender As Object, e As EventArgs) Handles Btn_Close.Click
        ' パネルを非表示
        SplitContainer2.Panel2Collapsed = True
    End Sub

    ''' <summary>
    ''' Fresh runs first so the state label and command text reflect the CAD window as it is at the
    ''' moment of the click, not as of the last timer tick.
    ''' </summary>
    Private Sub Btn_Start_Click(sender As Object, e As EventArgs) Handles Btn_Start.Click
        Lst_Cadapp.Items.Clear()
        Fresh()
        If Lbl_CadState2.Text = "CAD not found" Then
            MessageBox.Show("CADが起動していません。", "NG", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf Lbl_CadState2.Text = "File not open" Then
            MessageBox.Show("CADファイルが開かれていません。", "NG", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf Lbl_CadState2.Text = "Ready to GET!" Then
            ' Only an idle prompt is accepted; sending the command text while another command runs
            ' would feed it into that command as input.
            If Txt_CommandLine.Text = "コマンド: " Then
                'メイン
                Btn_Stop.Enabled = True
                Dim strPath As String = Application.StartupPath & "\DXF\Output.dxf"
                If System.IO.File.Exists(strPath) = True Then
                    ' Removed before the run, so any Output.dxf present afterwards was written
                    ' during this selection.
                    System.IO.File.Delete(strPath)
                End If

                ' Get_Flag 1 marks a selection in progress; Btn_Stop_Click sets it back to 0.
                Get_Flag = 1
                'CAD情報を変数に渡す
                AcadMainHandle = New IntPtr(Long.Parse(Lbl_Cadapp.Text))
                'CADのコマンド処理に割り込んで取得処理発生
                SendAcadCommand("SETVAR" & vbCr & "SNAPMODE" & vbCr & "0" & vbCr & "LASTPOINT" & vbCr & "123,456,789" & vbCr & "SELECT" & vbCr)
                '↑CADサーバーにコマンドON SNAPMODE0の状態でSELECT
            Else
                MessageBox.Show("CAD側で別のコマンドを実行中です。" & vbCrLf & "[Esc]を押してCADをコマンド待ち状態にしてからクリックして下さい。", "Application is busy", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
    End Sub


    ''' <summary>
    ''' The handle is re-parsed here because Lbl_Cadapp may have changed since Start. Escape goes
    ''' both to the CAD through SendAcadCommand and, through SendKeys, to whichever window has
    ''' focus.
    ''' </summary>
    Private Sub Btn_Stop_Click(sender As Object, e As EventArgs) Handles Btn_Stop.Click
        AcadMainHandle = New IntPtr(Long.Parse(Lbl_Cadapp.Text))
        SendAcadCommand("{ESC}") 'clickonの前にエスケープのタイミングを合わせる
        System.Windows.Forms.SendKeys.Send("{ESC}")
        Btn_Stop.Enabled = False
        Get_Flag = 0
    End Sub

    ''' <summary>
    ''' Clears both grids after DXF_Load and collapses the link panel, so results from a previous
    ''' drawing do not stay on screen; ListView1 is enabled only once a DXF has been read.
    ''' </summary>
    Private Sub Btn_DXFLoad_Click(sender As Object, e As EventArgs) Handles Btn_DXFLoad.Click
        'DXF読み込み
        DXF_Load()

        'listview・プログレスバー初期化
        DGVClear(DGV_Object)
        SplitContainer3.Panel2Collapsed = True
        ''DGVの後処理
        DGVClear(DGV_Seachtext)

        '有効化
        ListView1.Enabled = True

        '1列目を白にする
        If DGV_Object.ColumnCount = 0 Then
        Else
            DGV_Object.Columns(0).DefaultCellStyle.BackColor = System.Drawing.Color.White
            DGV_Object.Columns(0).HeaderText = "対象"
        End If
    End Sub

    ''' <summary>
    ''' Columns are cleared before the DataSource is detached, so the grid ends with neither columns
    ''' nor rows.
    ''' </summary>
    Private Sub DGVClear(dgv As DataGridView)
        With dgv
            .Columns.Clear()
            .DataSource = Nothing
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Advances the shared counter ProcessedEntities by one; the ProgressBar rejects a Value above
    ''' Maximum, so callers must not call this more times than Maximum allows.
    ''' </summary>
    Private Sub UpdateProgress()
        ProcessedEntities += 1
        ProgressBar2.Value = ProcessedEntities
    End Sub
    '平均計算
    Private Function CalculateColumnSum(dgv As DataGridView, columnIndex As Integer) As Double
        Dim sum As Double = 0
        For Each row As DataGridViewRow In dgv.Rows
            ' 新しい行は除外
            If Not row.IsNewRow Then
                Dim cellValue = row.Cells(columnIndex).Value
                ' セルの値が数値であれば、合計に追加
                If cellValue IsNot Nothing AndAlso IsNumeric(cellValue) Then
                    sum += Convert.ToDouble(cellValue)
                End If
            End If
        Next
        Return sum
    End Function

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        'DataGrid_Objectテーブルを作成(Pointは？)
        If ListView1.SelectedItems.Count > 0 Then
            ' List positions map to entity kinds in this order: 0 line, 1 circle, 2 polyline, 3
            ' arc, 4 point, 5 text, 6 multiline text. Link is enabled only for circle, polyline
            ' and point, and Table only for the two text kinds.
            Select Case ListView1.SelectedItems(0).Index
                Case 0
                    DataGrid_Line()
                    Btn_Link.Enabled = False
                    Btn_Table.Enabled = False
                Case 1
                    DataGrid_Circle()
                    Btn_Link.Enabled = True
                    Btn_Table.Enabled = False
                Case 2
                    DataGrid_Polyline()
                    Btn_Link.Enabled = True
                    Btn_Table.Enabled = False
                Case 3
                    DataGrid_Arc()
                    Btn_Link.Enabled = False
                    Btn_Table.Enabled = False
                Case 4
                    DataGrid_Point()
                    Btn_Link.Enabled = True
                    Btn_Table.Enabled = False
                Case 5
                    DataGrid_Text()
                    Btn_Link.Enabled = False
                    Btn_Table.Enabled = True
                Case 6
                    DataGrid_MText()
                    Btn_Link.Enabled = False
                    Btn_Table.Enabled = True
            End Select

            'Lineは柱データを持たないのでDGVの後処理
            SplitContainer3.Panel2Collapsed = True
            Lbl_Retsu.Enabled = False
            Nud_Retsu.Enabled = False

            'listview・プログレスバー初期化
            ProgressBar1.Value = 0
            Lbl_Percentage.Text = "0%"
            ''DGVの後処理
            DGVClear(DGV_Seachtext)
        End If

    End Sub

    '進捗表示
    Private Sub UpdateProgressBar(currentLine As Integer)
        ' 進捗バーの更新（任意のタイミングで）
        If currentLine >= ProgressBar2.Minimum AndAlso currentLine <= ProgressBar2.Maximum Then
            ProgressBar2.Value = currentLine
        End If
    End Sub

    '単純紐リンク処理
    Private Sub Btn_Link_Click(sender As Object, e As EventArgs) Handles Btn_Link.Click
        ' A link still running keeps its tables and its worker.
        If BackgroundWorker1.IsBusy Then Return
        ' On .NET Core and later, code page 932 is available only after this provider is
        ' registered, so the order of these two lines matters.
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Dim sjisEnc As Encoding = Encoding.GetEncoding(932) 'Shift_JisはEncoding.GetEncoding(932)
        Dim TextPath As String = System.AppDomain.CurrentDomain.BaseDirectory & "\DXF\TEXT.txt"

        ' ファイルをShift-JIS形式で開く
        Dim Chk_Text As Integer
        Using sr As New StreamReader(TextPath, sjisEnc)
            ' The first line of TEXT.txt holds the text count as a number; 0 means the drawing has
            ' no text objects and no link is run.
            Chk_Text = sr.ReadLine()
        End Using
        SplitContainer3.Panel2Collapsed = False
        If Chk_Text = 0 Then
            Lbl_Comment.Text = "【Text Link】 「文字」オブジェクトがありません。"
        Else
            Dim alldata_T As DataTable = New DataTable
            alldata_T.Columns.Add(New DataColumn("対象"))
            alldata_T.Columns.Add(New DataColumn("X", GetType(Double)))
            alldata_T.Columns.Add(New DataColumn("Y", GetType(Double)))
            alldata_T.Columns.Add(New DataColumn("テキスト"))

            Try
                ' A second reader reopens the file from the start, so the ReadFields call below
                ' skips the same count line that was just read.
                Using parser As New TextFieldParser(TextPath, sjisEnc)
                    ' 読み込む列に関する設定 
                    parser.TextFieldType = FieldType.Delimited
                    ' 読み込み時の区切り記号を設定 
                    Dim delimiter() As String = {","}
                    parser.SetDelimiters(delimiter)
                    parser.TrimWhiteSpace = False
                    ' 「"」で囲われたセルがあった場合、「"」を除去する
                    parser.HasFieldsEnclosedInQuotes = True
                    ' 先頭行をスキップする
                    parser.ReadFields()
                    ' 1行ずつテキストファイルを読み込み
                    Dim dr As DataRow
                    While Not parser.EndOfData
                        dr = alldata_T.NewRow()
                        ' Fields are assigned by position: label, X, Y, text. The X and Y strings
                        ' are converted to Double by the typed columns, and if any record throws,
                        ' the empty Catch keeps the rows added before it.
                        dr.ItemArray = parser.ReadFields()
                        alldata_T.Rows.Add(dr)
                    End While
                    parser.Close()
                End Using
            Catch ex As Exception
            End Try

            DGV_Seachtext.DataSource = alldata_T
            DGV_Seachtext.Columns("X").DefaultCellStyle.Format = "0.000"
            DGV_Seachtext.Columns("Y").DefaultCellStyle.Format = "0.000"
            DGV_Seachtext.Columns("X").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV_Seachtext.Columns("Y").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            BackgroundWorker1.WorkerReportsProgress = True
            BackgroundWorker1.WorkerSupportsCancellation = True
            Btn_Cancel.Enabled = True
            Lbl_Percentage.Enabled = True
            ' ReportProgress is called with row indexes 0 to RowCount − 1, so Maximum is set to
            ' the last index; for 5 object rows the bar runs 0 to 4.
            ProgressBar1.Maximum = DGV_Object.RowCount - 1
            ' Only the header caption changes; the column stays named 対象, which is what DoWork
            ' looks up.
            DGV_Object.Columns(0).HeaderText = "テキスト"
            BackgroundWorker1.RunWorkerAsync()
        End If

    End Sub

    ''' <summary>
    ''' For every object row, all text rows are searched for the nearest one, and its label is
    ''' written into the object row. The work takes time proportional to object rows times text
    ''' rows. Cancellation is checked once per object row, so a cancel waits for the current row's
    ''' search to finish.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim row_T As Integer
        ' For every object row, scan all text rows and write the closest label into that row. Cost
        ' grows as object rows times text rows. The grids are read, as written, on the UI thread.
        For row_T = 0 To CInt(Me.Invoke(Function() DGV_Object.RowCount)) - 1
            ' Declared inside the loop but reset at rowR = 0 for each object row, so no distance
            ' carries over from the previous row.
            Dim r_Distance As Double
            Dim Nearest_Text As Integer

            Me.Invoke(Sub()
                          Dim m_X As Double = DGV_Object.Rows(row_T).Cells("X").Value
                          Dim m_Y As Double = DGV_Object.Rows(row_T).Cells("Y").Value

                          For rowR = 0 To DGV_Seachtext.RowCount - 1
                              Dim r_X As Double = DGV_Seachtext.Rows(rowR).Cells("X").Value
                              Dim r_Y As Double = DGV_Seachtext.Rows(rowR).Cells("Y").Value
                              Dim Distance As Double = Math.Sqrt((r_X - m_X) ^ 2 + (r_Y - m_Y) ^ 2)
                              ' The first text row seeds the minimum. The strict > below keeps the
                              ' earliest row on ties: for an object at (0,0) and texts at (3,4)
                              ' and (4,3), both distances are 5 and the first text is chosen.
                              If rowR = 0 Then
                                  r_Distance = Distance
                                  Nearest_Text = rowR
                              End If
                              If r_Distance > Distance Then
                                  r_Distance = Distance
                                  Nearest_Text = rowR
                              End If


                          Next
                      End Sub)
            ' キャンセルが要求された場合の対応
            If BackgroundWorker1.CancellationPending Then
                ' Setting e.Cancel reports the run as cancelled; the rows already written keep
                ' their linked labels.
                e.Cancel = True
                Exit For
            Else
                ' 進捗状況を報告
                BackgroundWorker1.ReportProgress(row_T)
                ' Cells are looked up by column name, so the header text change to テキスト does not
                ' affect this lookup.
                ' UI スレッドで処理を実行する
                Me.Invoke(Sub()
                              ' The label comes from the テキスト column of the nearest text row; the
                              ' Lavender background marks which object rows this run has filled.
                              DGV_Object.Rows(row_T).Cells("対象").Value = DGV_Seachtext.Rows(Nearest_Text).Cells("テキスト").Value
                              DGV_Object.Rows(row_T).Cells("対象").Style.BackColor = Color.Lavender
                          End Sub)
            End If

        Next

    End Sub


End Class
