' Stand-in for the Teigha (ODA .NET) library, namespaces Teigha.GraphicsInterface and
' Teigha.GraphicsSystem — not the real library. The device draws nothing: it only keeps a view
' that maps the panel's pixel rectangle onto a window of the drawing.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

Namespace Teigha.GraphicsInterface
    Public Class Drawable
        Inherits Teigha.Runtime.RXObject
    End Class
End Namespace

Namespace Teigha.GraphicsSystem

    Public Class Device
        Inherits Teigha.Runtime.RXObject
        Public ReadOnly Property ActiveView As New View
        Friend Rect As New System.Drawing.Rectangle(0, 0, 100, 100)

        Public Sub New()
            ActiveView.Device = Me
        End Sub

        ' Nothing is drawn.
        Public Sub Update()
        End Sub

        Public Sub OnSize(rect As System.Drawing.Rectangle)
            Me.Rect = rect
        End Sub
    End Class

    Public Class LayoutHelperDevice
        Inherits Device

        ' Builds the device for db, its view showing the model space extents.
        Public Shared Function SetupActiveLayoutViews(device As Device, db As Database) As LayoutHelperDevice
            Dim h As New LayoutHelperDevice
            h.Rect = device.Rect
            h.ActiveView.ZoomExtents(db.Extmin, db.Extmax)
            Return h
        End Function
    End Class

    Public Class View
        Inherits Teigha.Runtime.RXObject
        Friend Device As Device
        ' Drawing window shown in the device rectangle: centre and size in drawing units.
        Public Property Target As New Point3d(0, 0, 0)
        Public Property FieldWidth As Double = 100
        Public Property FieldHeight As Double = 100

        Public Sub ZoomExtents(minPt As Point3d, maxPt As Point3d)
            Target = New Point3d((minPt.X + maxPt.X) / 2, (minPt.Y + maxPt.Y) / 2, 0)
            FieldWidth = Math.Max(maxPt.X - minPt.X, 0.000001)
            FieldHeight = Math.Max(maxPt.Y - minPt.Y, 0.000001)
        End Sub

        Public Sub Zoom(factor As Double)
            FieldWidth /= factor : FieldHeight /= factor
        End Sub

        Public Sub Dolly(x As Double, y As Double, z As Double)
            Target = New Point3d(Target.X + x, Target.Y + y, Target.Z + z)
        End Sub

        ' Stand-in helper: the drawing point under pixel (x, y) of the device rectangle
        ' (same scale on both axes, the window fitted inside the rectangle, y pointing down).
        Public Function ScreenToWorld(x As Integer, y As Integer) As Point3d
            Dim r = Device.Rect
            Dim unite = Math.Max(FieldWidth / Math.Max(r.Width, 1), FieldHeight / Math.Max(r.Height, 1))
            Return New Point3d(Target.X + (x - r.Left - r.Width / 2) * unite, Target.Y - (y - r.Top - r.Height / 2) * unite, 0)
        End Function
    End Class

End Namespace
