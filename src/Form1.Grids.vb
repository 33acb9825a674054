' Handles the form's grid work: progress and cancellation for the Text Link background worker,
' rearranging TEXT or MTEXT strings into a table with a chosen column count, the right-click menu
' for copying or CSV export, Ctrl+wheel view switching for ListView1, row-number painting, and
' pasting tab-separated clipboard text into DGV_DXFout. The table rebuild writes the strings to a
' temporary quoted CSV file and reads it back with TextFieldParser, so both steps must agree on
' quoting. The context menu's Opening handler stores the clicked grid in RclickDGV, and the copy
' and export buttons act on whatever grid it last recorded.
Imports System.Runtime.InteropServices
Imports System.Text
Imports static_lib
Imports netDxf
Imports netDxf.Entities
Imports netDxf.Tables
Imports netDxf.Blocks
Imports netDxf.Objects
Imports netDxf.Header
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.CompilerServices
Imports System.Drawing.Drawing2D
Imports AutoUpdaterDotNET
Imports System.ComponentModel


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "プロパティとか"
    ''' <summary>
    ''' Set each time ContextMenuStrip1 opens, and read by the clipboard and CSV buttons, so those
    ''' buttons act on the grid the menu was last opened over.
    ''' </summary>
    Dim RclickDGV As DataGridView

#End Region

#Region "バックグラウンドタスク　TextLink"

    'プログレスバーの状態とテキストを変更する処理
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' ProgressPercentage is compared with ProgressBar1.Maximum as a raw count, so the bar's
        ' Maximum need not be 100.
        If Me.ProgressBar1.Value < e.ProgressPercentage Then

            ' Setting one past the target and then stepping back lets the bar draw the new value
            ' at once; the Windows progress bar animates increases but draws decreases
            ' immediately.
            If e.ProgressPercentage < Me.ProgressBar1.Maximum Then
                Me.ProgressBar1.Value = e.ProgressPercentage + 1
                Me.ProgressBar1.Value = e.ProgressPercentage
            Else
                ' At the top of the range, value + 1 would exceed Maximum, so Maximum is raised by
                ' one for the trick and restored afterwards.
                Me.ProgressBar1.Maximum += 1
                Me.ProgressBar1.Value = e.ProgressPercentage + 1
                Me.ProgressBar1.Value = e.ProgressPercentage
                Me.ProgressBar1.Maximum -= 1
            End If
        Else
            Me.ProgressBar1.Value = e.ProgressPercentage
        End If
        Me.Lbl_Comment.Text = "【Text Link】 座標が近い「文字」オブジェクトを検索しています..."
        ' Percentage of Maximum, rounded with Math.Round; for example 50 out of a Maximum of 200
        ' shows 25%.
        Me.Lbl_Percentage.Text = CStr(Math.Round(e.ProgressPercentage / ProgressBar1.Maximum * 100)) & "%"
    End Sub

    '処理を終えたときに呼ばれる処理
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        'キャンセルされたか調べる
        If e.Cancelled Then
            ' A cancelled run resets the bar and label to zero instead of leaving the partial
            ' progress showing.
            Me.ProgressBar1.Value = 0
            Me.Lbl_Percentage.Text = "0%"
            Me.Lbl_Comment.Text = "【Text Link】 座標が近い「文字」オブジェクトとリンクしました。途中で中断しました。"
        Else
            Me.Lbl_Comment.Text = "【Text Link】 座標が近い「文字」オブジェクトとリンクしました。"
        End If
        Me.Btn_Cancel.Enabled = False
        Me.Lbl_Percentage.Enabled = False
    End Sub

    'キャンセルボタン。処理の中止
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        ' CancelAsync only asks for cancellation; the worker has to check CancellationPending
        ' itself, and RunWorkerCompleted then sees e.Cancelled.
        If (Me.BackgroundWorker1.IsBusy = True) Then
            ' 処理を中止する
            Me.BackgroundWorker1.CancelAsync()
        End If
    End Sub

#End Region

