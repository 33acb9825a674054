Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic.FileIO

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Field order and types follow the Win32 COPYDATASTRUCT layout used with WM_COPYDATA, so
    ''' reordering or retyping the fields breaks marshaling.
    ''' </summary>
    Public Structure COPYDATASTRUCT
        Public dwData As IntPtr
        Public cbData As Integer
        Public lpData As IntPtr
    End Structure

    Public Delegate Function EnumWindowsDelegate(hWnd As IntPtr, lparam As IntPtr) As Boolean
    Public Delegate Function EnumWindowProcess(Handle As IntPtr, Parameter As IntPtr) As Boolean

    Private Async Sub DataGrid_Text()

        'ファイルの読み込み処理
        Dim file_path As String = System.AppDomain.CurrentDomain.BaseDirectory & "\DXF\TEXT.txt"

        ' 非同期にファイルの行数を取得
        Dim lineCount As Integer = Await GetLineCountAsync(file_path)

        Dim dt = New DataTable

        ' DataTableのカラムを設定
        dt.Columns.Add(New DataColumn("対象"))
        ' X and Y are typed Double so the view sorts them as numbers; as strings "10" would sort
        ' before "9".
        dt.Columns.Add(New DataColumn("X", GetType(Double)))
        dt.Columns.Add(New DataColumn("Y", GetType(Double)))
        dt.Columns.Add(New DataColumn("テキスト"))

        ' 非同期にデータを読み込む
        Await LoadDataAsync(file_path, dt, lineCount)

        ' 読み込んだデータをDataGridViewに設定
        DGV_Object.DataSource = dt

        'ここから列幅の設定
        Me.DGV_Object.Columns(0).DefaultCellStyle.BackColor = Color.White '対象列の背景色を白にセット
        Me.DGV_Object.Columns(0).HeaderText = "対象"
        Me.DGV_Object.Columns(0).Width = 150

        '数値は小数点第3位
        Me.DGV_Object.Columns("X").DefaultCellStyle.Format = "0.000"
        Me.DGV_Object.Columns("Y").DefaultCellStyle.Format = "0.000"

        '数値は右寄せ
        Me.DGV_Object.Columns("X").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DGV_Object.Columns("Y").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Me.DGV_Object.Columns("テキスト").Width = 300

        'データがあるときだけソートを行う
        If DGV_Object.RowCount <> 0 Then

            ' DataTableを取得
            Dim sourceTable As DataTable = CType(DGV_Object.DataSource, DataTable)

            ' ラジオボタンがX座標を選択している場合
            If Rbt_SortX.Checked = True Then
                ' X座標順（Xは昇順、Yは降順）にソート
                Dim view As New DataView(sourceTable)
                ' Ties on X put the larger Y first, which in drawing coordinates is the upper
                ' item.
                view.Sort = "X ASC, Y DESC"
                Me.DGV_Object.DataSource = view

            ElseIf Rbt_SortY.Checked = True Then
                ' Y座標順（Yは降順、Xは昇順）にソート
                Dim view As New DataView(sourceTable)
                ' Larger Y first, then left to right within one height, giving a top-down reading
                ' order.
                view.Sort = "Y DESC, X ASC"
                Me.DGV_Object.DataSource = view

            End If

        End If

    End Sub

    Private Async Sub DataGrid_MText()

        'ファイルの読み込み処理
        Dim file_path As String = System.AppDomain.CurrentDomain.BaseDirectory & "\DXF\MULTI_TEXT.txt"

        ' 非同期にファイルの行数を取得
        Dim lineCount As Integer = Await GetLineCountAsync(file_path)

        Dim dt = New DataTable

        ' DataTableのカラムを設定
        dt.Columns.Add(New DataColumn("対象"))
        dt.Columns.Add(New DataColumn("X", GetType(Double)))
        dt.Columns.Add(New DataColumn("Y", GetType(Double)))
        dt.Columns.Add(New DataColumn("テキスト"))

        ' 非同期にデータを読み込む
        Await LoadDataAsync(file_path, dt, lineCount)

        ' 読み込んだデータをDataGridViewに設定
        DGV_Object.DataSource = dt

        'ここから列幅の設定
        Me.DGV_Object.Columns(0).DefaultCellStyle.BackColor = Color.White '対象列の背景色を白にセット
        Me.DGV_Object.Columns(0).HeaderText = "対象"
        Me.DGV_Object.Columns(0).Width = 150

        ' These grid-wide settings stay in effect after a later text load, since DataGrid_Text
        ' does not reset them.
        DGV_Object.DefaultCellStyle.WrapMode = DataGridViewTriState.True ' 折り返しありに設定
        DGV_Object.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells ' 行の高さを自動調整

        '数値は小数点第3位
        Me.DGV_Object.Columns("X").DefaultCellStyle.Format = "0.000"
        Me.DGV_Object.Columns("Y").DefaultCellStyle.Format = "0.000"

        '数値は右寄せ
        Me.DGV_Object.Columns("X").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DGV_Object.Columns("Y").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Me.DGV_Object.Columns("テキスト").Width = 300

        'データがあるときだけソートを行う
        If DGV_Object.RowCount <> 0 Then

            ' DataTableを取得
            Dim sourceTable As DataTable = CType(DGV_Object.DataSource, DataTable)

            ' ラジオボタンがX座標を選択している場合
            If Rbt_SortX.Checked = True Then
                ' X座標順（Xは昇順、Yは降順）にソート
                Dim view As New DataView(sourceTable)
                view.Sort = "X ASC, Y DESC"
                Me.DGV_Object.DataSource = view

            ElseIf Rbt_SortY.Checked = True Then
                ' Y座標順（Yは降順、Xは昇順）にソート
                Dim view As New DataView(sourceTable)
                view.Sort = "Y DESC, X ASC"
                Me.DGV_Object.DataSource = view

            End If

        End If

    End Sub

    Private Async Function LoadDataAsync(filePath As String, dt As DataTable, lineCount As Integer) As Task

        ' On .NET 8, code page 932 is only available after this provider is registered; without it
        ' GetEncoding throws.
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Dim enc As Encoding = Encoding.GetEncoding(932)

        ' 1行目を取得してTryParse
        Using sr As New StreamReader(filePath, enc)
            Dim firstLine = Await sr.ReadLineAsync()
            ' The first line holds the item count and replaces the lineCount passed in. If it is
            ' not numeric, the table stays empty and the caller's sort step is skipped.
            If firstLine IsNot Nothing AndAlso Integer.TryParse(firstLine, lineCount) Then
                ProgressBar2.Maximum = lineCount ' プログレスバーの最大値を設定
            Else
                ' 行数が取得できない場合は読み込みを中止する
                MessageBox.Show("ファイルの先頭行から行数を取得できませんでした。")
                Return
            End If

            Dim rowIndex As Integer = 0

            ' The parser opens the file on its own, so its first ReadFields call below skips the
            ' count line that sr already read.
            Using parser As New TextFieldParser(filePath, enc)

                ' Set the TextFieldParser properties
                parser.TextFieldType = FieldType.Delimited
                parser.SetDelimiters(",")
                ' Text keeps its leading and trailing spaces as written.
                parser.TrimWhiteSpace = False
                ' A quoted text field may contain commas without being split.
                parser.HasFieldsEnclosedInQuotes = True

                ' Skip the header row
                parser.ReadFields()

                ' Read the file line by line
                While Not parser.EndOfData

                    ' Get the fields in the current line
                    Dim row = dt.NewRow()
                    ' Fields fill the columns by position: target, X, Y, text.
                    row.ItemArray = parser.ReadFields()

                    ' Add the row to the DataTable
                    dt.Rows.Add(row)

                    ' プログレスバーの更新
                    rowIndex += 1
                    ' rowIndex counts data rows only, not the count line.
                    UpdateProgressBar(rowIndex)

                End While

                parser.Close()
            End Using
        End Using

    End Function

    Private Async Function GetLineCountAsync(filePath As String) As Task(Of Integer)

        Using sr = New StreamReader(filePath)
            Dim firstLine = Await sr.ReadLineAsync()
            Dim lineCount As Integer
            ' Returns 0 when the first line is not a whole number.
            If Integer.TryParse(firstLine, lineCount) Then
                Return lineCount
            Else
                Return 0
            End If
        End Using

    End Function

