' Stand-in for the Teigha (ODA .NET) library, namespace Teigha.DatabaseServices — not the real
' library. Objects live in memory in their Database; nothing is drawn. Database.vb holds the
' Database itself and its text file format.
Imports System.Collections
Imports System.Collections.Generic
Imports Teigha.Geometry
Imports Teigha.Colors
Imports Teigha.Runtime

Namespace Teigha.DatabaseServices

    Public Enum OpenMode
        ForRead = 0
        ForWrite = 1
        ForNotify = 2
    End Enum

    Public Enum FileOpenMode
        OpenForReadAndReadShare = 1
        OpenForReadAndWriteNoShare = 2
        OpenForReadAndAllShare = 3
        OpenTryForReadShare = 4
    End Enum

    Public Enum DwgVersion
        AC1015 = 23
        AC1018 = 25
        AC1021 = 27
        AC1024 = 29
        AC1027 = 31
        AC1032 = 33
        Newest = 33
    End Enum

    Public Enum HatchPatternType
        UserDefined = 0
        PreDefined = 1
        CustomDefined = 2
    End Enum

    Public Structure Handle
        Public ReadOnly Property Value As Long
        Public Sub New(value As Long)
            Me.Value = value
        End Sub
        ' Hexadecimal, as DWG handles are written ("2A").
        Public Overrides Function ToString() As String
            Return Value.ToString("X")
        End Function
        Public Shared Operator =(a As Handle, b As Handle) As Boolean
            Return a.Value = b.Value
        End Operator
        Public Shared Operator <>(a As Handle, b As Handle) As Boolean
            Return a.Value <> b.Value
        End Operator
    End Structure

    Public Structure ObjectId
        Friend ReadOnly Db As Database
        Friend ReadOnly H As Long

        Friend Sub New(db As Database, h As Long)
            Me.Db = db : Me.H = h
        End Sub

        Public Shared ReadOnly Property Null As ObjectId
            Get
                Return New ObjectId
            End Get
        End Property
        Public ReadOnly Property IsNull As Boolean
            Get
                Return Db Is Nothing OrElse H = 0
            End Get
        End Property
        Public ReadOnly Property Handle As Handle
            Get
                Return New Handle(H)
            End Get
        End Property
        Public ReadOnly Property Database As Database
            Get
                Return Db
            End Get
        End Property

        Public Function GetObject(mode As OpenMode) As DBObject
            ' mode is not enforced and erased objects are returned too; in the real library,
            ' changing an object opened for read throws eNotOpenForWrite, and opening an erased
            ' object without openErased throws eWasErased.
            If IsNull Then Throw New Teigha.Runtime.Exception("eNullObjectId")
            Return Db.Objet(H)
        End Function
        Public Function GetObject(mode As OpenMode, openErased As Boolean, forceOpenOnLockedLayer As Boolean) As DBObject
            ' openErased and forceOpenOnLockedLayer are ignored here; the real library opens
            ' erased objects, and entities on locked layers for write, only when these are True.
            Return GetObject(mode)
        End Function

        Public Shared Operator =(a As ObjectId, b As ObjectId) As Boolean
            Return a.Db Is b.Db AndAlso a.H = b.H
        End Operator
        Public Shared Operator <>(a As ObjectId, b As ObjectId) As Boolean
            Return Not a = b
        End Operator
        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is ObjectId AndAlso Me = CType(obj, ObjectId)
        End Function
        Public Overrides Function GetHashCode() As Integer
            Return H.GetHashCode()
        End Function
    End Structure

    Public Structure Extents3d
        Public ReadOnly Property MinPoint As Point3d
        Public ReadOnly Property MaxPoint As Point3d
        Public Sub New(min As Point3d, max As Point3d)
            MinPoint = min : MaxPoint = max
        End Sub
        Public Shared Operator =(a As Extents3d, b As Extents3d) As Boolean
            Return a.MinPoint.Equals(b.MinPoint) AndAlso a.MaxPoint.Equals(b.MaxPoint)
        End Operator
        Public Shared Operator <>(a As Extents3d, b As Extents3d) As Boolean
            Return Not a = b
        End Operator

        ' Smallest box holding both (Nothing = empty).
        Friend Shared Function Union(a As Extents3d?, b As Extents3d?) As Extents3d?
            If a Is Nothing Then Return b
            If b Is Nothing Then Return a
            Dim x = a.Value, y = b.Value
            Return New Extents3d(New Point3d(Math.Min(x.MinPoint.X, y.MinPoint.X), Math.Min(x.MinPoint.Y, y.MinPoint.Y), Math.Min(x.MinPoint.Z, y.MinPoint.Z)),
                                 New Point3d(Math.Max(x.MaxPoint.X, y.MaxPoint.X), Math.Max(x.MaxPoint.Y, y.MaxPoint.Y), Math.Max(x.MaxPoint.Z, y.MaxPoint.Z)))
        End Function
        Friend Shared Function De(ParamArray pts As Point3d()) As Extents3d?
            Dim e As Extents3d? = Nothing
            For Each p In pts
                e = Union(e, New Extents3d(p, p))
            Next
            Return e
        End Function
        ' Box of the transformed corners.
        Friend Function Transformer(m As Matrix3d) As Extents3d?
            Dim a = MinPoint, b = MaxPoint
            Return De(a.TransformBy(m), b.TransformBy(m), New Point3d(a.X, b.Y, a.Z).TransformBy(m), New Point3d(b.X, a.Y, b.Z).TransformBy(m))
        End Function
    End Structure

    Public Structure TypedValue
        Public ReadOnly Property TypeCode As Short
        Public ReadOnly Property Value As Object
        Public Sub New(typeCode As Integer, value As Object)
            Me.TypeCode = CShort(typeCode) : Me.Value = value
        End Sub
    End Structure

    Public Class ResultBuffer
        Inherits DisposableWrapper
        Implements IEnumerable
        Friend Valeurs As New List(Of TypedValue)
        Public Sub New(ParamArray values As TypedValue())
            Valeurs.AddRange(values)
        End Sub
        Public Function AsArray() As TypedValue()
            Return Valeurs.ToArray()
        End Function
        Public Function GetEnumerator() As ResultBufferEnumerator
            Return New ResultBufferEnumerator(Valeurs)
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class ResultBufferEnumerator
        Implements IEnumerator
        Private ReadOnly _v As List(Of TypedValue)
        Private _i As Integer = -1
        Friend Sub New(v As List(Of TypedValue))
            _v = v
        End Sub
        Public ReadOnly Property Current As TypedValue
            Get
                Return _v(_i)
            End Get
        End Property
        Private ReadOnly Property Current1 As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property
        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            _i += 1
            Return _i < _v.Count
        End Function
        Public Sub Reset() Implements IEnumerator.Reset
            _i = -1
        End Sub
    End Class

    Public Class DBObject
        Inherits Teigha.GraphicsInterface.Drawable
        Friend Db As Database
        Friend H As Long
        Friend Owner As DBObject
        Friend Xd As TypedValue()
        Friend CleLue As String

        Public ReadOnly Property ObjectId As ObjectId
            Get
                Return If(Db Is Nothing, ObjectId.Null, New ObjectId(Db, H))
            End Get
        End Property
        Public ReadOnly Property Handle As Handle
            Get
                Return New Handle(H)
            End Get
        End Property
        Public ReadOnly Property Database As Database
            Get
                Return Db
            End Get
        End Property
        Public ReadOnly Property IsErased As Boolean

        Public Sub [Erase]()
            ' Only a flag: the object stays in its owner's list and in the database and can still
            ' be opened; the real Erase requires the object to be open for write.
            _IsErased = True
        End Sub

        Public Property XData As ResultBuffer
            Get
                Return If(Xd Is Nothing, Nothing, New ResultBuffer(Xd))
            End Get
            Set(value As ResultBuffer)
                ' The application name in the first value is not checked; the real library throws
                ' eRegappIdNotFound when that name is not registered in the drawing.
                Xd = If(value Is Nothing, Nothing, value.AsArray())
            End Set
        End Property

        Public Overridable ReadOnly Property Bounds As Extents3d?
            Get
                Return Nothing
            End Get
        End Property

        ' Objects held by this one (records, entities, attributes, dictionary entries).
        Friend Overridable Function Enfants() As IEnumerable(Of DBObject)
            Return New DBObject() {}
        End Function
        ' Links a child read from the file.
        Friend Overridable Sub Lier(enfant As DBObject)
        End Sub
        ' Writes / reads the properties as lines of the file (see Database.vb).
        Friend Overridable Sub Ecrire(w As Action(Of String, String))
            If TypeOf Owner Is DBDictionary Then w("KEY", CType(Owner, DBDictionary).Cle(Me))
            If Xd IsNot Nothing Then
                For Each tv In Xd
                    w("X", tv.TypeCode & "|" & Fichier.Val(tv.Value))
                Next
            End If
        End Sub
        Friend Overridable Sub Lire(k As String, v As String, r As Fichier)
            Select Case k
                Case "KEY" : CleLue = Fichier.Unesc(v)
                Case "X"
                    Dim p = v.Split("|"c)
                    Dim l = If(Xd Is Nothing, New List(Of TypedValue), New List(Of TypedValue)(Xd))
                    l.Add(New TypedValue(CInt(p(0)), Fichier.PVal(p(1))))
                    Xd = l.ToArray()
            End Select
        End Sub
    End Class

    Public Class Entity
        Inherits DBObject
        ''' <summary>
        ''' Any name is accepted, even one missing from the layer table; the real setter throws
        ''' eKeyNotFound for a layer that does not exist.
        ''' </summary>
        Public Property Layer As String = "0"
        Public Property Color As Color = Color.FromColorIndex(ColorMethod.ByLayer, 256)

        Public ReadOnly Property LayerId As ObjectId
            Get
                Dim lt As LayerTable = Db.LayerTableId.GetObject(OpenMode.ForRead)
                Return If(lt.Has(Layer), lt(Layer), ObjectId.Null)
            End Get
        End Property
        Public Property ColorIndex As Integer
            Get
                Return Color.ColorIndex
            End Get
            Set(value As Integer)
                Color = Color.FromColorIndex(ColorMethod.ByAci, CShort(value))
            End Set
        End Property
        Public ReadOnly Property GeometricExtents As Extents3d
            Get
                Dim e = Etendue()
                If e Is Nothing Then Throw New Teigha.Runtime.Exception("eInvalidExtents")
                Return e.Value
            End Get
        End Property
        Public Overrides ReadOnly Property Bounds As Extents3d?
            Get
                Return Etendue()
            End Get
        End Property
        Friend Overridable Function Etendue() As Extents3d?
            Return Nothing
        End Function

        Public Sub SetDatabaseDefaults(db As Database)
            ' db is ignored and fixed values are set; the real library takes the current layer,
            ' colour and other defaults from db.
            Layer = "0"
            Color = Color.FromColorIndex(ColorMethod.ByLayer, 256)
        End Sub

        ''' <summary>
        ''' Empty here, so Hatch, Solid and Dimension entities neither move nor change; the real
        ''' library transforms every entity.
        ''' </summary>
        Public Overridable Sub TransformBy(transform As Matrix3d)
        End Sub

        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            w("L", Fichier.Esc(Layer))
            w("C", Color.ToString())
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            Select Case k
                Case "L" : Layer = Fichier.Unesc(v)
                Case "C" : Color = Color.Parse(v)
                Case Else : MyBase.Lire(k, v, r)
            End Select
        End Sub
    End Class

    Public Class Curve
        Inherits Entity
    End Class

    Public Class Line
        Inherits Curve
        Public Property StartPoint As Point3d
        Public Property EndPoint As Point3d
        Public Sub New()
        End Sub
        Public Sub New(pointer1 As Point3d, pointer2 As Point3d)
            StartPoint = pointer1 : EndPoint = pointer2
        End Sub
        Friend Overrides Function Etendue() As Extents3d?
            Return Extents3d.De(StartPoint, EndPoint)
        End Function
        Public Overrides Sub TransformBy(transform As Matrix3d)
            StartPoint = StartPoint.TransformBy(transform) : EndPoint = EndPoint.TransformBy(transform)
        End Sub
        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            w("P1", StartPoint.ToString()) : w("P2", EndPoint.ToString())
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            Select Case k
                Case "P1" : StartPoint = Point3d.Parse(v)
                Case "P2" : EndPoint = Point3d.Parse(v)
                Case Else : MyBase.Lire(k, v, r)
            End Select
        End Sub
    End Class

    Public Class Circle
        Inherits Curve
        Public Property Center As Point3d
        Public Property Radius As Double
        Friend Overrides Function Etendue() As Extents3d?
            Return Extents3d.De(New Point3d(Center.X - Radius, Center.Y - Radius, Center.Z), New Point3d(Center.X + Radius, Center.Y + Radius, Center.Z))
        End Function
        Public Overrides Sub TransformBy(transform As Matrix3d)
            ' The radius is taken from one transformed point of the circle, so a non-uniform scale
            ' gives a circle sized by X alone; the real library throws eCannotScaleNonUniformly in
            ' that case.
            Dim bord = New Point3d(Center.X + Radius, Center.Y, Center.Z).TransformBy(transform)
            Center = Center.TransformBy(transform)
            Radius = Center.DistanceTo(bord)
        End Sub
        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            w("P", Center.ToString()) : w("R", Fichier.D(Radius))
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            Select Case k
                Case "P" : Center = Point3d.Parse(v)
                Case "R" : Radius = Fichier.PD(v)
                Case Else : MyBase.Lire(k, v, r)
            End Select
        End Sub
    End Class

    Public Class Polyline
        Inherits Curve
        Private _pts As New List(Of Point3d) ' x, y, bulge
        ''' <summary>
        ''' startWidth and endWidth are ignored; the real polyline keeps a start and end width for
        ''' each vertex.
        ''' </summary>
        Public Sub AddVertexAt(index As Integer, pt As Point2d, bulge As Double, startWidth As Double, endWidth As Double)
            _pts.Insert(index, New Point3d(pt.X, pt.Y, bulge))
        End Sub
        Friend Overrides Function Etendue() As Extents3d?
            ' Bulges are left out, so an arc segment counts only by its two end points; the real
            ' extents include the arc.
            Return Extents3d.De((From p In _pts Select New Point3d(p.X, p.Y, 0)).ToArray())
        End Function
        Public Overrides Sub TransformBy(transform As Matrix3d)
            _pts = (From p In _pts Let q = New Point3d(p.X, p.Y, 0).TransformBy(transform) Select New Point3d(q.X, q.Y, p.Z)).ToList()
        End Sub
        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            For Each p In _pts
                w("V", p.ToString())
            Next
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            If k = "V" Then _pts.Add(Point3d.Parse(v)) Else MyBase.Lire(k, v, r)
        End Sub
    End Class

    Public Class Hatch
        Inherits Entity
        Public ReadOnly Property PatternName As String = ""
        Public Sub SetHatchPattern(patternType As HatchPatternType, patternName As String)
            ' patternType is ignored; the real hatch keeps it as its PatternType.
            _PatternName = patternName
        End Sub
        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            w("PAT", Fichier.Esc(PatternName))
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            If k = "PAT" Then _PatternName = Fichier.Unesc(v) Else MyBase.Lire(k, v, r)
        End Sub
    End Class

    Public Class Solid
        Inherits Entity
    End Class

    Public Class Dimension
        Inherits Entity
        Public Property Dimclrd As Color = Color.FromColorIndex(ColorMethod.ByBlock, 0)
        Public Property Dimclre As Color = Color.FromColorIndex(ColorMethod.ByBlock, 0)
        Public Property Dimclrt As Color = Color.FromColorIndex(ColorMethod.ByBlock, 0)
        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            w("CD", Dimclrd.ToString()) : w("CE", Dimclre.ToString()) : w("CT", Dimclrt.ToString())
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            Select Case k
                Case "CD" : Dimclrd = Color.Parse(v)
                Case "CE" : Dimclre = Color.Parse(v)
                Case "CT" : Dimclrt = Color.Parse(v)
                Case Else : MyBase.Lire(k, v, r)
            End Select
        End Sub
    End Class

    Public Class RotatedDimension
        Inherits Dimension
    End Class

    Public Class AlignedDimension
        Inherits Dimension
    End Class

    Public Class DBText
        Inherits Entity
        Private _texte As String = ""
        ' Nothing gives an empty text.
        Public Property TextString As String
            Get
                Return _texte
            End Get
            Set(value As String)
                _texte = If(value, "")
            End Set
        End Property
        Public Property Position As Point3d
        Public Property Height As Double = 2.5

        ' Alignment is not computed in the stand-in.
        Public Sub AdjustAlignment(alignmentDb As Database)
        End Sub
        Friend Overrides Function Etendue() As Extents3d?
            ' The box is estimated at 0.7 × height per character (at least one), ignoring font,
            ' rotation and alignment, while the real extents come from the glyphs; e.g. "ABC" at
            ' height 2.5 placed at (0,0) gives the corner (5.25, 2.5).
            Return Extents3d.De(Position, New Point3d(Position.X + Math.Max(TextString.Length, 1) * Height * 0.7, Position.Y + Height, Position.Z))
        End Function
        Public Overrides Sub TransformBy(transform As Matrix3d)
            Dim haut = New Point3d(Position.X, Position.Y + Height, Position.Z).TransformBy(transform)
            Position = Position.TransformBy(transform)
            Height = Position.DistanceTo(haut)
        End Sub
        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            w("T", Fichier.Esc(TextString)) : w("P", Position.ToString()) : w("H", Fichier.D(Height))
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            Select Case k
                Case "T" : TextString = Fichier.Unesc(v)
                Case "P" : Position = Point3d.Parse(v)
                Case "H" : Height = Fichier.PD(v)
                Case Else : MyBase.Lire(k, v, r)
            End Select
        End Sub
    End Class

    Public Class AttributeDefinition
        Inherits DBText
        Public Property Tag As String = ""
        Public Property Prompt As String = ""
        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            w("TAG", Fichier.Esc(Tag)) : w("PR", Fichier.Esc(Prompt))
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            Select Case k
                Case "TAG" : Tag = Fichier.Unesc(v)
                Case "PR" : Prompt = Fichier.Unesc(v)
                Case Else : MyBase.Lire(k, v, r)
            End Select
        End Sub
    End Class

    Public Class AttributeReference
        Inherits DBText
        Public Property Tag As String = ""
        ' Takes tag, default text, layer, colour and height of the definition, placed by blockTransform.
        Public Sub SetAttributeFromBlock(attDef As AttributeDefinition, blockTransform As Matrix3d)
            Tag = attDef.Tag : TextString = attDef.TextString : Layer = attDef.Layer : Color = attDef.Color
            Position = attDef.Position : Height = attDef.Height
            TransformBy(blockTransform)
        End Sub
        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            w("TAG", Fichier.Esc(Tag))
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            If k = "TAG" Then Tag = Fichier.Unesc(v) Else MyBase.Lire(k, v, r)
        End Sub
    End Class

    Public Class MText
        Inherits Entity
        Public Property Contents As String = ""
        Public Property Location As Point3d
        Public Property TextHeight As Double = 2.5
        ' Contents without format codes ("\P" = new line).
        Public ReadOnly Property Text As String
            Get
                Dim s = Contents.Replace("\P", vbCrLf)
                s = System.Text.RegularExpressions.Regex.Replace(s, "\\[A-Za-z][^;\\{}]*;", "")
                Return s.Replace("{", "").Replace("}", "")
            End Get
        End Property
        Friend Overrides Function Etendue() As Extents3d?
            ' Same estimate as DBText, but the box runs downward from Location, and the line
            ' breaks in Text count as characters; the real extents come from the laid-out text.
            Return Extents3d.De(Location, New Point3d(Location.X + Math.Max(Text.Length, 1) * TextHeight * 0.7, Location.Y - TextHeight, Location.Z))
        End Function
        Public Overrides Sub TransformBy(transform As Matrix3d)
            ' Only Location moves; the real library also scales the text height and turns the text
            ' direction.
            Location = Location.TransformBy(transform)
        End Sub
        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            w("T", Fichier.Esc(Contents)) : w("P", Location.ToString()) : w("H", Fichier.D(TextHeight))
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            Select Case k
                Case "T" : Contents = Fichier.Unesc(v)
                Case "P" : Location = Point3d.Parse(v)
                Case "H" : TextHeight = Fichier.PD(v)
                Case Else : MyBase.Lire(k, v, r)
            End Select
        End Sub
    End Class

    Public Class BlockReference
        Inherits Entity
        Friend BtrId As ObjectId
        Friend Attributs As New List(Of AttributeReference)
        Friend Valeurs As New Dictionary(Of String, Object)
        Public Property Position As Point3d
        Public Property Rotation As Double
        Public Property ScaleFactors As New Scale3d(1, 1, 1)

        Friend Sub New()
        End Sub
        Public Sub New(position As Point3d, blockTableRecord As ObjectId)
            Me.Position = position : BtrId = blockTableRecord
        End Sub

        Public ReadOnly Property BlockTableRecord As ObjectId
            Get
                Return BtrId
            End Get
        End Property
        ' No anonymous definitions are made: the dynamic definition itself.
        Public ReadOnly Property DynamicBlockTableRecord As ObjectId
            Get
                Return BtrId
            End Get
        End Property
        Friend ReadOnly Property Definition As BlockTableRecord
            Get
                Return BtrId.GetObject(OpenMode.ForRead)
            End Get
        End Property
        Public ReadOnly Property IsDynamicBlock As Boolean
            Get
                Return Definition.IsDynamicBlock
            End Get
        End Property
        ' A dynamic block reference carries an anonymous name, as in real drawings.
        Public ReadOnly Property Name As String
            Get
                ' No definition of this *U name exists in the block table; in the real library the
                ' name is that of the anonymous definition the reference points to.
                Return If(IsDynamicBlock, "*U" & Handle.ToString(), Definition.Name)
            End Get
        End Property
        Public ReadOnly Property BlockTransform As Matrix3d
            Get
                Return Matrix3d.Bloc(Position, ScaleFactors, Rotation)
            End Get
        End Property
        Public ReadOnly Property AttributeCollection As AttributeCollection
            Get
                Return New AttributeCollection(Me)
            End Get
        End Property
        Public ReadOnly Property DynamicBlockReferencePropertyCollection As DynamicBlockReferencePropertyCollection
            Get
                Return New DynamicBlockReferencePropertyCollection(Me)
            End Get
        End Property

        ' Copies the definition's entities, placed by the reference, into the reference's owner.
        Public Sub ExplodeGeometryToOwnerSpace()
            Dim cible As BlockTableRecord = Owner
            For Each e In Definition.Entites.ToArray()
                If e.IsErased OrElse TypeOf e Is AttributeDefinition Then Continue For
                Dim c As Entity = Fichier.Cloner(e, Db, Nothing)
                c.TransformBy(BlockTransform)
                cible.AppendEntity(c)
            Next
        End Sub

        Friend Overrides Function Etendue() As Extents3d?
            Dim e = Definition.Bounds
            Dim r = If(e Is Nothing, Nothing, e.Value.Transformer(BlockTransform))
            For Each a In Attributs
                If Not a.IsErased Then r = Extents3d.Union(r, a.Bounds)
            Next
            Return r
        End Function
        Public Overrides Sub TransformBy(transform As Matrix3d)
            Dim o = Position.TransformBy(transform), x = New Point3d(Position.X + 1, Position.Y, Position.Z).TransformBy(transform)
            Dim f = o.DistanceTo(x)
            Rotation += Math.Atan2(x.Y - o.Y, x.X - o.X)
            ScaleFactors = New Scale3d(ScaleFactors.X * f, ScaleFactors.Y * f, ScaleFactors.Z * f)
            Position = o
            For Each a In Attributs
                a.TransformBy(transform)
            Next
        End Sub
        Friend Overrides Function Enfants() As IEnumerable(Of DBObject)
            Return Attributs
        End Function
        Friend Overrides Sub Lier(enfant As DBObject)
            enfant.Owner = Me : Attributs.Add(enfant)
        End Sub
        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            w("B", BtrId.Handle.ToString()) : w("P", Position.ToString()) : w("R", Fichier.D(Rotation))
            w("S", New Point3d(ScaleFactors.X, ScaleFactors.Y, ScaleFactors.Z).ToString())
            For Each kv In Valeurs
                w("DV", Fichier.Esc(kv.Key) & "|" & Fichier.Val(kv.Value))
            Next
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            Select Case k
                Case "B" : BtrId = r.Id(v)
                Case "P" : Position = Point3d.Parse(v)
                Case "R" : Rotation = Fichier.PD(v)
                Case "S" : Dim s = Point3d.Parse(v) : ScaleFactors = New Scale3d(s.X, s.Y, s.Z)
                Case "DV" : Dim p = v.Split("|"c) : Valeurs(Fichier.Unesc(p(0))) = Fichier.PVal(p(1))
                Case Else : MyBase.Lire(k, v, r)
            End Select
        End Sub
    End Class

    Public Class AttributeCollection
        Implements IEnumerable
        Private ReadOnly _br As BlockReference
        Friend Sub New(br As BlockReference)
            _br = br
        End Sub
        Private ReadOnly Property Liste As List(Of AttributeReference)
            Get
                Return _br.Attributs.Where(Function(a) Not a.IsErased).ToList()
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Liste.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As ObjectId
            Get
                Return Liste(index).ObjectId
            End Get
        End Property
        Public Function AppendAttribute(attributeReference As AttributeReference) As ObjectId
            _br.Lier(attributeReference)
            If _br.Db IsNot Nothing Then _br.Db.Enregistrer(attributeReference)
            Return attributeReference.ObjectId
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Liste.Select(Function(a) a.ObjectId).GetEnumerator()
        End Function
    End Class

    ' A dynamic property of a block definition (stand-in only).
    Friend Class ProprieteDynamique
        Friend Nom As String, Code As Short, Defaut As Object, Permises As Object()
    End Class

    Public Class DynamicBlockReferenceProperty
        Inherits DisposableWrapper
        Private ReadOnly _br As BlockReference, _p As ProprieteDynamique
        Friend Sub New(br As BlockReference, p As ProprieteDynamique)
            _br = br : _p = p
        End Sub
        Public ReadOnly Property PropertyName As String
            Get
                Return _p.Nom
            End Get
        End Property
        Public ReadOnly Property PropertyTypeCode As Short
            Get
                Return _p.Code
            End Get
        End Property
        Public Property Value As Object
            Get
                Return If(_br.Valeurs.ContainsKey(_p.Nom), _br.Valeurs(_p.Nom), _p.Defaut)
            End Get
            Set(value As Object)
                ' Any value is stored, allowed or not, and the geometry of the reference does not
                ' change; the real library rejects a value outside the allowed ones and updates
                ' the reference.
                _br.Valeurs(_p.Nom) = value
            End Set
        End Property
        Public Function GetAllowedValues() As Object()
            Return CType(_p.Permises.Clone(), Object())
        End Function
    End Class

    Public Class DynamicBlockReferencePropertyCollection
        Inherits DisposableWrapper
        Implements IEnumerable
        Private ReadOnly _l As List(Of DynamicBlockReferenceProperty)
        Friend Sub New(br As BlockReference)
            _l = br.Definition.DynProps.Select(Function(p) New DynamicBlockReferenceProperty(br, p)).ToList()
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _l.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As DynamicBlockReferenceProperty
            Get
                Return _l(index)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _l.GetEnumerator()
        End Function
    End Class

    Public Class SymbolTable
        Inherits DBObject
        Implements IEnumerable
        Friend Records As New List(Of SymbolTableRecord)

        Private Function Trouver(key As String) As SymbolTableRecord
            Return Records.FirstOrDefault(Function(r) Not r.IsErased AndAlso String.Equals(r.Name, key, StringComparison.OrdinalIgnoreCase))
        End Function
        Default Public ReadOnly Property Item(key As String) As ObjectId
            Get
                Dim r = Trouver(key)
                If r Is Nothing Then Throw New Teigha.Runtime.Exception("eKeyNotFound: " & key)
                Return r.ObjectId
            End Get
        End Property
        Public Function Has(key As String) As Boolean
            Return Trouver(key) IsNot Nothing
        End Function
        Public Function Add(value As SymbolTableRecord) As ObjectId
            ' A name already in the table is added again; the real library throws
            ' eDuplicateRecordName for it.
            Lier(value)
            Db.Enregistrer(value)
            Return value.ObjectId
        End Function
        Public Function GetEnumerator() As IEnumerator(Of ObjectId)
            Return Records.Where(Function(r) Not r.IsErased).Select(Function(r) r.ObjectId).ToList().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
        Friend Overrides Function Enfants() As IEnumerable(Of DBObject)
            Return Records
        End Function
        Friend Overrides Sub Lier(enfant As DBObject)
            enfant.Owner = Me : Records.Add(enfant)
        End Sub
    End Class

    Public Class BlockTable
        Inherits SymbolTable
    End Class

    Public Class LayerTable
        Inherits SymbolTable
    End Class

    Public Class SymbolTableRecord
        Inherits DBObject
        Public Property Name As String = ""
        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            w("N", Fichier.Esc(Name))
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            If k = "N" Then Name = Fichier.Unesc(v) Else MyBase.Lire(k, v, r)
        End Sub
    End Class

    Public Class LayerTableRecord
        Inherits SymbolTableRecord
        Public Property Color As Color = Color.FromColorIndex(ColorMethod.ByAci, 7)
        Public Property Description As String = ""
        Public Property IsFrozen As Boolean
        Public Property IsLocked As Boolean
        Public Property IsOff As Boolean
        Public Property IsPlottable As Boolean = True
        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            w("C", Color.ToString()) : w("D", Fichier.Esc(Description))
            w("ETAT", String.Join(",", {IsFrozen, IsLocked, IsOff, IsPlottable}.Select(Function(b) If(b, "1", "0"))))
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            Select Case k
                Case "C" : Color = Color.Parse(v)
                Case "D" : Description = Fichier.Unesc(v)
                Case "ETAT"
                    Dim e = v.Split(","c)
                    IsFrozen = e(0) = "1" : IsLocked = e(1) = "1" : IsOff = e(2) = "1" : IsPlottable = e(3) = "1"
                Case Else : MyBase.Lire(k, v, r)
            End Select
        End Sub
    End Class

    Public Class BlockTableRecord
        Inherits SymbolTableRecord
        Implements IEnumerable
        Friend Entites As New List(Of Entity)
        Friend DynProps As New List(Of ProprieteDynamique)
        Public Property Comments As String = ""

        Public Shared ReadOnly Property ModelSpace As String = "*Model_Space"
        Public Shared ReadOnly Property PaperSpace As String = "*Paper_Space"

        Public Function AppendEntity(entity As Entity) As ObjectId
            Lier(entity)
            If Db IsNot Nothing Then Db.Enregistrer(entity)
            Return entity.ObjectId
        End Function
        Public Function GetEnumerator() As BlockTableRecordEnumerator
            Return New BlockTableRecordEnumerator(Entites.Where(Function(e) Not e.IsErased).Select(Function(e) e.ObjectId).ToList())
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        ''' <summary>
        ''' Always False here; the real property is True for the definition of an external
        ''' reference.
        ''' </summary>
        Public ReadOnly Property IsFromExternalReference As Boolean
        Public ReadOnly Property IsLayout As Boolean
            Get
                Return Name.StartsWith("*Model_Space", StringComparison.OrdinalIgnoreCase) OrElse Name.StartsWith("*Paper_Space", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property
        Public ReadOnly Property HasAttributeDefinitions As Boolean
            Get
                Return Entites.Any(Function(e) TypeOf e Is AttributeDefinition AndAlso Not e.IsErased)
            End Get
        End Property
        Public ReadOnly Property HasPreviewIcon As Boolean
            Get
                ' Always True here, while the real property tells whether the definition holds a
                ' stored preview.
                Return True
            End Get
        End Property
        ' Nothing is drawn: a blank icon.
        Public ReadOnly Property PreviewIcon As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(32, 32)
            End Get
        End Property
        Public ReadOnly Property IsDynamicBlock As Boolean
            Get
                Return DynProps.Count > 0
            End Get
        End Property

        ' Stand-in only: gives the definition a dynamic property (type code 1 = visibility).
        Public Sub AddDynamicProperty(propertyName As String, propertyTypeCode As Short, allowedValues As Object(), defaultValue As Object)
            DynProps.Add(New ProprieteDynamique With {.Nom = propertyName, .Code = propertyTypeCode, .Permises = allowedValues, .Defaut = defaultValue})
        End Sub

        Public Overrides ReadOnly Property Bounds As Extents3d?
            Get
                Dim r As Extents3d? = Nothing
                For Each e In Entites
                    If Not e.IsErased AndAlso Not TypeOf e Is AttributeDefinition Then r = Extents3d.Union(r, e.Bounds)
                Next
                Return r
            End Get
        End Property

        Friend Overrides Function Enfants() As IEnumerable(Of DBObject)
            Return Entites
        End Function
        Friend Overrides Sub Lier(enfant As DBObject)
            enfant.Owner = Me : Entites.Add(enfant)
        End Sub
        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            w("CM", Fichier.Esc(Comments))
            For Each p In DynProps
                w("DP", Fichier.Esc(p.Nom) & "|" & p.Code & "|" & Fichier.Val(p.Defaut) & String.Concat(p.Permises.Select(Function(a) "|" & Fichier.Val(a))))
            Next
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            Select Case k
                Case "CM" : Comments = Fichier.Unesc(v)
                Case "DP"
                    Dim p = v.Split("|"c)
                    AddDynamicProperty(Fichier.Unesc(p(0)), CShort(p(1)), p.Skip(3).Select(Function(a) Fichier.PVal(a)).ToArray(), Fichier.PVal(p(2)))
                Case Else : MyBase.Lire(k, v, r)
            End Select
        End Sub
    End Class

    Public Class BlockTableRecordEnumerator
        Implements IEnumerator(Of ObjectId)
        Private ReadOnly _ids As List(Of ObjectId)
        Private _i As Integer = -1
        Friend Sub New(ids As List(Of ObjectId))
            _ids = ids
        End Sub
        Public ReadOnly Property Current As ObjectId Implements IEnumerator(Of ObjectId).Current
            Get
                Return _ids(_i)
            End Get
        End Property
        Private ReadOnly Property Current1 As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property
        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            _i += 1
            Return _i < _ids.Count
        End Function
        Public Sub Reset() Implements IEnumerator.Reset
            _i = -1
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Structure DBDictionaryEntry
        Public ReadOnly Property Key As String
        Public ReadOnly Property Value As ObjectId
        Public Sub New(key As String, value As ObjectId)
            Me.Key = key : Me.Value = value
        End Sub
    End Structure

    Public Class DBDictionary
        Inherits DBObject
        Implements IEnumerable
        Friend Cles As New List(Of String)
        Friend Items As New List(Of DBObject)

        Friend Function Cle(o As DBObject) As String
            Return Cles(Items.IndexOf(o))
        End Function
        Private Function Index(key As String) As Integer
            For i = 0 To Items.Count - 1
                If Not Items(i).IsErased AndAlso String.Equals(Cles(i), key, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function
        Public Function Contains(key As String) As Boolean
            Return Index(key) >= 0
        End Function
        ' Adds newValue under searchKey; an object already there is erased and replaced.
        Public Function SetAt(searchKey As String, newValue As DBObject) As ObjectId
            Dim i = Index(searchKey)
            If i >= 0 Then Items(i).Erase()
            newValue.CleLue = searchKey
            Lier(newValue)
            Db.Enregistrer(newValue)
            Return newValue.ObjectId
        End Function
        Public Function GetEnumerator() As IEnumerator(Of DBDictionaryEntry)
            Dim l As New List(Of DBDictionaryEntry)
            For i = 0 To Items.Count - 1
                If Not Items(i).IsErased Then l.Add(New DBDictionaryEntry(Cles(i), Items(i).ObjectId))
            Next
            Return l.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
        Friend Overrides Function Enfants() As IEnumerable(Of DBObject)
            Return Items
        End Function
        Friend Overrides Sub Lier(enfant As DBObject)
            enfant.Owner = Me : Items.Add(enfant) : Cles.Add(enfant.CleLue)
        End Sub
    End Class

    Public Class Group
        Inherits DBObject
        Private _nom As String = ""
        Friend Membres As New List(Of Long)
        Public Property Selectable As Boolean = True

        ' The name is the group's key in the group dictionary.
        Public Property Name As String
            Get
                Return If(TypeOf Owner Is DBDictionary, CType(Owner, DBDictionary).Cle(Me), _nom)
            End Get
            Set(value As String)
                If TypeOf Owner Is DBDictionary Then
                    Dim d As DBDictionary = Owner
                    d.Cles(d.Items.IndexOf(Me)) = value
                End If
                _nom = value
            End Set
        End Property
        Public Sub Append(id As ObjectId)
            If Not Membres.Contains(id.H) Then Membres.Add(id.H)
        End Sub
        Public Sub Remove(id As ObjectId)
            Membres.Remove(id.H)
        End Sub
        Public Function GetAllEntityIds() As ObjectId()
            Return Membres.Where(Function(h) Db.Objets.ContainsKey(h) AndAlso Not Db.Objets(h).IsErased).Select(Function(h) New ObjectId(Db, h)).ToArray()
        End Function
        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            w("SEL", If(Selectable, "1", "0"))
            For Each m As Long In Membres
                w("M", m.ToString("X"))
            Next
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            Select Case k
                Case "SEL" : Selectable = v = "1"
                Case "M" : Membres.Add(r.Id(v).H)
                Case Else : MyBase.Lire(k, v, r)
            End Select
        End Sub
    End Class

    Public Class Layout
        Inherits DBObject
        Public Property LayoutName As String = ""
        Public Property TabOrder As Integer
        Public Property BlockTableRecordId As ObjectId
        Friend Overrides Sub Ecrire(w As Action(Of String, String))
            MyBase.Ecrire(w)
            w("N", Fichier.Esc(LayoutName)) : w("TAB", TabOrder.ToString()) : w("B", BlockTableRecordId.Handle.ToString())
        End Sub
        Friend Overrides Sub Lire(k As String, v As String, r As Fichier)
            Select Case k
                Case "N" : LayoutName = Fichier.Unesc(v)
                Case "TAB" : TabOrder = CInt(v)
                Case "B" : BlockTableRecordId = r.Id(v)
                Case Else : MyBase.Lire(k, v, r)
            End Select
        End Sub
    End Class

    Public MustInherit Class HostApplicationServices
        Public Shared Property WorkingDatabase As Database
    End Class

    ' Layouts of HostApplicationServices.WorkingDatabase.
    Public Class LayoutManager
        Inherits RXObject
        Public Shared ReadOnly Property Current As New LayoutManager

        Private ReadOnly Property Db As Database
            Get
                Return HostApplicationServices.WorkingDatabase
            End Get
        End Property
        Public Property CurrentLayout As String
            Get
                Return Db.LayoutCourant
            End Get
            Set(value As String)
                Db.Layout(value) ' throws when missing
                Db.LayoutCourant = Db.Layout(value).LayoutName
            End Set
        End Property
        Public Function LayoutExists(name As String) As Boolean
            Return Db.Layout(name, False) IsNot Nothing
        End Function
        ' Erases the layout and its paper space definition (the model layout cannot be deleted).
        Public Sub DeleteLayout(name As String)
            Dim l = Db.Layout(name)
            If l.LayoutName = "Model" Then Throw New Teigha.Runtime.Exception("eDelUnerasable")
            l.Erase()
            Dim btr As BlockTableRecord = l.BlockTableRecordId.GetObject(OpenMode.ForWrite)
            If btr.Name = BlockTableRecord.PaperSpace Then
                For Each e In btr.Entites
                    e.Erase()
                Next
            Else
                btr.Erase()
            End If
            If String.Equals(Db.LayoutCourant, l.LayoutName, StringComparison.OrdinalIgnoreCase) Then Db.LayoutCourant = "Model"
        End Sub
    End Class

    Public Class Transaction
        Inherits RXObject
        Public Function GetObject(id As ObjectId, mode As OpenMode) As DBObject
            Return id.GetObject(mode)
        End Function
        Public Function GetObject(id As ObjectId, mode As OpenMode, openErased As Boolean, forceOpenOnLockedLayer As Boolean) As DBObject
            Return id.GetObject(mode)
        End Function
        ' Objects are added to the database by AppendEntity / Add / SetAt / AppendAttribute.
        Public Sub AddNewlyCreatedDBObject(obj As DBObject, add As Boolean)
        End Sub
        ' Changes are made in place: nothing to commit or undo.
        Public Sub Commit()
        End Sub
        ''' <summary>
        ''' Changes made since StartTransaction stay in place; the real Abort rolls every one of
        ''' them back.
        ''' </summary>
        Public Sub Abort()
        End Sub
    End Class

    Public Class TransactionManager
        Inherits RXObject
        Public Function StartTransaction() As Transaction
            Return New Transaction
        End Function
    End Class

End Namespace