#Region "表形式"

    '表形式に整列ボタン
    Private Sub Btn_Table_Click(sender As Object, e As EventArgs) Handles Btn_Table.Click
        ' Opens the lower panel that holds DGV_Seachtext and the column-count control before the
        ' table is built into it.
        Me.SplitContainer3.Panel2Collapsed = False
        Me.Lbl_Retsu.Enabled = True
        Me.Nud_Retsu.Enabled = True

        Me.Lbl_Comment.Text = "【表形式】 Cadの表からGETした場合、列数を指定することで表形式に並び替えができます。"

        ''書き出し・読み込み
        Table_Change()
    End Sub
    ''' <summary>
    ''' Rebuilds DGV_Seachtext from the "テキスト" column of DGV_Object, Nud_Retsu cells per row. The
    ''' selected ListView1 item picks the branch: index 5 writes TEXT_Grid.txt, index 6 writes
    ''' MULTI_TEXT_Grid.txt, and any other index, or no selection (index 0), does nothing.
    ''' </summary>
    Private Sub Table_Change()

        'オブジェクト種類名はTEXTもしくはMTEXT
        'テキスト列に表示順に並び替えした文字列が格納されていることが条件

        Dim Enc As Encoding
        Dim Index As Integer = 0

        ''CSV読込用のエンコーディング設定(Windows用)
        System.Text.Encoding.RegisterProvider(System.Text.CodePagesEncodingProvider.Instance)

        ' Code page 932 is only available after the CodePagesEncodingProvider registration above;
        ' the same encoding is used both to write and to read the temporary file.
        Enc = System.Text.Encoding.GetEncoding(932)
        If ListView1.SelectedItems.Count > 0 Then
            Index = ListView1.SelectedItems.Item(0).Index()
        End If

        '種類がTEXT
        If Index = 5 Then

            ' Temporary file under the application's DXF folder; it is overwritten on every
            ' rebuild.
            Dim filePath As String = System.AppDomain.CurrentDomain.BaseDirectory & "\DXF\TEXT_Grid.txt"

            If Me.DGV_Object.RowCount = 0 Then
                Lbl_Comment.Text = "【表形式】 「文字」オブジェクトがありません。"
                Return
            End If

            'タグを区切りに格納してCSV書き出し

            Dim dt As DataTable

            ' The grid may be bound to a DataView or directly to a DataTable; either way the
            ' underlying table is found so its DefaultView can be sorted.
            Dim source = Me.DGV_Object.DataSource
            Dim Texttable As DataTable = Nothing

            'データソースの型をチェック
            If TypeOf source Is DataView Then
                '派生クラスの場合
                Texttable = CType(source, DataView).Table
            ElseIf TypeOf source Is DataTable Then
                '元のクラスの場合
                Texttable = CType(source, DataTable)
            End If

            '並び替え Y座標で降列 X座標で昇列
            Texttable.DefaultView.Sort = "Y Desc , X Asc"


            ' Rows are read from DGV_Object in its displayed order, so the Y-descending,
            ' X-ascending sort shows up here only when the grid displays the table's default view.
            Dim sw As New System.IO.StreamWriter(filePath, False, Enc)

            For j As Integer = 1 To Me.DGV_Object.RowCount

                If (j Mod Nud_Retsu.Value) = 0 Then
                    '「値,」
                    sw.Write(ControlChars.Quote & Replace(Me.DGV_Object.Rows(j - 1).Cells("テキスト").Value, ControlChars.Quote, ControlChars.Quote & ControlChars.Quote) _
                             & ControlChars.Quote)
                    '改行
                    sw.Write(ControlChars.CrLf)
                ElseIf (j Mod Nud_Retsu.Value) <> 0 Then
                    '「値,」
                    sw.Write(ControlChars.Quote & Replace(Me.DGV_Object.Rows(j - 1).Cells("テキスト").Value, ControlChars.Quote, ControlChars.Quote & ControlChars.Quote) _
                             & ControlChars.Quote)
                    '区切り
                    sw.Write(","c)
                End If
            Next
            sw.Close()

            ' Existing contents of the target grid are cleared before the new table is bound.
            DGVClear(DGV_Seachtext)

            dt = New DataTable

            '列数をData Gridの値から決定
            Dim Columns_index As Integer = System.Convert.ToInt32(Nud_Retsu.Value - 1)

            ' Nud_Retsu = 3 gives Columns_index 2, so columns 列1, 列2 and 列3 are created.
            For i As Integer = 0 To Columns_index

                dt.Columns.Add(New DataColumn("列" & i + 1))

            Next

            Dim row As DataRow

            Try
                ' HasFieldsEnclosedInQuotes undoes the quote doubling done while writing, so
                ' commas, quotes and line breaks inside a text value come back as one field.
                Using parser As New TextFieldParser(filePath, Enc)
                    parser.TextFieldType = FieldType.Delimited
                    parser.SetDelimiters(",")

                    '空白文字のTriml無し
                    parser.TrimWhiteSpace = False
                    '""のときのエスケープ
                    parser.HasFieldsEnclosedInQuotes = True

                    ' Each parsed line becomes one DataRow; a line shorter than the column count
                    ' leaves the remaining cells empty.
                    While parser.EndOfData = False
                        row = dt.NewRow()
                        row.ItemArray = parser.ReadFields()

                        dt.Rows.Add(row)
                    End While

                    parser.Close()
                End Using

            Catch ex As Exception
            End Try

            ' Any parse error is swallowed by the empty Catch above, so the grid receives whatever
            ' rows were added before the failure.
            Me.DGV_Seachtext.DataSource = dt


        ElseIf Index = 6 Then '種類MTEXT

            ' Same steps as the TEXT branch, but with its own file name and message.
            Dim filePath As String = System.AppDomain.CurrentDomain.BaseDirectory & "\DXF\MULTI_TEXT_Grid.txt"

            If Me.DGV_Object.RowCount = 0 Then
                Lbl_Comment.Text = "【表形式】 「マルチテキスト」オブジェクトがありません。"
                Return
            End If

            'タグを区切りに格納してCSV書き出し

            Dim dt As DataTable

            Dim source = Me.DGV_Object.DataSource
            Dim Texttable As DataTable = Nothing

            'データソースの型をチェック
            If TypeOf source Is DataView Then
                '派生クラスの場合
                Texttable = CType(source, DataView).Table
            ElseIf TypeOf source Is DataTable Then
                '元のクラスの場合
                Texttable = CType(source, DataTable)
            End If

            '並び替え Y座標で降列 X座標で昇列
            Texttable.DefaultView.Sort = "Y Desc , X Asc"

            Dim sw As New System.IO.StreamWriter(filePath, False, Enc)

            For j As Integer = 1 To Me.DGV_Object.RowCount

                If (j Mod Nud_Retsu.Value) = 0 Then
                    '「値,」
                    sw.Write(ControlChars.Quote & Replace(Me.DGV_Object.Rows(j - 1).Cells("テキスト").Value, ControlChars.Quote, ControlChars.Quote & ControlChars.Quote) _
                             & ControlChars.Quote)
                    '改行
                    sw.Write(ControlChars.CrLf)
                ElseIf (j Mod Nud_Retsu.Value) <> 0 Then
                    '「値,」
                    sw.Write(ControlChars.Quote & Replace(Me.DGV_Object.Rows(j - 1).Cells("テキスト").Value, ControlChars.Quote, ControlChars.Quote & ControlChars.Quote) _
                             & ControlChars.Quote)
                    '区切り
                    sw.Write(","c)
                End If
            Next
            sw.Close()

            DGVClear(DGV_Seachtext)

            dt = New DataTable

            '列数をData Gridの値から決定
            Dim Columns_index As Integer = System.Convert.ToInt32(Nud_Retsu.Value - 1)

            For i As Integer = 0 To Columns_index

                dt.Columns.Add(New DataColumn("列" & i + 1))

            Next

            Dim row As DataRow

            Try
                Using parser As New TextFieldParser(filePath, Enc)
                    parser.TextFieldType = FieldType.Delimited
                    parser.SetDelimiters(",")

                    '空白文字のTriml無し
                    parser.TrimWhiteSpace = False
                    '""のときのエスケープ
                    parser.HasFieldsEnclosedInQuotes = True

                    While parser.EndOfData = False
                        row = dt.NewRow()
                        row.ItemArray = parser.ReadFields()

                        dt.Rows.Add(row)
                    End While

                    parser.Close()
                End Using

            Catch ex As Exception
            End Try

            Me.DGV_Seachtext.DataSource = dt

            ' Only this branch turns on cell wrapping, so multi-line MTEXT values are shown on
            ' several lines.
            Me.DGV_Seachtext.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        End If

    End Sub
    Private Sub Nud_Retsu_ValueChanged(sender As Object, e As EventArgs) Handles Nud_Retsu.ValueChanged
        ' Changing the column count rebuilds the table at once, rewriting and rereading the
        ' temporary file each time.
        Table_Change()
    End Sub

#End Region


#Region "ContextMenuStrip1_Opening"
    'CsVコピー対策

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Dim rclickMenu As ContextMenuStrip
        rclickMenu = CType(sender, ContextMenuStrip)
        '右クリックされたコントロールを取得する
        RclickDGV = CType(rclickMenu.SourceControl, DataGridView)

        ' The three export items are disabled for an empty grid, since there would be nothing to
        ' copy or save.
        If RclickDGV.RowCount = 0 Then
            Btn_Clipboard.Enabled = False
            Btn_CsvAll.Enabled = False
            Btn_CsvSelect.Enabled = False
        Else
            Btn_Clipboard.Enabled = True
            Btn_CsvAll.Enabled = True
            Btn_CsvSelect.Enabled = True
        End If

    End Sub

    Private Sub Btn_Clipboard_Click(sender As Object, e As EventArgs) Handles Btn_Clipboard.Click
        'クリップボードへコピー（クリップボードをクリア)
        Clipboard.Clear()
        ' GetClipboardContent copies the currently selected cells according to the grid's
        ' ClipboardCopyMode.
        Clipboard.SetDataObject(RclickDGV.GetClipboardContent())
    End Sub

    Private Sub Btn_CsvAll_Click(sender As Object, e As EventArgs) Handles Btn_CsvAll.Click

        ' SaveFileDialogクラスのインスタンスを作成
        Dim sfd As New SaveFileDialog()

        ' ファイル名のデフォルト値
        sfd.FileName = "CsvExport_" & Format(Now, "yyyyMMddHHmmss")
        ' デフォルトのフォルダを指定
        sfd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        ' [ファイルの種類]で表示される選択肢を指定
        sfd.Filter = "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
        '[ファイルの種類]ではじめに選択されるものを指定
        sfd.FilterIndex = 1
        ' タイトルを設定
        sfd.Title = "名前をつけて保存"
        ' ダイアログを閉じる前に現在のディレクトリを復元する
        sfd.RestoreDirectory = True

        ' ダイアログを表示する
        If sfd.ShowDialog() = DialogResult.OK Then

            ' DataGridView のデータをCSV形式で書き出す

            Dim csvContent As New StringBuilder()

            ' ヘッダー行の書き込み
            Dim headerRow As IEnumerable(Of String) = RclickDGV.Columns.Cast(Of DataGridViewColumn)().Select(Function(column) CsvField(column.HeaderText))
            ' Header texts are taken from every column in the Columns collection, hidden ones
            ' included, escaped by CsvField.
            csvContent.AppendLine(String.Join(",", headerRow))

            ' データ行の書き込み
            For Each row As DataGridViewRow In RclickDGV.Rows
                ' The blank new-row placeholder of an editable grid is skipped; a Nothing cell
                ' value becomes an empty field.
                If Not row.IsNewRow Then
                    Dim dataRow As IEnumerable(Of String) = row.Cells.Cast(Of DataGridViewCell)().Select(Function(cell) CsvField(If(cell.Value IsNot Nothing, cell.Value.ToString(), "")))
                    csvContent.AppendLine(String.Join(",", dataRow))
                End If
            Next

            Try
                ' 文字コードを指定する
                System.Text.Encoding.RegisterProvider(System.Text.CodePagesEncodingProvider.Instance)
                ' Written in code page 932 rather than UTF-8; AppendLine ends each line with
                ' Environment.NewLine, which is CRLF on Windows.
                Dim enc As Encoding = System.Text.Encoding.GetEncoding(932)

                ' 改行コードをデフォルトのCRLFに設定
                Using writer As New System.IO.StreamWriter(sfd.FileName, False, enc)
                    writer.Write(csvContent.ToString())
                End Using
                MessageBox.Show("Data saved to CSV successfully.")
            Catch ex As Exception
                MessageBox.Show($"Error saving file: {ex.Message}")
            End Try

        End If

    End Sub

    ' A CSV field: quoted, with its quotes doubled, when it holds a comma, a quote or a line break.
    Private Function CsvField(value As String) As String
        ' For example abc is returned unchanged, while a"b becomes "a""b" and x,y becomes "x,y".
        If value.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return value
        Return ControlChars.Quote & value.Replace(ControlChars.Quote, ControlChars.Quote & ControlChars.Quote) & ControlChars.Quote
    End Function

    ''' <summary>
    ''' Saves only the selected cells by going through the clipboard: the selection is copied, the
    ''' CSV format is read back, and the text is written to the chosen file. The user's previous
    ''' clipboard contents are replaced as a result.
    ''' </summary>
    Private Sub Btn_CsvSelect_Click(sender As Object, e As EventArgs) Handles Btn_CsvSelect.Click

        ' SaveFileDialogクラスのインスタンスを作成
        Dim sfd As New SaveFileDialog()

        ' ファイル名のデフォルト値
        sfd.FileName = "CsvExport_" & Format(Now, "yyyyMMddHHmmss")
        ' デフォルトのフォルダを指定
        sfd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        ' [ファイルの種類]で表示される選択肢を指定
        sfd.Filter = "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
        '[ファイルの種類]ではじめに選択されるものを指定
        sfd.FilterIndex = 1
        ' タイトルを設定
        sfd.Title = "名前をつけて保存"
        ' ダイアログを閉じる前に現在のディレクトリを復元する
        sfd.RestoreDirectory = True

        ' ダイアログを表示する
        If sfd.ShowDialog() = DialogResult.OK Then
            'クリップボードへコピー（クリップボードをクリア)
            Clipboard.Clear()
            Clipboard.SetDataObject(RclickDGV.GetClipboardContent())

            ' The CSV clipboard format can come back either as a MemoryStream or as a String, so
            ' both cases are handled below.
            Dim clipboardData As IDataObject = Clipboard.GetDataObject()

            ' 文字コードを指定する
            System.Text.Encoding.RegisterProvider(System.Text.CodePagesEncodingProvider.Instance)
            Dim enc As Encoding = System.Text.Encoding.GetEncoding(932)

            Try
                If clipboardData IsNot Nothing Then
                    ' クリップボード上のデータをストリームで取得
                    Dim csvdata As Object = clipboardData.GetData(DataFormats.CommaSeparatedValue)

                    If TypeOf csvdata Is System.IO.MemoryStream Then
                        Dim rawData As System.IO.MemoryStream = DirectCast(csvdata, System.IO.MemoryStream)
                        ' Stream bytes are decoded with Encoding.Default and then re-encoded in
                        ' code page 932 when written.
                        Dim csvString As String = System.Text.Encoding.Default.GetString(rawData.ToArray())
                        ' 例: 値を使用するか、ファイルへの書き込みなど
                        Using sw1 As New System.IO.StreamWriter(sfd.FileName, False, enc) '指定したパスに、指定したエンコードでファイルを作成
                            ' WriteLine adds a final line break after the clipboard text.
                            sw1.WriteLine(csvString)
                            'ファイルを閉じる
                            sw1.Close()
                        End Using

                    ElseIf TypeOf csvdata Is String Then
                        ' データがテキスト形式の場合
                        Dim csvString As String = DirectCast(csvdata, String)

                        ' 例: 値を使用するか、ファイルへの書き込みなど
                        Using sw1 As New System.IO.StreamWriter(sfd.FileName, False, enc) '指定したパスに、指定したエンコードでファイルを作成
                            sw1.WriteLine(csvString)

                            'ファイルを閉じる
                            sw1.Close()
                        End Using

                    End If
                End If
            Catch ex As Exception
                ' If the CSV data is neither a stream nor a string, no file is written and no
                ' message is shown.
                MessageBox.Show($"Error saving file: {ex.Message}")
            End Try

        End If

    End Sub

