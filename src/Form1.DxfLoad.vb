' Reads a user-chosen DXF file with netDxf, counts seven entity kinds, and writes each kind to its
' own Shift-JIS text file under a DXF folder beside the executable. It then rebuilds ListView1 as
' a per-kind summary. DXF_Load sets ProgressBar2.Maximum to the entity total and resets
' ProcessedEntities before starting all writer tasks together. Each writer calls UpdateProgress
' once per entity, so the progress maximum and those calls must count the same things.
Option Explicit On
Imports System
Imports System.IO
Imports System.IO.Path
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Linq
Imports System.Text

Imports netDxf
Imports netDxf.Tables
Imports netDxf.Entities
Imports System.Runtime

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Async Sub DXF_Load()
        Dim dlg As New OpenFileDialog With {
        .Filter = "DXFファイル(*.dxf)|*.dxf|すべてのファイル(*.*)|*.*",
        .FilterIndex = 1,
        .Title = "背景用DXFファイルを選択してください",
        .RestoreDirectory = True
        }
        Dim DxfLoad As DxfDocument
        If dlg.ShowDialog() = DialogResult.OK Then
            DxfLoad = DxfDocument.Load(dlg.FileName)
            ' Load gives Nothing for a DXF version the library does not read (before AutoCAD 2000).
            If DxfLoad Is Nothing Then
                MessageBox.Show("DXFファイルを読み込めませんでした。")
                Return
            End If
            ' Code page 932 (Shift-JIS) is not built into .NET Core and later, so GetEncoding(932)
            ' would throw there unless this provider is registered first.
            Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
            Dim sjisEnc As Encoding = Encoding.GetEncoding(932)

            LineCount = DxfLoad.Entities.Lines.Count
            CircleCount = DxfLoad.Entities.Circles.Count
            PolylineCount = DxfLoad.Entities.Polylines2D.Count
            ArcCount = DxfLoad.Entities.Arcs.Count
            PointCount = DxfLoad.Entities.Points.Count
            TextCount = DxfLoad.Entities.Texts.Count
            MTextCount = DxfLoad.Entities.MTexts.Count
            ' The total sums the same seven collections the writers walk, one UpdateProgress call
            ' per entity, so the bar ends exactly at Maximum.
            TotalEntities = DxfLoad.Entities.Lines.Count + DxfLoad.Entities.Circles.Count + DxfLoad.Entities.Polylines2D.Count + DxfLoad.Entities.Arcs.Count + DxfLoad.Entities.Points.Count + DxfLoad.Entities.Texts.Count + DxfLoad.Entities.MTexts.Count
            ProgressBar2.Maximum = TotalEntities
            ProcessedEntities = 0

            ' Building the list starts every writer at once. Each runs until its first Await and
            ' then interleaves with the others. They can overlap safely only because each writes a
            ' separate file.
            Dim tasks As New List(Of Task) From {
                WriteLineAsync(DxfLoad, sjisEnc),
                WriteCircleAsync(DxfLoad, sjisEnc),
                WritePolylineAsync(DxfLoad, sjisEnc),
                WriteArcAsync(DxfLoad, sjisEnc),
                WritePointAsync(DxfLoad, sjisEnc),
                WriteTextAsync(DxfLoad, sjisEnc),
                WriteMTextAsync(DxfLoad, sjisEnc)
            }

            ' すべてのタスクの完了を待つ
            Await Task.WhenAll(tasks)


            ' Clear drops columns as well as items, so repeated loads do not stack duplicate
            ' columns.
            ListView1.Clear() ' 現在のカラムをクリア

            With ListView1
                .FullRowSelect = True
                .Columns.Add("Object", 120, HorizontalAlignment.Center)
                .Columns.Add("Data", 70, HorizontalAlignment.Right)

                Dim names = {"線分", "円", "ポリライン", "円弧", "点", "文字", "マルチテキスト"}
                ' With Option Strict off, the Integer counts convert implicitly to text, e.g. 12
                ' becomes "12".
                Dim counts As String() = {LineCount, CircleCount, PolylineCount, ArcCount, PointCount, TextCount, MTextCount}

                For i = 0 To names.Length - 1
                    Dim listItem As New ListViewItem With {.Text = names(i)}
                    listItem.SubItems.Add(counts(i))
                    ListView1.Items.Add(listItem)
                    ' Row i uses image i, so names must stay in the same order as the image list.
                    ListView1.Items(i).ImageIndex = i
                Next

                ' A nonzero count converts to True. In a single-line If, both colon-separated
                ' statements are conditional, so only kinds present in the file turn bold blue.
                If LineCount Then ListView1.Items(0).Font = New Font(Font.Name, Font.Size, FontStyle.Bold) : ListView1.Items(0).ForeColor = Color.Blue                  '線分
                If CircleCount Then ListView1.Items(1).Font = New Font(Font.Name, Font.Size, FontStyle.Bold) : ListView1.Items(1).ForeColor = Color.Blue                  '円
                If PolylineCount Then ListView1.Items(2).Font = New Font(Font.Name, Font.Size, FontStyle.Bold) : ListView1.Items(2).ForeColor = Color.Blue                  'ポリライン
                If ArcCount Then ListView1.Items(3).Font = New Font(Font.Name, Font.Size, FontStyle.Bold) : ListView1.Items(3).ForeColor = Color.Blue                  '円弧
                If PointCount Then ListView1.Items(4).Font = New Font(Font.Name, Font.Size, FontStyle.Bold) : ListView1.Items(4).ForeColor = Color.Blue                  '点
                If TextCount Then ListView1.Items(5).Font = New Font(Font.Name, Font.Size, FontStyle.Bold) : ListView1.Items(5).ForeColor = Color.Blue                  '文字
                If MTextCount Then ListView1.Items(6).Font = New Font(Font.Name, Font.Size, FontStyle.Bold) : ListView1.Items(6).ForeColor = Color.Blue                  'マルチテキスト

            End With

        End If

    End Sub

    Private Async Function WriteLineAsync(DxfLoad As DxfDocument, sjisEnc As Encoding) As Task
        ' The DXF folder must already exist, or the StreamWriter constructor throws.
        Dim filePath As String = System.AppDomain.CurrentDomain.BaseDirectory & "\DXF\LINE.txt"   'アプリケーション実行パス"\DXF\LINE.txt"を取得する
        Dim index As Integer = 1

        ' False overwrites, so each load replaces the previous output.
        Using sw As New StreamWriter(filePath, False, sjisEnc)
            Await sw.WriteLineAsync(DxfLoad.Entities.Lines.Count.ToString)
            For Each lineEntity As Line In DxfLoad.Entities.Lines
                ' Each record holds the code name with the index padded to seven digits (12 gives
                ' 0000012), start XYZ, end XYZ, XY length ignoring Z, and angle. For (0,0) to
                ' (3,4), the length is 5.000 and the angle is 53.130. Abs folds every direction
                ' into 0–90, so (3,-4) also gives 53.130.
                Dim lineData As String = $"{lineEntity.CodeName}_{index:0000000}," &
                                   $"{Math.Round(lineEntity.StartPoint.X, 3):F3}," &
                                   $"{Math.Round(lineEntity.StartPoint.Y, 3):F3}," &
                                   $"{Math.Round(lineEntity.StartPoint.Z, 3):F3}," &
                                   $"{Math.Round(lineEntity.EndPoint.X, 3):F3}," &
                                   $"{Math.Round(lineEntity.EndPoint.Y, 3):F3}," &
                                   $"{Math.Round(lineEntity.EndPoint.Z, 3):F3}," &
                                   $"{Math.Round(Math.Sqrt(Math.Pow(lineEntity.StartPoint.X - lineEntity.EndPoint.X, 2) + Math.Pow(lineEntity.StartPoint.Y - lineEntity.EndPoint.Y, 2)), 3):F3}," &
                                   $"{Math.Round(Math.Atan2(Math.Abs(lineEntity.EndPoint.Y - lineEntity.StartPoint.Y), Math.Abs(lineEntity.EndPoint.X - lineEntity.StartPoint.X)) * 180.0 / Math.PI, 3):F3}"
                ' Round then F3 always prints three decimals, e.g. 2 becomes 2.000.
                Await sw.WriteLineAsync(lineData)

                index = index + 1
                UpdateProgress()
            Next
        End Using
    End Function

    Private Async Function WriteCircleAsync(DxfLoad As DxfDocument, sjisEnc As Encoding) As Task
        Dim filePath As String = System.AppDomain.CurrentDomain.BaseDirectory & "\DXF\CIRCLE.txt"   'アプリケーション実行パス"\DXF\CIRCLE.txt"を取得する
        Dim index As Integer = 1

        Using sw As New StreamWriter(filePath, False, sjisEnc)

            Await sw.WriteLineAsync(DxfLoad.Entities.Circles.Count.ToString)

            For Each circleEntity As Circle In DxfLoad.Entities.Circles
                ' Each record holds center XYZ, radius, diameter, circumference and area. Radius 1
                ' gives 1.000, 2.000, 6.283, 3.142.
                Dim circleData As String = $"{circleEntity.CodeName}_{index:0000000}," &
                                   $"{Math.Round(circleEntity.Center.X, 3):F3}," &
                                   $"{Math.Round(circleEntity.Center.Y, 3):F3}," &
                                   $"{Math.Round(circleEntity.Center.Z, 3):F3}," &
                                   $"{Math.Round(circleEntity.Radius, 3):F3}," &
                                   $"{Math.Round(circleEntity.Radius * 2, 3):F3}," &
                                   $"{Math.Round(circleEntity.Radius * 2 * Math.PI, 3):F3}," &
                                   $"{Math.Round(circleEntity.Radius ^ 2 * Math.PI, 3):F3}"

                Await sw.WriteLineAsync(circleData)
                index = index + 1
                UpdateProgress()
            Next
        End Using

    End Function

    Private Async Function WritePolylineAsync(DxfLoad As DxfDocument, sjisEnc As Encoding) As Task
        Dim filePath As String = System.AppDomain.CurrentDomain.BaseDirectory & "\DXF\POLYLINE.txt"   'アプリケーション実行パス"\DXF\POLYLINE.txt"を取得する
        Dim index As Integer = 1

        Using sw As New StreamWriter(filePath, False, sjisEnc)

            ' The header is the polyline count, not the number of lines written below it, so a
            ' reader must group vertex lines by their POLYLINE tag.
            Await sw.WriteLineAsync(DxfLoad.Entities.Polylines2D.Count.ToString)

            For Each polyline In DxfLoad.Entities.Polylines2D
                ' A polyline with no vertices gives -1, so the loop is skipped, but its index is
                ' still consumed.
                Dim vcount As Integer = polyline.Vertexes.Count - 1
                Dim k As Integer = 0
                While k <= vcount
                    ' Each vertex gets its own line with a 1-based vertex number and only X and Y.
                    ' A third polyline with four vertices writes POLYLINE_0000003,1 through
                    ' POLYLINE_0000003,4.
                    Dim polyData As String = $"POLYLINE_{index:0000000}," &
                                        $"{(k + 1)}," &
                                        $"{Math.Round(polyline.Vertexes(k).Position.X, 3):F3}," &
                                        $"{Math.Round(polyline.Vertexes(k).Position.Y, 3):F3}"

                    Await sw.WriteLineAsync(polyData)
                    k = k + 1
                End While
                index = index + 1
                ' Progress advances once per polyline, not per vertex, which matches the
                ' Polylines2D count in the total.
                UpdateProgress()
            Next
        End Using

    End Function

End Class
