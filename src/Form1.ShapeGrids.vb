' Fills the shared DGV_Object grid with one kind of DXF entity at a time (circle, polyline, arc or
' point), each read from its own text file in the DXF folder under the application base directory.
' Every method follows the same path: count the file's lines with GetLineCountAsync, build a typed
' DataTable, fill it with LoadDataAsync, bind it, then style the columns. When rows exist, the
' Rbt_SortX or Rbt_SortY radio button decides whether the grid is rebound to a sorted DataView.
' The circle and arc methods then average chosen columns through CalculateColumnSum and write the
' results to their text boxes.
Imports System.Data.Common
Imports System.Drawing
Imports IOPath = System.IO.Path
Imports System.IO.MemoryMappedFiles
Imports netDxf
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports netDxf.Header

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "Ｃ：円"
    ''' <summary>
    ''' グリッドの描画(Ｃ：円)
    ''' </summary>
    Private Async Sub DataGrid_Circle()
        ' File_Pathの設定
        Dim File_Path = AppDomain.CurrentDomain.BaseDirectory & "\DXF\CIRCLE.txt"
        ' The line count is awaited before the table exists and is passed to LoadDataAsync along
        ' with the path. Because this is an Async Sub, callers cannot await it and get control
        ' back at this first Await, before the grid is filled.
        Dim rows As Integer = Await GetLineCountAsync(File_Path)

        ' dtの設定
        Dim dt As New DataTable
        ' A column added with only a name is of type String, so the 対象 label stays text while
        ' every measurement column below is Double, which lets the DataView sorts compare numbers
        ' rather than strings.
        dt.Columns.Add(New DataColumn("対象"))
        dt.Columns.Add(New DataColumn("X", GetType(Double)))
        dt.Columns.Add(New DataColumn("Y", GetType(Double)))
        dt.Columns.Add(New DataColumn("Z", GetType(Double)))
        dt.Columns.Add(New DataColumn("半径", GetType(Double)))
        dt.Columns.Add(New DataColumn("直径", GetType(Double)))
        dt.Columns.Add(New DataColumn("円周", GetType(Double)))
        dt.Columns.Add(New DataColumn("面積", GetType(Double)))
        ' The column order set above is fixed: the later CalculateColumnSum calls pick columns by
        ' position, so 4 to 7 must stay 半径, 直径, 円周 and 面積; inserting or moving a column shifts
        ' those averages onto the wrong data.
        Await LoadDataAsync(File_Path, dt, rows)

        ' 表示するデータテーブルの指定
        DGV_Object.DataSource = dt

        ' 対象列の設定
        DGV_Object.Columns(0).DefaultCellStyle.BackColor = Color.White
        DGV_Object.Columns(0).HeaderText = "対象"
        DGV_Object.Columns(0).Width = 150

        ' X, Y, Zの表示形式を設定します
        DGV_Object.Columns("X").DefaultCellStyle.Format = "0.000"
        DGV_Object.Columns("Y").DefaultCellStyle.Format = "0.000"
        DGV_Object.Columns("Z").DefaultCellStyle.Format = "0.000"

        ' 小数点3位まで表示
        DGV_Object.Columns("半径").DefaultCellStyle.Format = "N3"
        DGV_Object.Columns("直径").DefaultCellStyle.Format = "N3"
        DGV_Object.Columns("円周").DefaultCellStyle.Format = "N3"
        DGV_Object.Columns("面積").DefaultCellStyle.Format = "N3"

        ' 表示されているセルをセンタリングする
        DGV_Object.Columns("X").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("Y").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("Z").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("半径").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("直径").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("円周").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("面積").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' DGVに行が存在する場合
        If DGV_Object.RowCount <> 0 Then
            ' DGVの内容を取得
            Dim circle As DataTable = DirectCast(DGV_Object.DataSource, DataTable)

            ' ラジオボタンが選択されている方法でソートを適用
            If Rbt_SortX.Checked Then
                ' X座標の昇順、Y座標の降順でソート
                Dim dv As New DataView(circle) With {
                    .Sort = "X Asc , Y Desc"
                }
                ' The DirectCast above works because DataSource is still the DataTable bound just
                ' before, so it has to run before this rebinding. A DataView only changes display
                ' order, e.g. rows (1,5), (1,7), (0,2) show as (0,2), (1,7), (1,5); with neither
                ' button checked the table stays in load order.
                DGV_Object.DataSource = dv
            ElseIf Rbt_SortY.Checked Then
                ' Y座標の降順、X座標の昇順でソート
                Dim dv As New DataView(circle) With {
                    .Sort = "Y Desc , X Asc"
                }
                DGV_Object.DataSource = dv
            End If

            ' 半径, 直径, 円周, 面積の平均を計算
            Dim sum_Radius = CalculateColumnSum(DGV_Object, 4)
            ' The sums run after any re-sort, which does not change them. Each is divided by
            ' RowCount, which the enclosing check keeps from being zero, so three radii of 1, 2
            ' and 3 give 6 / 3 = 2, shown as 2.000.
            Dim sum_Diameter = CalculateColumnSum(DGV_Object, 5)
            Dim sum_Circumference = CalculateColumnSum(DGV_Object, 6)
            Dim sum_Area = CalculateColumnSum(DGV_Object, 7)
            Dim sum_Radius_Ave = sum_Radius / DGV_Object.RowCount
            Dim sum_Diameter_Ave = sum_Diameter / DGV_Object.RowCount
            Dim sum_Circumference_Ave = sum_Circumference / DGV_Object.RowCount
            Dim sum_Area_Ave = sum_Area / DGV_Object.RowCount

            ' Averages use N3 like the grid columns, so a mean circumference of 3.14159 shows as
            ' 3.142.
            Txt_CircleRAve.Text = Format(sum_Radius_Ave, "N3")
            Txt_CircleDAve.Text = Format(sum_Diameter_Ave, "N3")
            Txt_CircumferenceAve.Text = Format(sum_Circumference_Ave, "N3")
            Txt_CircleAreaAve.Text = Format(sum_Area_Ave, "N3")

        End If
    End Sub
#End Region

#Region "Ｌ：線"
    ''' <summary>
    ''' グリッドの描画(Ｌ：線)
    ''' </summary>
    Private Async Sub DataGrid_Polyline()
        ' File_Pathの設定
        Dim File_Path = AppDomain.CurrentDomain.BaseDirectory & "\DXF\POLYLINE.txt"
        ' Same load sequence as the circle grid, but only two coordinates are kept and no averages
        ' are computed, so this method ends after the optional sort.
        Dim rows As Integer = Await GetLineCountAsync(File_Path)

        ' dtの設定
        Dim dt As New DataTable
        dt.Columns.Add(New DataColumn("対象"))
        ' 頂点 is created without a type and therefore holds strings; only X and Y are Double and
        ' take part in sorting and numeric formatting.
        dt.Columns.Add(New DataColumn("頂点"))
        dt.Columns.Add(New DataColumn("X", GetType(Double)))
        dt.Columns.Add(New DataColumn("Y", GetType(Double)))
        Await LoadDataAsync(File_Path, dt, rows)

        ' 表示するデータテーブルの指定
        DGV_Object.DataSource = dt

        ' 対象列の設定
        DGV_Object.Columns(0).DefaultCellStyle.BackColor = Color.White
        DGV_Object.Columns(0).HeaderText = "対象"
        DGV_Object.Columns(0).Width = 150

        ' X, Yの表示形式を設定します
        DGV_Object.Columns("X").DefaultCellStyle.Format = "0.000"
        DGV_Object.Columns("Y").DefaultCellStyle.Format = "0.000"

        ' 表示されているセルをセンタリングする
        DGV_Object.Columns("X").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("Y").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' DGVに行が存在する場合
        If DGV_Object.RowCount <> 0 Then
            ' DGVの内容を取得
            Dim table As DataTable = DirectCast(DGV_Object.DataSource, DataTable)

            ' ラジオボタンが選択されている方法でソートを適用
            If Rbt_SortX.Checked Then
                ' X座標の昇順、Y座標の降順でソート
                Dim dv As New DataView(table) With {
                    .Sort = "X ASC, Y DESC"
                }
                ' With X ASC, Y DESC, vertices sharing an X value appear from the largest Y down.
                ' Neither sort key includes 対象, so vertices of different entries are interleaved
                ' by position.
                DGV_Object.DataSource = dv
            ElseIf Rbt_SortY.Checked Then
                ' Y座標の降順、X座標の昇順でソート
                Dim dv As New DataView(table) With {
                    .Sort = "Y DESC, X ASC"
                }
                DGV_Object.DataSource = dv
            End If
        End If
    End Sub