#End Region

#Region "ListView表示切替"

    'Ctrl+ホイールでリストビューの表示形式を切り替える
    Private Sub ListView1_MouseWheel(sender As Object, e As MouseEventArgs) Handles ListView1.MouseWheel
        ' Ctrl with the wheel cycles the view: scrolling up goes Tile, LargeIcon, SmallIcon, List,
        ' Details and back to Tile; scrolling down runs the same cycle backwards.
        If My.Computer.Keyboard.CtrlKeyDown Then
            If e.Delta > 0 Then
                If ListView1.View = View.Tile Then
                    ListView1.View = View.LargeIcon
                ElseIf ListView1.View = View.LargeIcon Then
                    ListView1.View = View.SmallIcon
                ElseIf ListView1.View = View.SmallIcon Then
                    ListView1.View = View.List
                ElseIf ListView1.View = View.List Then
                    ListView1.View = View.Details
                ElseIf ListView1.View = View.Details Then
                    ListView1.View = View.Tile
                End If
            ElseIf e.Delta < 0 Then
                If ListView1.View = View.Tile Then
                    ListView1.View = View.Details
                ElseIf ListView1.View = View.Details Then
                    ListView1.View = View.List
                ElseIf ListView1.View = View.List Then
                    ListView1.View = View.SmallIcon
                ElseIf ListView1.View = View.SmallIcon Then
                    ListView1.View = View.LargeIcon
                ElseIf ListView1.View = View.LargeIcon Then
                    ListView1.View = View.Tile
                End If
            End If
        End If
    End Sub

