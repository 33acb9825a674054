' Exports the arcs, points, single-line texts and multiline texts of a loaded netDxf document to
' separate text files in the DXF folder under the application's base directory, using the encoding
' the caller passes in. Each export overwrites its file, writes the entity count on the first
' line, then one comma-separated row per entity named CodeName_ plus a seven-digit running number,
' and calls UpdateProgress once per row. DataGrid_Line goes the other way: it reads LINE.txt into
' a typed DataTable, binds it to DGV_Object, optionally sorts it, and shows average line length
' and angle.
Imports System.IO
Imports System.Text
Imports netDxf
Imports netDxf.Entities

Partial Public Class Form1
    Inherits Form

#Region "DXFに関するメソッド"

    Private Async Function WriteArcAsync(dxfLoad As DxfDocument, sjisEnc As Encoding) As Task
        ' The counter starts at 1, so rows are numbered 0000001 upward; past 9999999 the number
        ' simply grows wider.
        Dim count As Integer = 1
        ' The DXF folder must already exist, because StreamWriter throws if the directory is
        ' missing, and passing False overwrites any previous export.
        Dim filepath As String = System.AppDomain.CurrentDomain.BaseDirectory() + "\DXF\ARC.txt"

        Using sw As New StreamWriter(filepath, False, sjisEnc)
            ' ARC数を書き込む
            Await sw.WriteLineAsync(dxfLoad.Entities.Arcs.Count.ToString())

            For Each ent As Arc In dxfLoad.Entities.Arcs
                ' This is the sweep from start to end angle; an arc crossing 0° gives a negative
                ' difference, e.g. start 300 and end 30 gives -270, which becomes 90 after adding
                ' 360.
                Dim angle As Double = ent.EndAngle - ent.StartAngle

                If ent.EndAngle - ent.StartAngle < 0.0 Then
                    angle += 360.0
                End If

                ' 行データを作成
                Dim line As String = $"{ent.CodeName}_{count:0000000}," &
                             $"{Math.Round(ent.Center.X, 3):F3}," &
                             $"{Math.Round(ent.Center.Y, 3):F3}," &
                             $"{Math.Round(ent.Center.Z, 3):F3}," &
                             $"{Math.Round(ent.Radius, 3):F3}," &
                             $"{Math.Round(ent.StartAngle, 3):F3}," &
                             $"{Math.Round(ent.EndAngle, 3):F3}," &
                             $"{Math.Round(angle, 3):F3}," &
                             $"{Math.Round(((ent.Radius * 2 * Math.PI * (angle / 360))), 3):F3}"
                ' 書き込み
                Await sw.WriteLineAsync(line)

                count += 1

                ' Called once per written arc, after the row is written.
                UpdateProgress()
            Next
        End Using
    End Function

    Private Async Function WritePointAsync(dxfLoad As DxfDocument, sjisEnc As Encoding) As Task
        Dim count As Integer = 1
        Dim filepath As String = System.AppDomain.CurrentDomain.BaseDirectory() + "\DXF\POINT.txt"

        Using sw As New StreamWriter(filepath, False, sjisEnc)
            ' 点数を書き込む
            Await sw.WriteLineAsync(dxfLoad.Entities.Points.Count.ToString())

            ' Point rows carry X, Y and Z, each rounded and printed with three decimals.
            For Each ent As Point In dxfLoad.Entities.Points
                ' 行データを作成
                Dim line As String = $"{ent.CodeName}_{count:0000000}," +
                                     $"{Math.Round(ent.Position.X, 3):F3}," +
                                     $"{Math.Round(ent.Position.Y, 3):F3}," +
                                     $"{Math.Round(ent.Position.Z, 3):F3}"
                ' 書き込み
                Await sw.WriteLineAsync(line)

                count += 1

                UpdateProgress()
            Next
        End Using
    End Function

    Private Async Function WriteTextAsync(dxfLoad As DxfDocument, sjisEnc As Encoding) As Task
        Dim count As Integer = 1
        Dim filepath As String = System.AppDomain.CurrentDomain.BaseDirectory() + "\DXF\TEXT.txt"

        Using sw As New StreamWriter(filepath, False, sjisEnc)
            ' テキスト数を書き込む
            Await sw.WriteLineAsync(dxfLoad.Entities.Texts.Count.ToString())

            ' Text rows hold only X and Y, then the value in double quotes with inner quotes
            ' doubled in CSV style, so 5"x is written as "5""x".
            For Each ent As Text In dxfLoad.Entities.Texts
                ' 行データを作成
                Dim line As String = $"{ent.CodeName}_{count:0000000}," +
                                     $"{Math.Round(ent.Position.X, 3):F3}," +
                                     $"{Math.Round(ent.Position.Y, 3):F3}," +
                                     $"""{ent.Value.Replace("""", """""")}"""
                ' 書き込み
                Await sw.WriteLineAsync(line)

                count += 1

                UpdateProgress()
            Next
        End Using
    End Function

    Private Async Function WriteMTextAsync(dxfLoad As DxfDocument, sjisEnc As Encoding) As Task
        Dim count As Integer = 1
        Dim filepath As String = System.AppDomain.CurrentDomain.BaseDirectory() + "\DXF\MULTI_TEXT.txt"

        Using sw As New StreamWriter(filepath, False, sjisEnc)
            ' テキスト数を書き込む
            Await sw.WriteLineAsync(dxfLoad.Entities.MTexts.Count.ToString())

            ' The header counts entities, not physical lines; a multiline text can span several
            ' file lines inside its quoted field.
            For Each ent As MText In dxfLoad.Entities.MTexts
                ' \P を書き込みし易いように改行に変換
                Dim tempText As String = ent.Value.Replace("\P", vbNewLine)

                ' 行データを作成
                Dim line As String = $"{ent.CodeName}_{count:0000000}," +
                                     $"{Math.Round(ent.Position.X, 3):F3}," +
                                     $"{Math.Round(ent.Position.Y, 3):F3}," +
                                     $"""{tempText.Replace("""", """""")}"""
                ' 書き込み
                Await sw.WriteLineAsync(line)

                count += 1

                UpdateProgress()
            Next
        End Using
    End Function

    ''' <summary>
    ''' Because this is an Async Sub, the caller cannot await it; the grid and averages are filled
    ''' only after both file reads complete.
    ''' </summary>
    Private Async Sub DataGrid_Line() 'DGV_Objectへの入力
        Dim lineLengthSum As Double
        Dim lineAngleSum As Double
        Dim lineLengthAve As Double
        Dim lineAngleAve As Double

        Dim filepath As String = System.AppDomain.CurrentDomain.BaseDirectory() + "\DXF\LINE.txt"

        Dim lineCount As Integer = Await GetLineCountAsync(filepath)

        ' Column order matters: length and angle must stay at indices 7 and 8, because the sums
        ' below read them by index.
        Dim dt As DataTable = New DataTable()
        With dt
            .Columns.Add(New DataColumn("対象"))
            .Columns.Add(New DataColumn("始点X", GetType(Double)))
            .Columns.Add(New DataColumn("始点Y", GetType(Double)))
            .Columns.Add(New DataColumn("始点Z", GetType(Double)))
            .Columns.Add(New DataColumn("終点X", GetType(Double)))
            .Columns.Add(New DataColumn("終点Y", GetType(Double)))
            .Columns.Add(New DataColumn("終点Z", GetType(Double)))
            .Columns.Add(New DataColumn("長さ", GetType(Double)))
            .Columns.Add(New DataColumn("角度", GetType(Double)))
        End With

        ' 非同期でデータをロード
        Await LoadDataAsync(filepath, dt, lineCount)

        ' Binding happens before the formats are set, since the grid creates its columns from the
        ' DataTable at this point.
        DGV_Object.DataSource = dt

        With DGV_Object
            .Columns(0).DefaultCellStyle.BackColor = Color.White

            .Columns(0).HeaderText = "対象"
            .Columns(0).Width = 150

            .Columns("始点X").DefaultCellStyle.Format = "0.000"
            .Columns("始点Y").DefaultCellStyle.Format = "0.000"
            .Columns("始点Z").DefaultCellStyle.Format = "0.000"
            .Columns("終点X").DefaultCellStyle.Format = "0.000"
            .Columns("終点Y").DefaultCellStyle.Format = "0.000"
            .Columns("終点Z").DefaultCellStyle.Format = "0.000"
            ' N3 and N1 add group separators, unlike the coordinate format, so a length of 1234.5
            ' shows as 1,234.500 while the X coordinate 1234.5 shows as 1234.500.
            .Columns("長さ").DefaultCellStyle.Format = "N3"
            .Columns("角度").DefaultCellStyle.Format = "N1"

            .Columns("始点X").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("始点Y").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("始点Z").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("終点X").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("終点Y").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("終点Z").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("長さ").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("角度").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' An empty file ends here, before any division by RowCount, and leaves the average
            ' text boxes unchanged.
            If .RowCount = 0 Then Exit Sub

            ' DataTableを取得
            Dim dtl As DataTable = DirectCast(.DataSource, DataTable)

            ' ラジオボタンの選択状態に基づいてソート順を設定
            If Rbt_SortX.Checked Then
                ' X座標でソート（同じ場合、Y座標で降順）
                Dim dv As New DataView(dtl)
                ' When neither radio button is checked, rows stay in file order.
                dv.Sort = "始点X Asc , 始点Y Desc"
                .DataSource = dv
            ElseIf Rbt_SortY.Checked Then
                ' Y座標でソート（同じ場合、X座標で昇順）
                Dim dv As New DataView(dtl)
                dv.Sort = "始点Y Desc , 始点X Asc"
                .DataSource = dv
            End If

            ' LINEの長さの合計計算
            lineLengthSum = CalculateColumnSum(DGV_Object, 7)
            ' LINEの角度の合計計算
            lineAngleSum = CalculateColumnSum(DGV_Object, 8)

            ' LINEの長さの平均計算
            lineLengthAve = lineLengthSum / DGV_Object.RowCount

            ' LINEの角度の平均計算
            lineAngleAve = lineAngleSum / DGV_Object.RowCount

            ' Each average is a column sum divided by the row count, so lengths 2 and 4 give
            ' 3.000; sorting reorders rows but does not change either value.
            Txt_LineLengthAve.Text = Format(lineLengthAve, "N3")
            Txt_LineAngleAve.Text = Format(lineAngleAve, "N1")

        End With


    End Sub
#End Region


End Class