#End Region

#Region "Ｒ：円弧"
    ''' <summary>
    ''' グリッドの描画(Ｒ：円弧)
    ''' </summary>
    Private Async Sub DataGrid_Arc()
        ' File_Pathの設定
        Dim File_Path = AppDomain.CurrentDomain.BaseDirectory & "\DXF\ARC.txt"
        ' The arc table names its coordinates 中心X, 中心Y and 中心Z, so the sort strings further down
        ' must use those names; a plain X would make the DataView throw because no such column
        ' exists.
        Dim rows As Integer = Await GetLineCountAsync(File_Path)

        ' dtの設定
        Dim dt As New DataTable
        dt.Columns.Add(New DataColumn("対象"))
        dt.Columns.Add(New DataColumn("中心X", GetType(Double)))
        dt.Columns.Add(New DataColumn("中心Y", GetType(Double)))
        dt.Columns.Add(New DataColumn("中心Z", GetType(Double)))
        dt.Columns.Add(New DataColumn("半径", GetType(Double)))
        dt.Columns.Add(New DataColumn("始点角度", GetType(Double)))
        dt.Columns.Add(New DataColumn("終点角度", GetType(Double)))
        dt.Columns.Add(New DataColumn("全角度", GetType(Double)))
        dt.Columns.Add(New DataColumn("円弧長", GetType(Double)))
        ' Column positions matter here too: CalculateColumnSum reads 4 as 半径, 7 as 全角度 and 8 as
        ' 円弧長, leaving out the start and end angles and the centre coordinates.
        Await LoadDataAsync(File_Path, dt, rows)

        ' 表示するデータテーブルの指定
        DGV_Object.DataSource = dt

        ' 対象列の設定
        DGV_Object.Columns(0).DefaultCellStyle.BackColor = Color.White
        DGV_Object.Columns(0).HeaderText = "対象"
        DGV_Object.Columns(0).Width = 150

        ' X, Y, Zの表示形式を設定します
        DGV_Object.Columns("中心X").DefaultCellStyle.Format = "0.000"
        DGV_Object.Columns("中心Y").DefaultCellStyle.Format = "0.000"
        DGV_Object.Columns("中心Z").DefaultCellStyle.Format = "0.000"

        ' 小数点第1位まで表示
        DGV_Object.Columns("半径").DefaultCellStyle.Format = "N3"
        ' Angles use N1 and so show one decimal, e.g. 45.04 as 45.0, while the radius and arc
        ' length keep N3 like the circle values.
        DGV_Object.Columns("始点角度").DefaultCellStyle.Format = "N1"
        DGV_Object.Columns("終点角度").DefaultCellStyle.Format = "N1"
        DGV_Object.Columns("全角度").DefaultCellStyle.Format = "N1"
        DGV_Object.Columns("円弧長").DefaultCellStyle.Format = "N3"

        ' 表示されているセルをセンタリングする
        DGV_Object.Columns("中心X").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("中心Y").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("中心Z").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("半径").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("始点角度").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("終点角度").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("全角度").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("円弧長").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' DGVに行が存在する場合
        If DGV_Object.RowCount <> 0 Then
            ' DGVの内容を取得
            Dim table As DataTable = DirectCast(DGV_Object.DataSource, DataTable)

            ' ラジオボタンが選択されている方法でソートを適用
            If Rbt_SortX.Checked Then
                ' X座標の昇順、Y座標の降順でソート
                Dim dv As New DataView(table) With {
                    .Sort = "中心X Asc , 中心Y Desc"
                }
                DGV_Object.DataSource = dv
            ElseIf Rbt_SortY.Checked Then
                ' Y座標の降順、X座標の昇順でソート
                Dim dv As New DataView(table) With {
                    .Sort = "中心Y Desc , 中心X Asc"
                }
                DGV_Object.DataSource = dv
            End If

            ' 半径, 全角度, 円弧長の平均を計算
            Dim sum_Radius = CalculateColumnSum(DGV_Object, 4)
            ' Each average is the column sum over RowCount; for arcs of 90 and 180 degrees the 全角度
            ' average is 270 / 2 = 135, shown as 135.0.
            Dim sum_AngleLength = CalculateColumnSum(DGV_Object, 7)
            Dim sum_ArcLength = CalculateColumnSum(DGV_Object, 8)
            Dim sum_Radius_Ave = sum_Radius / DGV_Object.RowCount
            Dim sum_AngleLength_Ave = sum_AngleLength / DGV_Object.RowCount
            Dim sum_ArcLength_Ave = sum_ArcLength / DGV_Object.RowCount

            Txt_ArcRAve.Text = Format(sum_Radius_Ave, "N3")
            Txt_ArcAngleAve.Text = Format(sum_AngleLength_Ave, "N1")
            Txt_ArcLengthAve.Text = Format(sum_ArcLength_Ave, "N3")
        End If
    End Sub
#End Region

#Region "Ｐ：点"
    ''' <summary>
    ''' グリッドの描画(Ｐ：点)
    ''' </summary>
    Private Async Sub DataGrid_Point()
        ' File_Pathの設定
        Dim File_Path = AppDomain.CurrentDomain.BaseDirectory & "\DXF\POINT.txt"
        ' The point grid reuses the load, bind and sort steps of the others with X, Y and Z only,
        ' and writes no averages.
        Dim rows As Integer = Await GetLineCountAsync(File_Path)

        ' dtの設定
        Dim dt As New DataTable
        ' Columns.Add with a name and type builds the same columns as adding a new DataColumn, so
        ' this table matches the circle table's first four columns.
        dt.Columns.Add("対象")
        dt.Columns.Add("X", GetType(Double))
        dt.Columns.Add("Y", GetType(Double))
        dt.Columns.Add("Z", GetType(Double))
        Await LoadDataAsync(File_Path, dt, rows)

        ' 表示するデータテーブルの指定
        DGV_Object.DataSource = dt

        ' 対象列の設定
        DGV_Object.Columns(0).DefaultCellStyle.BackColor = Color.White
        DGV_Object.Columns(0).HeaderText = "対象"
        DGV_Object.Columns(0).Width = 150

        ' X, Y, Zの表示形式を設定します
        DGV_Object.Columns("X").DefaultCellStyle.Format = "0.000"
        DGV_Object.Columns("Y").DefaultCellStyle.Format = "0.000"
        DGV_Object.Columns("Z").DefaultCellStyle.Format = "0.000"

        ' 表示されているセルをセンタリングする
        DGV_Object.Columns("X").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("Y").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV_Object.Columns("Z").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' DGVに行が存在する場合
        If DGV_Object.RowCount <> 0 Then
            ' DGVの内容を取得
            Dim table As DataTable = DirectCast(DGV_Object.DataSource, DataTable)

            ' ラジオボタンが選択されている方法でソートを適用
            If Rbt_SortX.Checked Then
                ' X座標の昇順、Y座標の降順でソート
                Dim dv As New DataView(table) With {
                    .Sort = "X ASC, Y DESC"
                }
                ' Z is formatted and shown but never enters either sort key.
                DGV_Object.DataSource = dv
            ElseIf Rbt_SortY.Checked Then
                ' Y座標の降順、X座標の昇順でソート
                Dim dv As New DataView(table) With {
                    .Sort = "Y DESC, X ASC"
                }
                DGV_Object.DataSource = dv
            End If
        End If
    End Sub
#End Region

End Class