#End Region

#Region "テーブルにマウスカーソル位置の値+行番号"

    '右クリックしたセルを選択状態にする
    Private Sub DGV_Object_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV_Object.CellMouseDown, DGV_Seachtext.CellMouseDown
        ' Header cells (index −1) are ignored so that right-clicking a header does not try to
        ' select a cell.
        If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then
            If e.Button = MouseButtons.Right Then
                ' sender is indexed late-bound as a DataGridView, which works because the handler
                ' is attached only to the two grids.
                Dim c = sender(e.ColumnIndex, e.RowIndex)
                ' An already selected cell keeps the existing multi-cell selection, so
                ' right-clicking inside a selection copies or exports all of it.
                If Not c.Selected Then
                    c.DataGridView.ClearSelection()
                    c.DataGridView.CurrentCell = c
                    c.Selected = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws a one-based row number, right-aligned, in the row header of each of the three grids
    ''' after the row is painted.
    ''' </summary>
    Private Sub DataGridView_RowPostPaint(ByVal sender As Object,
ByVal e As DataGridViewRowPostPaintEventArgs) _
Handles DGV_Seachtext.RowPostPaint, DGV_Object.RowPostPaint, DGV_DXFout.RowPostPaint
        '行番号を描画する範囲を決定する
        'e.RowBoundsは行ヘッダーに表示されている範囲を返す
        Dim rect As New Rectangle(
            e.RowBounds.Location.X,
            e.RowBounds.Location.Y,
            DGV_Object.RowHeadersWidth - 4,
            e.RowBounds.Height)
        '描画するフォントフラグを設定する
        Dim flags As TextFormatFlags = _
