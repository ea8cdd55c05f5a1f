' Stand-in for the Teigha (ODA .NET) library: Teigha.DatabaseServices.Database — not the real
' library. A drawing file here is NOT a DWG file: it is one text file in the stand-in's own format
' (whatever its extension), described in stubs/Teigha/FORMAT.md. Class Fichier writes and reads it.
Imports System.Collections.Generic
Imports System.Globalization
Imports Teigha.Geometry
Imports Teigha.Runtime

Namespace Teigha.DatabaseServices

    Public Class Database
        Inherits DisposableWrapper
        Friend Objets As New Dictionary(Of Long, DBObject)
        Friend Prochain As Long = 1
        Friend Bt, Lt, Gd, Ld As Long
        Friend LayoutCourant As String = "Model"
        Public ReadOnly Property Filename As String = ""
        Public ReadOnly Property TransactionManager As New TransactionManager

        Public Sub New()
            Me.New(True, False)
        End Sub

        ' With buildDefaultDrawing: *Model_Space, *Paper_Space, layer "0", layouts "Model" and "Layout1".
        Public Sub New(buildDefaultDrawing As Boolean, noDocument As Boolean)
            If Not buildDefaultDrawing Then Return
            Dim tb As New BlockTable, tl As New LayerTable, dg As New DBDictionary, dl As New DBDictionary
            For Each o As DBObject In {tb, tl, dg, dl}
                Enregistrer(o)
            Next
            Bt = tb.H : Lt = tl.H : Gd = dg.H : Ld = dl.H
            Dim ms = tb.Add(New BlockTableRecord With {.Name = BlockTableRecord.ModelSpace})
            Dim ps = tb.Add(New BlockTableRecord With {.Name = BlockTableRecord.PaperSpace})
            tl.Add(New LayerTableRecord With {.Name = "0"})
            dl.SetAt("Model", New Layout With {.LayoutName = "Model", .TabOrder = 0, .BlockTableRecordId = ms})
            dl.SetAt("Layout1", New Layout With {.LayoutName = "Layout1", .TabOrder = 1, .BlockTableRecordId = ps})
        End Sub

        ' Puts o and what it holds into the database, giving a handle to those without one.
        Friend Sub Enregistrer(o As DBObject)
            o.Db = Me
            If o.H = 0 Then o.H = Prochain
            Prochain = Math.Max(Prochain, o.H + 1)
            Objets(o.H) = o
            For Each e In o.Enfants().ToList()
                Enregistrer(e)
            Next
        End Sub

        Friend Function Objet(h As Long) As DBObject
            If Not Objets.ContainsKey(h) Then Throw New Teigha.Runtime.Exception("eUnknownHandle: " & h.ToString("X"))
            Return Objets(h)
        End Function

        Friend Function Layout(name As String, Optional obligatoire As Boolean = True) As Layout
            Dim d As DBDictionary = Objet(Ld)
            Dim l = d.Items.OfType(Of Layout).FirstOrDefault(Function(x) Not x.IsErased AndAlso String.Equals(x.LayoutName, name, StringComparison.OrdinalIgnoreCase))
            If l Is Nothing AndAlso obligatoire Then Throw New Teigha.Runtime.Exception("eKeyNotFound: " & name)
            Return l
        End Function

        Public ReadOnly Property BlockTableId As ObjectId
            Get
                Return New ObjectId(Me, Bt)
            End Get
        End Property
        Public ReadOnly Property LayerTableId As ObjectId
            Get
                Return New ObjectId(Me, Lt)
            End Get
        End Property
        Public ReadOnly Property GroupDictionaryId As ObjectId
            Get
                Return New ObjectId(Me, Gd)
            End Get
        End Property
        Public ReadOnly Property LayoutDictionaryId As ObjectId
            Get
                Return New ObjectId(Me, Ld)
            End Get
        End Property
        ' Space of the current layout.
        Public ReadOnly Property CurrentSpaceId As ObjectId
            Get
                Return Layout(LayoutCourant).BlockTableRecordId
            End Get
        End Property

        Private ReadOnly Property EtendueModele As Extents3d?
            Get
                Dim tb As BlockTable = Objet(Bt)
                Return CType(tb(BlockTableRecord.ModelSpace).GetObject(OpenMode.ForRead), BlockTableRecord).Bounds
            End Get
        End Property
        ' Corners of the model space extents ((0,0,0) when empty).
        Public ReadOnly Property Extmin As Point3d
            Get
                ' Computed afresh from the model space bounds on every read; in the real library
                ' Extmin and Extmax are header values stored in the drawing, which change only
                ' when the drawing's extents are updated.
                Dim e = EtendueModele
                Return If(e Is Nothing, New Point3d(0, 0, 0), e.Value.MinPoint)
            End Get
        End Property
        Public ReadOnly Property Extmax As Point3d
            Get
                Dim e = EtendueModele
                Return If(e Is Nothing, New Point3d(0, 0, 0), e.Value.MaxPoint)
            End Get
        End Property

        ' Copies block sourceBlockName of dataBase (with nested blocks and missing layers) as
        ' destinationBlockName; an existing definition of that name is redefined.
        Public Function Insert(sourceBlockName As String, destinationBlockName As String, dataBase As Database, preserveSourceDatabase As Boolean) As ObjectId
            ' preserveSourceDatabase is ignored and the source database is only read here; in the
            ' real library, False allows the source database to be altered by the insert.
            Dim sbt As BlockTable = dataBase.BlockTableId.GetObject(OpenMode.ForRead)
            Return CopierBloc(sbt(sourceBlockName).GetObject(OpenMode.ForRead), destinationBlockName)
        End Function

        Private Function CopierBloc(source As BlockTableRecord, nom As String) As ObjectId
            Dim tb As BlockTable = Objet(Bt)
            Dim map As New Dictionary(Of Long, Long)
            For Each br In source.Entites.OfType(Of BlockReference)()
                Dim def = br.Definition
                If Not map.ContainsKey(def.H) Then map(def.H) = If(tb.Has(def.Name), tb(def.Name), CopierBloc(def, def.Name)).H
            Next
            Dim copie As BlockTableRecord = Fichier.Cloner(source, Me, map)
            Dim tl As LayerTable = Objet(Lt)
            Dim stl As LayerTable = source.Db.Objet(source.Db.Lt)
            For Each e In copie.Entites
                If Not tl.Has(e.Layer) Then tl.Add(If(stl.Has(e.Layer), Fichier.Cloner(stl(e.Layer).GetObject(OpenMode.ForRead), Me, Nothing), New LayerTableRecord With {.Name = e.Layer}))
            Next
            If Not tb.Has(nom) Then
                copie.Name = nom
                Return tb.Add(copie)
            End If
            Dim existant As BlockTableRecord = tb(nom).GetObject(OpenMode.ForWrite)
            For Each e In existant.Entites
                e.Erase()
            Next
            existant.Comments = copie.Comments : existant.DynProps = copie.DynProps : existant.Xd = copie.Xd
            For Each e In copie.Entites.ToList()
                existant.AppendEntity(e)
            Next
            Return existant.ObjectId
        End Function

        Public Sub ReadDwgFile(fileName As String, mode As FileOpenMode, allowCPConversion As Boolean, password As String)
            ReadDwgFile(fileName, mode, allowCPConversion, password, False)
        End Sub

        Public Sub ReadDwgFile(fileName As String, mode As FileOpenMode, allowCPConversion As Boolean, password As String, partialLoad As Boolean)
            ' mode, allowCPConversion, password and partialLoad are ignored, and a real DWG file
            ' fails the header check below; the real library reads DWG files and uses these
            ' arguments for file sharing, code page conversion, password-protected drawings and
            ' partial loading.
            If Not IO.File.Exists(fileName) Then Throw New Teigha.Runtime.Exception("eFileNotFound: " & fileName)
            Dim lignes = IO.File.ReadAllLines(fileName, Text.Encoding.UTF8)
            If lignes.Length = 0 OrElse lignes(0) <> Fichier.Entete Then Throw New Teigha.Runtime.Exception("eBadDwgHeader: " & fileName)
            Try
                Objets.Clear() : Prochain = 1 : LayoutCourant = "Model"
                Dim seed As Long = 1
                For Each l In lignes.Skip(1).TakeWhile(Function(x) Not x.StartsWith("OBJECT "))
                    Dim i = l.IndexOf("="c)
                    If i < 0 Then Continue For
                    Dim v = l.Substring(i + 1)
                    Select Case l.Substring(0, i)
                        Case "HANDSEED" : seed = Convert.ToInt64(v, 16)
                        Case "BLOCKTABLE" : Bt = Convert.ToInt64(v, 16)
                        Case "LAYERTABLE" : Lt = Convert.ToInt64(v, 16)
                        Case "GROUPS" : Gd = Convert.ToInt64(v, 16)
                        Case "LAYOUTS" : Ld = Convert.ToInt64(v, 16)
                        Case "CURRENTLAYOUT" : LayoutCourant = Fichier.Unesc(v)
                    End Select
                Next
                For Each o In New Fichier(Me, True, Nothing).LireObjets(lignes)
                    Enregistrer(o)
                Next
                Prochain = Math.Max(Prochain, seed)
                Objet(Bt) : Objet(Lt) : Objet(Gd) : Objet(Ld)
            Catch ex As System.Exception When Not TypeOf ex Is Teigha.Runtime.Exception
                Throw New Teigha.Runtime.Exception("eDwgObjectImproperlyRead: " & fileName & ": " & ex.Message)
            End Try
            _Filename = fileName
        End Sub

        Public Sub SaveAs(fileName As String, version As DwgVersion)
            ' version is ignored: the file is always written in the text format read back by
            ' ReadDwgFile, whereas the real library writes a DWG file of the requested version.
            Dim lignes As New List(Of String) From {Fichier.Entete, "HANDSEED=" & Prochain.ToString("X"),
                "BLOCKTABLE=" & Bt.ToString("X"), "LAYERTABLE=" & Lt.ToString("X"), "GROUPS=" & Gd.ToString("X"),
                "LAYOUTS=" & Ld.ToString("X"), "CURRENTLAYOUT=" & Fichier.Esc(LayoutCourant)}
            For Each t As Long In {Bt, Lt, Gd, Ld}
                Fichier.EcrireObjet(Objet(t), lignes)
            Next
            IO.File.WriteAllLines(fileName, lignes, New Text.UTF8Encoding(False))
            _Filename = fileName
        End Sub

        Public Sub Save()
            SaveAs(Filename, DwgVersion.Newest)
        End Sub
    End Class

    ' Writes and reads objects as lines of the stand-in's text format.
    Friend Class Fichier
        Friend Const Entete As String = "TEIGHA-STANDIN-DRAWING 1"
        Private ReadOnly _db As Database, _garder As Boolean, _map As Dictionary(Of Long, Long)

        Friend Sub New(db As Database, garderHandles As Boolean, map As Dictionary(Of Long, Long))
            _db = db : _garder = garderHandles : _map = map
        End Sub

        Friend Shared Function Esc(s As String) As String
            Return If(s, "").Replace("\", "\\").Replace("|", "\p").Replace(vbCr, "\r").Replace(vbLf, "\n")
        End Function
        Friend Shared Function Unesc(s As String) As String
            Dim b As New Text.StringBuilder
            Dim i = 0
            While i < s.Length
                If s(i) = "\"c AndAlso i + 1 < s.Length Then
                    i += 1
                    b.Append(Select_(s(i)))
                Else
                    b.Append(s(i))
                End If
                i += 1
            End While
            Return b.ToString()
        End Function
        Private Shared Function Select_(c As Char) As String
            Select Case c
                Case "p"c : Return "|"
                Case "r"c : Return vbCr
                Case "n"c : Return vbLf
                Case Else : Return c
            End Select
        End Function
        Friend Shared Function D(x As Double) As String
            Return x.ToString("R", CultureInfo.InvariantCulture)
        End Function
        Friend Shared Function PD(s As String) As Double
            Return Double.Parse(s, CultureInfo.InvariantCulture)
        End Function
        ' Typed value: S: text, D: double, T: short, I: integer, L: long, B: boolean, N: nothing.
        Friend Shared Function Val(o As Object) As String
            If o Is Nothing Then Return "N:"
            If TypeOf o Is Double Then Return "D:" & D(CDbl(o))
            If TypeOf o Is Short Then Return "T:" & o.ToString()
            If TypeOf o Is Integer Then Return "I:" & o.ToString()
            If TypeOf o Is Long Then Return "L:" & o.ToString()
            If TypeOf o Is Boolean Then Return "B:" & If(CBool(o), "1", "0")
            Return "S:" & Esc(o.ToString())
        End Function
        Friend Shared Function PVal(s As String) As Object
            Dim v = s.Substring(2)
            Select Case s(0)
                Case "N"c : Return Nothing
                Case "D"c : Return PD(v)
                Case "T"c : Return Short.Parse(v)
                Case "I"c : Return Integer.Parse(v)
                Case "L"c : Return Long.Parse(v)
                Case "B"c : Return v = "1"
                Case Else : Return Unesc(v)
            End Select
        End Function

        ' Id of a handle written in the file (mapped when copying into another database).
        Friend Function Id(hex As String) As ObjectId
            Dim h = Convert.ToInt64(hex, 16)
            If _map IsNot Nothing AndAlso _map.ContainsKey(h) Then h = _map(h)
            Return New ObjectId(_db, h)
        End Function

        ' "OBJECT type handle owner", its properties, then what it holds (erased objects left out).
        Friend Shared Sub EcrireObjet(o As DBObject, lignes As List(Of String))
            lignes.Add("OBJECT " & o.GetType().Name & " " & o.H.ToString("X") & " " & If(o.Owner Is Nothing, 0L, o.Owner.H).ToString("X"))
            o.Ecrire(Sub(k, v) lignes.Add(k & "=" & v))
            For Each e In o.Enfants()
                If Not e.IsErased Then EcrireObjet(e, lignes)
            Next
        End Sub

        ' Builds the objects and links each to its owner; returns those whose owner is not in the lines.
        Friend Function LireObjets(lignes As IEnumerable(Of String)) As List(Of DBObject)
            Dim parH As New Dictionary(Of Long, DBObject)
            Dim liste As New List(Of KeyValuePair(Of DBObject, Long))
            Dim courant As DBObject = Nothing
            For Each l In lignes
                If l.StartsWith("OBJECT ") Then
                    Dim p = l.Split(" "c)
                    courant = CType(Activator.CreateInstance(Type.GetType("Teigha.DatabaseServices." & p(1), True), True), DBObject)
                    Dim h = Convert.ToInt64(p(2), 16)
                    If _garder Then courant.H = h
                    parH(h) = courant
                    liste.Add(New KeyValuePair(Of DBObject, Long)(courant, Convert.ToInt64(p(3), 16)))
                ElseIf courant IsNot Nothing AndAlso l.Contains("=") Then
                    Dim i = l.IndexOf("="c)
                    courant.Lire(l.Substring(0, i), l.Substring(i + 1), Me)
                End If
            Next
            Dim tetes As New List(Of DBObject)
            For Each kv In liste
                If parH.ContainsKey(kv.Value) Then parH(kv.Value).Lier(kv.Key) Else tetes.Add(kv.Key)
            Next
            Return tetes
        End Function

        ' Copy of o (and what it holds) for database cible, without handles yet.
        Friend Shared Function Cloner(o As DBObject, cible As Database, map As Dictionary(Of Long, Long)) As DBObject
            Dim lignes As New List(Of String)
            EcrireObjet(o, lignes)
            Return New Fichier(cible, False, map).LireObjets(lignes)(0)
        End Function
    End Class

End Namespace
