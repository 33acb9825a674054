' Stand-in for the netDxf library (not served here): the drawing objects ClickGET and the IJCAD
' stand-in use, with only the members they call, written from those callers and the DXF format.
Imports netDxf.Tables

''' <summary>
''' Here Vector2 and Vector3 have public fields and a constructor only, unlike netDxf, where X, Y
''' and Z are properties and the vectors come with arithmetic.
''' </summary>
Public Structure Vector2
    Public X, Y As Double
    Public Sub New(x As Double, y As Double)
        Me.X = x : Me.Y = y
    End Sub
End Structure

Public Structure Vector3
    Public X, Y, Z As Double
    Public Sub New(x As Double, y As Double, z As Double)
        Me.X = x : Me.Y = y : Me.Z = z
    End Sub
End Structure

' AutoCAD Color Index (DXF group 62)
Public Class AciColor
    Public Index As Short = 7
End Class

Namespace Tables
    Public Class Layer
        Public ReadOnly Name As String
        Public Color As New AciColor
        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class TextStyle
        Public ReadOnly Name, FontFile As String
        Public Sub New(name As String, fontFile As String)
            Me.Name = name : Me.FontFile = fontFile
        End Sub
    End Class
End Namespace

Namespace Entities
    ' The order gives the DXF pair (72 horizontal, 73 vertical) through DxfDocument.AlignmentCodes.
    Public Enum TextAlignment
        BaselineLeft
        BaselineCenter
        BaselineRight
        Aligned
        Middle
        Fit
        BottomLeft
        BottomCenter
        BottomRight
        MiddleLeft
        MiddleCenter
        MiddleRight
        TopLeft
        TopCenter
        TopRight
    End Enum

    Public MustInherit Class EntityObject
        ' The DXF type name (LINE, CIRCLE, ...)
        Public ReadOnly CodeName As String
        Public Layer As New Layer("0")
        Protected Sub New(codeName As String)
            Me.CodeName = codeName
        End Sub
    End Class

    Public Class Line
        Inherits EntityObject
        Public StartPoint, EndPoint As Vector3
        Public Sub New(startPoint As Vector3, endPoint As Vector3)
            MyBase.New("LINE")
            Me.StartPoint = startPoint : Me.EndPoint = endPoint
        End Sub
    End Class

    Public Class Circle
        Inherits EntityObject
        Public Center As Vector3
        Public Radius As Double
        Public Sub New()
            MyBase.New("CIRCLE")
        End Sub
    End Class

    Public Class Arc
        Inherits EntityObject
        Public Center As Vector3
        ' Angles in degrees, counterclockwise from StartAngle to EndAngle
        Public Radius, StartAngle, EndAngle As Double
        Public Sub New()
            MyBase.New("ARC")
        End Sub
    End Class

    Public Class Point
        Inherits EntityObject
        Public Position As Vector3
        Public Sub New()
            MyBase.New("POINT")
        End Sub
    End Class

    Public Class Text
        Inherits EntityObject
        Public Value As String
        Public Position As Vector3
        Public Height As Double
        Public Style As TextStyle
        Public Alignment As TextAlignment
        Public Sub New(value As String, position As Vector2, height As Double, style As TextStyle)
            MyBase.New("TEXT")
            Me.Value = value : Me.Position = New Vector3(position.X, position.Y, 0) : Me.Height = height : Me.Style = style
        End Sub
    End Class

    Public Class MText
        Inherits EntityObject
        ' \P marks a new paragraph
        Public Value As String
        Public Position As Vector3
        Public Height As Double
        Public Sub New()
            MyBase.New("MTEXT")
        End Sub
    End Class

    Public Class Polyline2DVertex
        Public Position As Vector2
    End Class

    Public Class Polyline2D
        Inherits EntityObject
        Public ReadOnly Vertexes As New List(Of Polyline2DVertex)
        Public IsClosed As Boolean
        Public Sub New()
            MyBase.New("LWPOLYLINE")
        End Sub
    End Class
End Namespace