TextFormatFlags.Right Or TextFormatFlags.VerticalCenter
        Using font As New Font("Meiryo UI", 9.0F)
            ' The width comes from DGV_Object's RowHeadersWidth for all three grids, minus 4
            ' pixels of right padding.
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(),
                font, rect,
                e.InheritedRowStyle.ForeColor, flags)
        End Using
    End Sub

#End Region

#Region "Paste"
    '貼り付けボタン
    Private Sub Btn_Paste_Click(sender As Object, e As EventArgs) Handles Btn_Paste.Click

        '選択されているデータをクリア
        DGVClear(DGV_DXFout)

        '貼り付け
        Dim makeReader As New System.IO.StringReader(Clipboard.GetText)
        ' Clipboard text is read twice: makeReader takes only the first line to size the columns,
        ' and reader then rereads from the start, so the first line also becomes the first data
        ' row.
        Dim firstStr As String

        DGV_DXFout.Columns.Clear()

        firstStr = makeReader.ReadLine()

        ' VB treats a string compared with Nothing as empty, so an empty clipboard or an empty
        ' first line leaves the grid without columns and does nothing more.
        If firstStr <> Nothing Then

            Dim Retsu_StrList() As String = firstStr.Split(vbTab)

            Dim Retsu_Index As Integer = 0
            For Each Retsu_Strings As String In Retsu_StrList
                Retsu_Index = Retsu_Index + 1
                ' The column count is the number of tab-separated fields in the first line; each
                ' column's name is its 1-based number and its header comes from Alpha.
                DGV_DXFout.Columns.Add(Retsu_Index, Alpha(Retsu_Index))
            Next

            Dim reader As New System.IO.StringReader(Clipboard.GetText)

            While (True)
                firstStr = reader.ReadLine()
                ' An empty line also ends the loop, so rows after a blank line in the pasted text
                ' are not added.
                If firstStr = Nothing Then
                    Exit While
                End If
                Dim StrList() As String = firstStr.Split(vbTab)
                DGV_DXFout.Rows.Add(StrList)
            End While

            reader.Close()
            makeReader.Close()

            For Each column As DataGridViewColumn In DGV_DXFout.Columns
                ' Sorting is turned off for every column, and headers are centred.
                column.SortMode = DataGridViewColumnSortMode.[NotSortable]
                column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next

            'セル右詰め
            DGV_DXFout.SelectAll()
            '数値かどうか調べて文字の位置を指定する
            Dim tmp As Decimal = 0
            ' All cells are selected only so SelectedCells visits each one; the selection is
            ' cleared afterwards.
            For Each c As DataGridViewCell In DGV_DXFout.SelectedCells
                ' A value that parses as Decimal is right-aligned, anything else left-aligned; an
                ' empty or Nothing cell fails the parse and is left-aligned.
                If Decimal.TryParse(DGV_DXFout.Item(c.ColumnIndex, c.RowIndex).Value, tmp) Then

                    '数値の場合右寄せ
                    DGV_DXFout.Item(c.ColumnIndex, c.RowIndex).Style.Alignment =
                        DataGridViewContentAlignment.MiddleRight
                Else

                    '数値ではない場合左寄せ
                    DGV_DXFout.Item(c.ColumnIndex, c.RowIndex).Style.Alignment =
                DataGridViewContentAlignment.MiddleLeft
                End If
            Next
            DGV_DXFout.ClearSelection()

            ' A fixed-pitch font for the cells keeps the characters of right-aligned numbers lined
            ' up.
            DGV_DXFout.DefaultCellStyle.Font = New System.Drawing.Font("MS Gothic", 9)
            DGV_DXFout.ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font("Meiryo UI", 9)

            '列の幅を自動調整する
            If Chk_AutoWidth.Checked Then
                DGV_DXFout.AutoSizeColumnsMode = _
    DataGridViewAutoSizeColumnsMode.AllCells
                ' AllCells measures each column to its content, 10 pixels are added as padding,
                ' and the mode is reset to None so the widths stay fixed and can be resized by
                ' hand.
                With DGV_DXFout
                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
                    For Each column As DataGridViewColumn In .Columns
                        column.Width += 10
                    Next
                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                End With
            End If

            ' The output and clear buttons are enabled only when at least one row was pasted.
            If DGV_DXFout.RowCount <> 0 Then
                Me.Btn_DXFout.Enabled = True
                Me.Btn_Clear.Enabled = True
            End If

        End If


    End Sub
#End Region


End Class
