' Stand-in for the netDxf library (not served here): a drawing read from and written to an ASCII
' DXF file. Load reads the ENTITIES section by group codes, and gives Nothing for a version before
' AutoCAD 2000 (AC1015), which the library does not read; Save writes a plain AC1015 file.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports netDxf.Entities
Imports netDxf.Tables

Public Class DrawingEntities
    Public ReadOnly Lines As New List(Of Line)
    Public ReadOnly Circles As New List(Of Circle)
    Public ReadOnly Polylines2D As New List(Of Polyline2D)
    Public ReadOnly Arcs As New List(Of Arc)
    Public ReadOnly Points As New List(Of Point)
    Public ReadOnly Texts As New List(Of Text)
    Public ReadOnly MTexts As New List(Of MText)
    ' Every entity in the order it was added (file order after Load)
    Public ReadOnly All As New List(Of EntityObject)

    ''' <summary>
    ''' Only lists the entity, unlike netDxf, which also adds the entity's layer to the document's
    ''' layer table when the entity is added.
    ''' </summary>
    Public Sub Add(entity As EntityObject)
        All.Add(entity)
        Select Case entity.CodeName
            Case "LINE" : Lines.Add(DirectCast(entity, Line))
            Case "CIRCLE" : Circles.Add(DirectCast(entity, Circle))
            Case "LWPOLYLINE" : Polylines2D.Add(DirectCast(entity, Polyline2D))
            Case "ARC" : Arcs.Add(DirectCast(entity, Arc))
            Case "POINT" : Points.Add(DirectCast(entity, Point))
            Case "TEXT" : Texts.Add(DirectCast(entity, Text))
            Case "MTEXT" : MTexts.Add(DirectCast(entity, MText))
        End Select
    End Sub
End Class