End Class


Public Class DoubleBufferingDataGridView
    Inherits DataGridView

    ' DataGridView の初期化を行う
    Public Sub New()
        '倍バッファリングを有効に。倍バッファリングは「DGV -> メモリイメージ -> 画面」という2段階の描画処理を行うことで、描画処理の画面への反映の前にイメージの構成を行うもの。
        'この手法を使えば、画面のちらつきが少なくなる。
        Me.DoubleBuffered = True
    End Sub

    ' When DataSource changes (to a sorted DataView of the table, say), .NET keeps each bound column
    ' whose field is bound again, with its style, width and header; Mono makes the columns anew.
    ' The columns removed on the way wait here to lend theirs to the new ones.
    Private ReadOnly removedColumns As New Dictionary(Of String, DataGridViewColumn)

    Protected Overrides Sub OnColumnRemoved(e As DataGridViewColumnEventArgs)
        If e.Column.DataPropertyName <> "" Then removedColumns(e.Column.DataPropertyName) = e.Column
        MyBase.OnColumnRemoved(e)
    End Sub

    Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
        For Each column As DataGridViewColumn In Columns
            If removedColumns.ContainsKey(column.DataPropertyName) Then
                column.DefaultCellStyle = removedColumns(column.DataPropertyName).DefaultCellStyle
                column.Width = removedColumns(column.DataPropertyName).Width
                column.HeaderText = removedColumns(column.DataPropertyName).HeaderText
            End If
        Next
        removedColumns.Clear()
        MyBase.OnDataSourceChanged(e)
    End Sub

    ' A row's style inherits the grid's DefaultCellStyle (its ForeColor, say), as on .NET; Mono's
    ' comes empty, and the row numbers drawn in that colour would not show.
    Protected Overrides Sub OnRowPostPaint(e As DataGridViewRowPostPaintEventArgs)
        Dim style As New DataGridViewCellStyle(DefaultCellStyle)
        style.ApplyStyle(e.InheritedRowStyle)
        MyBase.OnRowPostPaint(New DataGridViewRowPostPaintEventArgs(Me, e.Graphics, e.ClipBounds, e.RowBounds, e.RowIndex, e.State, e.ErrorText, style, e.IsFirstDisplayedRow, e.IsLastVisibleRow))
    End Sub

    ' Mono raises CellClick in its mouse-down before the click selects the cell; .NET raises it
    ' once the clicked cell is the selection. The click waits here until the mouse-down is done.
    Private inMouseDown As Boolean
    Private pendingClick As DataGridViewCellEventArgs

    Protected Overrides Sub OnCellClick(e As DataGridViewCellEventArgs)
        If inMouseDown Then pendingClick = e Else MyBase.OnCellClick(e)
    End Sub

    ' A right click on a cell only raises CellMouseDown, as on .NET, so that its handlers decide
    ' the current cell and the selection; Mono would move the current cell and select it alone.
    ' Mono's CellMouseDown looks its cell up, so a header (index -1) raises nothing.
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        If e.Button <> MouseButtons.Right Then
            inMouseDown = True
            MyBase.OnMouseDown(e)
            inMouseDown = False
            If pendingClick IsNot Nothing Then MyBase.OnCellClick(pendingClick)
            pendingClick = Nothing
            Return
        End If
        Dim hit As HitTestInfo = HitTest(e.X, e.Y)
        If hit.Type = DataGridViewHitTestType.Cell Then OnCellMouseDown(New DataGridViewCellMouseEventArgs(hit.ColumnIndex, hit.RowIndex, e.X - hit.ColumnX, e.Y - hit.RowY, e))
    End Sub

    ' A click on a column header sorts by the left button only, as on .NET; Mono sorts by any.
    Protected Overrides Sub OnColumnHeaderMouseClick(e As DataGridViewCellMouseEventArgs)
        Dim column As DataGridViewColumn = Columns(e.ColumnIndex)
        Dim sortMode As DataGridViewColumnSortMode = column.SortMode
        If e.Button <> MouseButtons.Left Then column.SortMode = DataGridViewColumnSortMode.NotSortable
        MyBase.OnColumnHeaderMouseClick(e)
        column.SortMode = sortMode
    End Sub

End Class
