Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.GraphicsSystem

''' <summary>
''' Opens, saves and closes the drawing, lists its blocks and layers, inserts and erases objects,
''' and shows a block in the panel (through hDevice) to make its image for the grids.
''' </summary>
Public Class Class_DRANERO_Teigha
    Implements IDisposable

    ''' <summary>
    ''' The class keeps no fields, so disposing only tells the garbage collector not to finalize the
    ''' instance; callers wrap it in Using just to scope its use.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

#Region "OUVERTURE / FERMETURE DWG"
    'Ouvre le fichier DWG dans une nouvelle base, crée l'affichage et liste les présentations
    Public Sub Open_DWG(ByRef db As Database, ByRef hDevice As LayoutHelperDevice, ByRef lm As LayoutManager, ByVal ToolStripComboBox_Liste_presentation As ToolStripComboBox, ByVal panel1 As Panel, ByVal Str_nom_fichier As String, ByRef Bool_modification_du_dwg As Boolean, ByVal ToolStripComboBox_presentation_courante As ToolStripComboBox, ByVal Bool_Avec_XREF As Boolean, ByVal Bool_Chargement_partiel As Boolean)
        Try
            ' Releases any drawing and display already held and resets the three ByRef values to
            ' Nothing, so opening a second file never leaves the previous Database or device
            ' alive.
            Arret_Teigha(hDevice, db, lm)
            ' An empty Database with no default drawing content is needed because ReadDwgFile
            ' fills an existing object rather than returning one.
            db = New Database(False, False)
            ' Read-and-share mode lets other programs keep the file open; the last argument
            ' forwards the caller's partial-load choice.
            db.ReadDwgFile(Str_nom_fichier, FileOpenMode.OpenForReadAndAllShare, False, "", Bool_Chargement_partiel)
            ' This must come before LayoutManager.Current and the view setup, which act on the
            ' working database.
            HostApplicationServices.WorkingDatabase = db
            lm = LayoutManager.Current
            ' Creates hDevice sized to the panel; from here on the zoom and update calls of the
            ' other methods have a display to work on.
            initializeGraphics(panel1, db, hDevice)

            ' The list is rebuilt from the layout dictionary keys, so it holds exactly the layouts
            ' of this file, Model included.
            ToolStripComboBox_Liste_presentation.Items.Clear()
            Using Dico As DBDictionary = db.LayoutDictionaryId.GetObject(OpenMode.ForRead)
                For Each Entree As DBDictionaryEntry In Dico
                    ToolStripComboBox_Liste_presentation.Items.Add(Entree.Key)
                Next
            End Using
            ToolStripComboBox_presentation_courante.Text = lm.CurrentLayout
            ' A file just read has no unsaved changes; edit handlers set this flag back to True.
            Bool_modification_du_dwg = False
        Catch ex As Teigha.Runtime.Exception
            ' Only Teigha exceptions are caught; after one, db, hDevice and lm are all Nothing,
            ' which callers can test before using the drawing.
            Arret_Teigha(hDevice, db, lm)
            MsgBox("Erreur lors de l'ouverture du fichier DWG" + Chr(13) + Chr(10) + ex.Message, MsgBoxStyle.Critical, "DRANERO-BrasaNix")
        End Try
    End Sub

    'Lecture seule du DWG dans db, sans affichage
    Public Sub Open_Lite_DWG_Database(ByRef db As Database, ByVal Str_nom_fichier As String)
        ' The caller must pass an already built Database; the file is read into it without
        ' changing the working database, the layout manager or any display.
        Try
            db.ReadDwgFile(Str_nom_fichier, FileOpenMode.OpenForReadAndAllShare, False, "")
        Catch ex As Teigha.Runtime.Exception
            MsgBox("Erreur lors de la lecture du fichier DWG" + Chr(13) + Chr(10) + ex.Message, MsgBoxStyle.Critical, "DRANERO-BrasaNix")
        End Try
    End Sub

    'Ferme l'affichage et la base
    Public Sub Arret_Teigha(ByRef hDevice As LayoutHelperDevice, ByRef db As Database, ByRef lm As LayoutManager)
        ' The display is disposed before the database it was set up from; the Nothing checks make
        ' repeated calls harmless.
        If Not hDevice Is Nothing Then hDevice.Dispose()
        If Not db Is Nothing Then db.Dispose()
        ' Clearing the ByRef references lets callers detect a closed drawing with Is Nothing; the
        ' layout manager is only cleared, not disposed.
        hDevice = Nothing
        db = Nothing
        lm = Nothing
    End Sub

    'Bool_Fichier_DB : enregistre dans le fichier de db, sinon dans celui de OpenFileDialog_DWG
    Public Sub Save_DB(ByRef db As Database, ByVal Bool_Fichier_DB As Boolean, ByVal OpenFileDialog_DWG As OpenFileDialog)
        Try
            ' With True the drawing goes back to the file it was read from; with False it goes to
            ' the path last chosen in the open dialog, in the newest DWG format.
            If Bool_Fichier_DB Then
                db.Save()
            Else
                db.SaveAs(OpenFileDialog_DWG.FileName, DwgVersion.Newest)
            End If
        Catch ex As Teigha.Runtime.Exception
            MsgBox("Erreur lors de l'enregistrement du fichier DWG" + Chr(13) + Chr(10) + ex.Message, MsgBoxStyle.Critical, "DRANERO-BrasaNix")
        End Try
    End Sub

    'Supprime le dossier temporaire et son contenu
    Public Sub Effacer_dossier_temp(ByVal Str_chemin As String)
        Try
            ' Deletes the folder with all its content; any failure, such as a file still open, is
            ' ignored and the folder may remain.
            If IO.Directory.Exists(Str_chemin) Then IO.Directory.Delete(Str_chemin, True)
        Catch
        End Try
    End Sub
#End Region

#Region "AFFICHAGE"
    'Crée l'affichage de db sur le panel
    Public Sub initializeGraphics(ByVal panel1 As Panel, ByRef db As Database, ByRef hDevice As LayoutHelperDevice)
        ' Disposing the previous helper device first leaves a single display for the panel.
        If Not hDevice Is Nothing Then hDevice.Dispose()
        ' A temporary Device sized to the panel only serves to build the helper device for the
        ' database's active layout views, and is disposed at End Using.
        Using graphicsDevice As New Device
            graphicsDevice.OnSize(panel1.ClientRectangle)
            hDevice = LayoutHelperDevice.SetupActiveLayoutViews(graphicsDevice, db)
        End Using
        ' Sized again to the panel's client area so the views match the visible surface.
        hDevice.OnSize(panel1.ClientRectangle)
    End Sub

    'Zoom sur les étendues du dessin
    Public Sub Modification_View_Extents_et_save_localisation_view(ByRef db As Database, ByRef hDevice As LayoutHelperDevice)
        If Not hDevice Is Nothing Then
            ' Zooms to the extents stored in the database (Extmin, Extmax); nothing happens when
            ' no drawing is displayed.
            hDevice.ActiveView.ZoomExtents(db.Extmin, db.Extmax)
            hDevice.Update()
        End If
    End Sub

    'Zoom sur le bloc de la ligne (handle de Column_HANDLE) et image du panel dans Str_chemin_image
    Public Sub Afficher_bloc_HDEVICE_et_creer_image(ByRef hDevice As LayoutHelperDevice, ByRef db As Database, ByVal panel1 As Panel, ByVal Str_nom_bloc As String, ByVal Bool_creer_image As Boolean, ByVal Str_visibilite As String, ByVal Str_chemin_image As String, ByVal DataGridView_Nomenclature As DataGridView)
        ' Only the first row whose block name equals Str_nom_bloc is used; its Column_HANDLE value
        ' is filled beforehand by MAJ_COLONNE_HANDLE_ZOOM_IMAGE.
        For int_i As Integer = 0 To DataGridView_Nomenclature.RowCount - 1
            If DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value = Str_nom_bloc Then
                Dim Str_handle As String = DataGridView_Nomenclature.Item("Column_HANDLE", int_i).Value
                Using ta As Transaction = db.TransactionManager.StartTransaction()
                    Using ms As BlockTableRecord = ta.GetObject(db.CurrentSpaceId, OpenMode.ForRead)
                        ' Scans the current space for the entity with the matching handle string;
                        ' the cast requires it to be a block reference, whose geometric extents
                        ' set the zoom window.
                        For Each objId As ObjectId In ms
                            If objId.Handle.ToString = Str_handle Then
                                Dim ext As Extents3d = CType(ta.GetObject(objId, OpenMode.ForRead), BlockReference).GeometricExtents
                                hDevice.ActiveView.ZoomExtents(ext.MinPoint, ext.MaxPoint)
                            End If
                        Next
                    End Using
                End Using
                Exit For
            End If
        Next
        ' Runs even when no row or handle matched, redrawing the panel with the view unchanged.
        hDevice.Update()

        'LE RENDU NE DESSINE RIEN : IMAGE VIERGE DE LA TAILLE DU PANEL
        If Bool_creer_image And Not Str_chemin_image = "" Then
            ' Creates the image folder and any parent so the save does not fail on a missing
            ' directory.
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Str_chemin_image))
            Using image_bitmap As New Bitmap(panel1.Width, panel1.Height)
                image_bitmap.Save(Str_chemin_image, Imaging.ImageFormat.Jpeg)
            End Using
        End If
    End Sub

    'Affiche le bloc puis met l'image du panel dans la cellule
    Public Sub Inserer_image__bloc_HDEVICE(ByRef Image_cellule As Object, ByRef hDevice As LayoutHelperDevice, ByRef db As Database, ByVal panel1 As Panel, ByVal Str_nom_bloc As String, ByVal Bool_creer_image As Boolean, ByVal Str_visibilite As String, ByVal DataGridView_Nomenclature As DataGridView)
        ' Called with no image and an empty path, so only the zoom and redraw happen and no file
        ' is written.
        Afficher_bloc_HDEVICE_et_creer_image(hDevice, db, panel1, Str_nom_bloc, False, Str_visibilite, "", DataGridView_Nomenclature)
        ' The cell value is replaced only when Bool_creer_image is True; otherwise the caller's
        ' object is left as it was.
        If Bool_creer_image Then Image_cellule = New Bitmap(panel1.Width, panel1.Height)
    End Sub

    'Handle de la première référence du bloc de la ligne (nom, visibilité " #valeur#", attribut de référence " $valeur$") dans Column_HANDLE
    Public Sub MAJ_COLONNE_HANDLE_ZOOM_IMAGE(ByRef db As Database, ByVal Str_nom_bloc As String, ByVal Str_visibilite As String, ByVal DataGridView_Nomenclature As DataGridView, ByVal int_ligne As Integer)
        ' Both suffixes are stripped from the row name to get the block name. Example: "PRISE
        ' #Double# $A1$" with visibility " #Double#" and reference " $A1$" leaves "PRISE".
        Dim Str_nom As String = Str_nom_bloc
        If Not Str_visibilite = "" Then Str_nom = Replace(Str_nom, Str_visibilite, "")
        ' An empty cell gives Nothing, which VB compares equal to "", so the row counts as having
        ' no reference suffix.
        Dim Str_reference As String = DataGridView_Nomenclature.Item("Column_Block_Reference", int_ligne).Value
        If Not Str_reference = "" Then Str_nom = Replace(Str_nom, Str_reference, "")

        ' The transaction only reads and is never committed; the Nomenclature helper is disposed
        ' with it.
        Using ta As Transaction = db.TransactionManager.StartTransaction(), Nomenclature As New Class_DRANERO_Nomenclature
            Using ms As BlockTableRecord = ta.GetObject(db.CurrentSpaceId, OpenMode.ForRead)
                For Each objId As ObjectId In ms
                    Dim br As BlockReference = TryCast(ta.GetObject(objId, OpenMode.ForRead), BlockReference)
                    ' Comparing true names lets anonymous dynamic references match the block they
                    ' come from.
                    If Not br Is Nothing AndAlso Str_True_Name_Bloc_Dynamique(ta, br) = Str_nom Then
                        ' A row without visibility suffix accepts any visibility; with one, only a
                        ' dynamic reference can match.
                        Dim Bool_visibilite_ok As Boolean = (Str_visibilite = "")
                        If br.IsDynamicBlock Then
                            For Each prop As DynamicBlockReferenceProperty In br.DynamicBlockReferencePropertyCollection
                                ' Matches when a property of type code 1 has a value that, wrapped
                                ' as " #value#", equals the row's visibility suffix.
                                If prop.PropertyTypeCode = 1 AndAlso " #" & prop.Value.ToString & "#" = Str_visibilite Then Bool_visibilite_ok = True
                            Next
                        End If
                        'Même valeur de l'attribut de référence que la ligne (aucune pour une ligne sans " $valeur$")
                        Dim Str_valeur As String = Nomenclature.Valeur_Attribut_Reference(objId)
                        ' The attribute value is wrapped as in the row name: "A1" must match "
                        ' $A1$", and an empty value only matches a row without reference.
                        If Bool_visibilite_ok AndAlso If(Str_valeur = "", "", " $" & Str_valeur & "$") = Str_reference Then
                            ' The first match stores its handle as a hexadecimal string and ends
                            ' the scan; when nothing matches, the cell keeps its old value.
                            DataGridView_Nomenclature.Item("Column_HANDLE", int_ligne).Value = br.Handle.ToString
                            Exit For
                        End If
                    End If
                Next
            End Using
        End Using
    End Sub
#End Region

#Region "BLOCS ET CALQUES"
    'Nom du bloc, celui du bloc dynamique d'origine pour une référence anonyme (*U)
    Public Function Str_True_Name_Bloc_Dynamique(ByVal ta As Transaction, ByVal br As BlockReference) As String
        ' A dynamic reference may carry an anonymous name, so the dynamic definition record's name
        ' is returned; other references return their own name.
        If br.IsDynamicBlock Then
            Using btr As BlockTableRecord = ta.GetObject(br.DynamicBlockTableRecord, OpenMode.ForRead)
                Return btr.Name
            End Using
        End If
        Return br.Name
    End Function

    'Crée les attributs manquants de la référence et replace les autres selon leur définition
    Public Sub Actualisation_attribut(ByVal BRefId As ObjectId)
        ' Uses the reference's own database, so it works on any open drawing, not only the working
        ' one.
        Using ta As Transaction = BRefId.Database.TransactionManager.StartTransaction()
            Dim br As BlockReference = ta.GetObject(BRefId, OpenMode.ForWrite)
            Dim Liste_att As New Dictionary(Of String, AttributeReference)
            ' Existing attributes are indexed by tag; when two share a tag, the later replaces the
            ' earlier and only it gets updated.
            For int_i As Integer = 0 To br.AttributeCollection.Count - 1
                Dim attRef As AttributeReference = ta.GetObject(br.AttributeCollection(int_i), OpenMode.ForWrite)
                Liste_att(attRef.Tag) = attRef
            Next
            Using btr As BlockTableRecord = ta.GetObject(br.BlockTableRecord, OpenMode.ForRead)
                For Each objId As ObjectId In btr
                    Dim attDef As AttributeDefinition = TryCast(ta.GetObject(objId, OpenMode.ForRead), AttributeDefinition)
                    If Not attDef Is Nothing Then
                        If Liste_att.ContainsKey(attDef.Tag) Then
                            ' SetAttributeFromBlock re-applies the definition and the reference
                            ' transform, which also resets the text, so the current text is saved
                            ' first and written back.
                            Dim Str_texte As String = Liste_att(attDef.Tag).TextString
                            Liste_att(attDef.Tag).SetAttributeFromBlock(attDef, br.BlockTransform)
                            Liste_att(attDef.Tag).TextString = Str_texte
                        Else
                            ' A tag missing from the reference gets a new attribute with the
                            ' definition's default text, placed by the reference transform,
                            ' appended and registered with the transaction.
                            Dim attRef As New AttributeReference
                            attRef.SetAttributeFromBlock(attDef, br.BlockTransform)
                            br.AttributeCollection.AppendAttribute(attRef)
                            ta.AddNewlyCreatedDBObject(attRef, True)
                        End If
                    End If
                Next
            End Using
            ' Without the commit every change above is discarded when the transaction ends.
            ta.Commit()
        End Using
    End Sub

    'Ajouter blocs dans combobox
    Public Sub Liste_Blocks_BD_dans_ComboBox(ByVal MyComboBox As ComboBox, ByRef db As Database)
        Using Outils As New Class_Outils_Carnet_Cables
            Outils.Liste_Blocks_BD_dans_ComboBox(MyComboBox, db)
        End Using
    End Sub

    'Ajouter calques dans combobox
    Public Sub Liste_Layout_dans_Combobox(ByVal MyComboBox As ComboBox, ByRef db As Database)
        ' Cleared first so the list shows only this database's layers.
        MyComboBox.Items.Clear()
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            ' Every layer record is listed by name in table order; the transaction only reads and
            ' is not committed.
            Using lt As LayerTable = ta.GetObject(db.LayerTableId, OpenMode.ForRead)
                For Each objId As ObjectId In lt
                    Using ltr As LayerTableRecord = ta.GetObject(objId, OpenMode.ForRead)
                        MyComboBox.Items.Add(ltr.Name)
                    End Using
                Next
            End Using
        End Using
    End Sub

    'Insère le bloc en (X, Y) dans l'espace objet, avec ses attributs
    Public Sub Insertion_Bloc_Model_Space(ByRef db As Database, ByVal Str_nom_bloc As String, ByVal Int_X As Integer, ByVal Int_Y As Integer, ByVal Str_calque As String, ByVal Couleur As Teigha.Colors.Color)
        ' Kept outside the transaction because attributes are added after the insertion is
        ' committed.
        Dim BRefId As ObjectId
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using bt As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForRead)
                Using ms As BlockTableRecord = ta.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                    ' The integer coordinates give the insertion point with Z = 0; the block
                    ' definition is looked up by name in the block table.
                    Using br As New BlockReference(New Point3d(Int_X, Int_Y, 0), bt(Str_nom_bloc))
                        ' An empty layer name or a Nothing colour leaves that property as the new
                        ' reference had it.
                        If Not Str_calque = "" Then br.Layer = Str_calque
                        If Not Couleur Is Nothing Then br.Color = Couleur
                        BRefId = ms.AppendEntity(br)
                        ta.AddNewlyCreatedDBObject(br, True)
                    End Using
                End Using
            End Using
            ' Committed before Actualisation_attribut, which opens its own transaction and needs
            ' the reference to exist in the database.
            ta.Commit()
        End Using
        ' A new BlockReference has no attribute references, so they are created from the block's
        ' definitions.
        Actualisation_attribut(BRefId)
    End Sub
#End Region

#Region "EFFACER"
    'Efface tous les objets de l'espace objet
    Public Sub Effacer_all_espace_object_DB(ByRef db As Database)
        ' With no grid the handle list stays empty, so every entity is erased and the displacement
        ' is never used.
        Effacer_all_espace_object_DB_SAUF_BLOC(db, Nothing, 0)
    End Sub

    'Efface les objets de l'espace objet sauf les blocs de Column_HANDLE, écartés de 2 x EXT_MAX
    Public Sub Effacer_all_espace_object_DB_SAUF_BLOC(ByRef db As Database, ByVal DataGridView_Nomenclature As DataGridView, ByVal EXT_MAX As Double)
        Dim Liste_handle As New List(Of String)
        If Not DataGridView_Nomenclature Is Nothing Then
            For int_i As Integer = 0 To DataGridView_Nomenclature.RowCount - 1
                Liste_handle.Add(DataGridView_Nomenclature.Item("Column_HANDLE", int_i).Value)
            Next
        End If
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using bt As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForRead)
                Using ms As BlockTableRecord = ta.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                    For Each objId As ObjectId In ms
                        ' Opened for write even on locked layers (last argument True); erased
                        ' objects are not opened.
                        Dim obj As Entity = ta.GetObject(objId, OpenMode.ForWrite, False, True)
                        ' Unlisted entities are erased; a listed one moves along X by 2 x EXT_MAX
                        ' x (row index + 1). Example: EXT_MAX 50, third row (index 2): shifted 300
                        ' units from its own position. A handle listed twice uses its first row.
                        Dim int_index As Integer = Liste_handle.IndexOf(objId.Handle.ToString)
                        If int_index < 0 Then
                            obj.Erase()
                        Else
                            obj.TransformBy(Matrix3d.Displacement(New Vector3d(2 * EXT_MAX * (int_index + 1), 0, 0)))
                        End If
                    Next
                End Using
            End Using
            ta.Commit()
        End Using
    End Sub

    'Efface l'objet de l'espace objet qui a ce handle
    Public Sub Effacer_espace_object_DB_element_suivant_Handle(ByRef db As Database, ByVal Str_handle As String)
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using bt As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForRead)
                Using ms As BlockTableRecord = ta.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                    For Each objId As ObjectId In ms
                        ' Every entity with this handle string is erased, even on a locked layer;
                        ' when none matches, the commit changes nothing.
                        If objId.Handle.ToString = Str_handle Then ta.GetObject(objId, OpenMode.ForWrite, False, True).Erase()
                    Next
                End Using
            End Using
            ta.Commit()
        End Using
    End Sub

    'Supprime toutes les présentations sauf Model
    Public Sub Effacer_All_presentation(ByRef db As Database)
        ' Set before LayoutManager.Current is used so the deletions act on this drawing.
        HostApplicationServices.WorkingDatabase = db
        ' Names are collected first and deleted only after the dictionary is closed, so it is not
        ' changed while being enumerated; Model is never listed.
        Dim Liste_presentation As New List(Of String)
        Using Dico As DBDictionary = db.LayoutDictionaryId.GetObject(OpenMode.ForRead)
            For Each Entree As DBDictionaryEntry In Dico
                If Not Entree.Key = "Model" Then Liste_presentation.Add(Entree.Key)
            Next
        End Using
        For Each Str_presentation As String In Liste_presentation
            LayoutManager.Current.DeleteLayout(Str_presentation)
        Next
    End Sub
#End Region

End Class