Public Class DxfDocument
    Public ReadOnly Entities As New DrawingEntities

    ' (72, 73) for each TextAlignment, in the enum's order
    Private Shared ReadOnly AlignmentCodes As Integer(,) = {{0, 0}, {1, 0}, {2, 0}, {3, 0}, {4, 0}, {5, 0},
        {0, 1}, {1, 1}, {2, 1}, {0, 2}, {1, 2}, {2, 2}, {0, 3}, {1, 3}, {2, 3}}

    Public Shared Function Load(file As String) As DxfDocument
        Dim bytes As Byte() = IO.File.ReadAllBytes(file)
        ' The header is ASCII; it tells how the texts are encoded.
        Dim header As List(Of String()) = ReadPairs(Encoding.GetEncoding(28591).GetString(bytes))
        Dim enc As Encoding = New UTF8Encoding(False)
        Dim version As String = HeaderValue(header, "$ACADVER")
        If String.CompareOrdinal(version, "AC1015") < 0 Then Return Nothing
        Dim page As String = HeaderValue(header, "$DWGCODEPAGE").ToUpperInvariant()
        If String.CompareOrdinal(version, "AC1021") < 0 AndAlso page.StartsWith("ANSI_") Then
            enc = Encoding.GetEncoding(CInt(page.Substring(5)))
        End If

        Dim doc As New DxfDocument()
        Dim pairs As List(Of String()) = ReadPairs(enc.GetString(bytes).TrimStart(ChrW(&HFEFF)))
        Dim section As String = "", type As String = Nothing
        Dim group As New List(Of String())
        For k As Integer = 0 To pairs.Count - 1
            Dim code As String = pairs(k)(0), value As String = pairs(k)(1)
            If code = "0" Then
                If type IsNot Nothing Then
                    Dim entity As EntityObject = Build(type, group)
                    If entity IsNot Nothing Then doc.Entities.Add(entity)
                End If
                If value = "ENDSEC" Then section = ""
                type = If(section = "ENTITIES", value, Nothing)
                group = New List(Of String())
            ElseIf code = "2" AndAlso k > 0 AndAlso pairs(k - 1)(0) = "0" AndAlso pairs(k - 1)(1) = "SECTION" Then
                section = value
            Else
                group.Add(pairs(k))
            End If
        Next
        Return doc
    End Function

    ' The group code and value pairs of a DXF text
    Private Shared Function ReadPairs(text As String) As List(Of String())
        Dim lines As String() = text.Split(ControlChars.Lf)
        Dim result As New List(Of String())
        For k As Integer = 0 To lines.Length - 2 Step 2
            result.Add({lines(k).Trim(), lines(k + 1).TrimEnd(ControlChars.Cr)})
        Next
        Return result
    End Function

    Private Shared Function HeaderValue(pairs As List(Of String()), name As String) As String
        For k As Integer = 0 To pairs.Count - 2
            If pairs(k)(0) = "9" AndAlso pairs(k)(1).Trim() = name Then Return pairs(k + 1)(1).Trim()
        Next
        Return ""
    End Function

    Private Shared Function Str(group As List(Of String()), code As String, Optional ByVal dflt As String = "") As String
        Dim pair As String() = group.Find(Function(p) p(0) = code)
        Return If(pair Is Nothing, dflt, pair(1))
    End Function

    Private Shared Function Num(group As List(Of String()), code As Integer) As Double
        Return Double.Parse(Str(group, CStr(code), "0").Trim(), CultureInfo.InvariantCulture)
    End Function

    ' A point from the codes x, x + 10 and x + 20
    Private Shared Function Vec(group As List(Of String()), code As Integer) As Vector3
        Return New Vector3(Num(group, code), Num(group, code + 10), Num(group, code + 20))
    End Function

    ''' <summary>
    ''' Any type other than these seven gives Nothing and Load drops it, unlike netDxf, which also
    ''' reads entities such as ellipses, splines, hatches and block inserts.
    ''' </summary>
    Private Shared Function Build(type As String, group As List(Of String())) As EntityObject
        Dim entity As EntityObject
        Select Case type
            Case "LINE"
                entity = New Line(Vec(group, 10), Vec(group, 11))
            Case "CIRCLE"
                entity = New Circle With {.Center = Vec(group, 10), .Radius = Num(group, 40)}
            Case "ARC"
                entity = New Arc With {.Center = Vec(group, 10), .Radius = Num(group, 40), .StartAngle = Num(group, 50), .EndAngle = Num(group, 51)}
            Case "POINT"
                entity = New Point With {.Position = Vec(group, 10)}
            Case "TEXT"
                Dim text As New Text(Str(group, "1"), New Vector2(), Num(group, 40), Nothing)
                For a As Integer = 0 To AlignmentCodes.GetUpperBound(0)
                    If AlignmentCodes(a, 0) = Num(group, 72) AndAlso AlignmentCodes(a, 1) = Num(group, 73) Then text.Alignment = CType(a, TextAlignment)
                Next
                ' A text that is not left on the baseline stands at its second point.
                text.Position = If(text.Alignment = TextAlignment.BaselineLeft, Vec(group, 10), Vec(group, 11))
                entity = text
            Case "MTEXT"
                Dim chunks As String = String.Concat(group.Where(Function(p) p(0) = "3").Select(Function(p) p(1)))
                entity = New MText With {.Value = chunks & Str(group, "1"), .Position = Vec(group, 10), .Height = Num(group, 40)}
            Case "LWPOLYLINE"
                Dim polyline As New Polyline2D With {.IsClosed = (CInt(Num(group, 70)) And 1) = 1}
                For Each pair As String() In group
                    Dim value As Double = If(pair(0) = "10" OrElse pair(0) = "20", Double.Parse(pair(1).Trim(), CultureInfo.InvariantCulture), 0)
                    If pair(0) = "10" Then polyline.Vertexes.Add(New Polyline2DVertex With {.Position = New Vector2(value, 0)})
                    If pair(0) = "20" Then polyline.Vertexes(polyline.Vertexes.Count - 1).Position.Y = value
                Next
                entity = polyline
            Case Else
                Return Nothing
        End Select
        entity.Layer = New Layer(Str(group, "8", "0"))
        Return entity
    End Function

    ''' <summary>
    ''' Writes only the HEADER, TABLES and ENTITIES sections and gives no object a handle, unlike
    ''' netDxf, whose Save also writes the CLASSES, BLOCKS and OBJECTS sections and a handle for
    ''' each object.
    ''' </summary>
    Public Sub Save(file As String)
        Dim out As New StringBuilder()
        Dim write = Sub(code As Integer, value As Object)
                        out.Append(code).Append(vbCrLf).Append(Convert.ToString(value, CultureInfo.InvariantCulture)).Append(vbCrLf)
                    End Sub
        Dim writePoint = Sub(code As Integer, p As Vector3)
                             write(code, p.X) : write(code + 10, p.Y) : write(code + 20, p.Z)
                         End Sub
        write(0, "SECTION") : write(2, "HEADER")
        write(9, "$ACADVER") : write(1, "AC1015")
        write(9, "$DWGCODEPAGE") : write(3, "ANSI_932")
        write(0, "ENDSEC")

        ' The layers and text styles the entities use, each once
        Dim layers = Entities.All.Select(Function(e) e.Layer).GroupBy(Function(l) l.Name).Select(Function(g) g.First()).ToList()
        Dim styles = Entities.Texts.Where(Function(t) t.Style IsNot Nothing).Select(Function(t) t.Style).GroupBy(Function(s) s.Name).Select(Function(g) g.First()).ToList()
        write(0, "SECTION") : write(2, "TABLES")
        write(0, "TABLE") : write(2, "LAYER") : write(70, layers.Count)
        For Each layer As Layer In layers
            write(0, "LAYER") : write(2, layer.Name) : write(70, 0) : write(62, layer.Color.Index) : write(6, "CONTINUOUS")
        Next
        write(0, "ENDTAB")
        write(0, "TABLE") : write(2, "STYLE") : write(70, styles.Count)
        For Each style As TextStyle In styles
            write(0, "STYLE") : write(2, style.Name) : write(70, 0) : write(40, 0) : write(41, 1) : write(50, 0) : write(71, 0) : write(42, 2.5) : write(3, style.FontFile) : write(4, "")
        Next
        write(0, "ENDTAB")
        write(0, "ENDSEC")

        write(0, "SECTION") : write(2, "ENTITIES")
        For Each entity As EntityObject In Entities.All
            write(0, entity.CodeName) : write(8, entity.Layer.Name)
            Select Case entity.CodeName
                Case "LINE"
                    writePoint(10, DirectCast(entity, Line).StartPoint) : writePoint(11, DirectCast(entity, Line).EndPoint)
                Case "CIRCLE"
                    writePoint(10, DirectCast(entity, Circle).Center) : write(40, DirectCast(entity, Circle).Radius)
                Case "ARC"
                    Dim arc As Arc = DirectCast(entity, Arc)
                    writePoint(10, arc.Center) : write(40, arc.Radius) : write(50, arc.StartAngle) : write(51, arc.EndAngle)
                Case "POINT"
                    writePoint(10, DirectCast(entity, Point).Position)
                Case "TEXT"
                    Dim text As Text = DirectCast(entity, Text)
                    writePoint(10, text.Position) : write(40, text.Height) : write(1, text.Value)
                    If text.Style IsNot Nothing Then write(7, text.Style.Name)
                    write(72, AlignmentCodes(text.Alignment, 0))
                    If text.Alignment <> TextAlignment.BaselineLeft Then writePoint(11, text.Position)
                    write(73, AlignmentCodes(text.Alignment, 1))
                Case "MTEXT"
                    Dim mtext As MText = DirectCast(entity, MText)
                    writePoint(10, mtext.Position) : write(40, mtext.Height)
                    Dim value As String = mtext.Value
                    While value.Length > 250
                        write(3, value.Substring(0, 250)) : value = value.Substring(250)
                    End While
                    write(1, value)
                Case "LWPOLYLINE"
                    Dim polyline As Polyline2D = DirectCast(entity, Polyline2D)
                    write(90, polyline.Vertexes.Count) : write(70, If(polyline.IsClosed, 1, 0))
                    For Each vertex As Polyline2DVertex In polyline.Vertexes
                        write(10, vertex.Position.X) : write(20, vertex.Position.Y)
                    Next
            End Select
        Next
        write(0, "ENDSEC")
        write(0, "EOF")
        IO.File.WriteAllText(file, out.ToString(), Encoding.GetEncoding(932))
    End Sub
End Class
