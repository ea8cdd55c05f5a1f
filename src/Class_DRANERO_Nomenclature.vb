' Works on a drawing database through Teigha in three groups. The first makes batch edits to the
' entities inside block definitions picked in a dialog, or inside model space. The second keeps a
' bill of materials in a DataGridView whose columns are addressed by name. The third draws that
' grid as a table block: a title block, then one description block and one scaled symbol per row.
' Grid rows are keyed by a block name that may carry a " #state#" or " $value$" suffix, also
' stored in Column_Block_Dyn_Visiblite and Column_Block_Reference, so code needing the real
' definition removes those suffixes with Replace. Création_Nomenclature fills the grid in a fixed
' order (definitions, counts from model-space references, optional removal of zero rows, attribute
' quantities, description parsing), and the batch edits run in one transaction per call with
' errors swallowed per entity.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.GraphicsSystem
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles

''' <summary>
''' Implements IDisposable only to release the SafeHandle below. Instances can therefore sit in
''' Using blocks, and the class does exactly that with itself when it calls Couper_Texte_en_2 and
''' Modifier_Visiblite_bloc_dynamqiue on a fresh instance.
''' </summary>
Public Class Class_DRANERO_Nomenclature : Implements IDisposable
    ''' <summary>
    ''' Duplicate counter for Verification_doublon_blocs_DWG. It is reset at the start of each check
    ''' and raised once per marker drawn by Inserer_ligne_repere_doublon. It is instance state, so
    ''' one instance should not run two checks at once.
    ''' </summary>
    Dim int_Doublon As Integer = 0

    ''' <summary>
    ''' Set by Dispose(Boolean) so the handle is released at most once, however many times Dispose
    ''' is called.
    ''' </summary>
    Private disposed As Boolean = False
    ''' <summary>
    ''' Wraps the zero pointer with ownsHandle True, so it refers to no open handle; it exists so
    ''' the dispose pattern has something to release.
    ''' </summary>
    Private handle As SafeHandle = New SafeFileHandle(IntPtr.Zero, True)


    ''' <summary>
    ''' Public entry of the dispose pattern; it runs the managed cleanup path, then stops the
    ''' finalizer for this instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Tells the garbage collector not to finalize this instance, since its cleanup has already
        ' been done.
        GC.SuppressFinalize(Me)
    End Sub

    ' Dispose(Boolean) - Sub
    ' Libère les ressources non managées
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' A second call finds disposed True and does nothing.
        If Not disposed Then
            ' Managed members such as handle are only touched on the explicit Dispose path
            ' (disposing True), never from finalization.
            If disposing Then
                handle.Dispose()
            End If
            ' Set even when disposing is False, so a later explicit Dispose does not release
            ' again.
            disposed = True
        End If
    End Sub
    ''' <summary>
    ''' Shows the block picker filled from db. Only on OK are the MText entities in the checked
    ''' definitions rewritten by Modification_texte_couleur_autocad. Cancel leaves the drawing
    ''' untouched and shows no message.
    ''' </summary>
    Public Sub Modifier_couleur_texte_bloc(ByRef db As Database)

        Dim Form_Selectionner_blocs As New Form_Selectionner_blocs
        Form_Selectionner_blocs.Load_DB(db)
        ' ShowDialog blocks until the picker closes; the checked list is read after it returns.
        If Form_Selectionner_blocs.ShowDialog = DialogResult.OK Then

            ' One tick before the work; the worker ticks again once per block-table record.
            Form_DRANERO_BrasaNix.Progress_Bar_UP()
            ' The list box itself is passed, and the worker reads its CheckedItems, so the
            ' selection must stay as it was when the dialog closed.
            Bloc_texte_couleur_en_du_bloc(db, Form_Selectionner_blocs.CheckedListBox_liste_bloc)

            MsgBox("Modifications des couleurs des textes effectuées", MsgBoxStyle.Information, "DRANERO BrasaNix")
        End If

    End Sub

    ''' <summary>
    ''' Same dialog flow as the text variant, but matched definitions get their rotated and aligned
    ''' dimensions recoloured ByBlock.
    ''' </summary>
    Public Sub Modifier_couleur_cotations_bloc(ByRef db As Database)

        Dim Form_Selectionner_blocs As New Form_Selectionner_blocs
        Form_Selectionner_blocs.Load_DB(db)
        If Form_Selectionner_blocs.ShowDialog = DialogResult.OK Then

            Form_DRANERO_BrasaNix.Progress_Bar_UP()
            Bloc_cotation_couleur_en_du_bloc(db, Form_Selectionner_blocs.CheckedListBox_liste_bloc)

            MsgBox("Modifications des couleurs des cotations effectuées", MsgBoxStyle.Information, "DRANERO BrasaNix")
        End If

    End Sub
    ''' <summary>
    ''' Same dialog flow; in each checked definition, Solid entities and hatches with the SOLID
    ''' pattern are erased.
    ''' </summary>
    Public Sub Supprimer_hachure_bloc(ByRef db As Database)

        Dim Form_Selectionner_blocs As New Form_Selectionner_blocs
        Form_Selectionner_blocs.Load_DB(db)
        If Form_Selectionner_blocs.ShowDialog = DialogResult.OK Then
            Form_DRANERO_BrasaNix.Progress_Bar_UP()
            ' The whole removal runs in one transaction committed at the end, so the message
            ' appears only after the commit.
            Bloc_supprimer_hachure(db, Form_Selectionner_blocs.CheckedListBox_liste_bloc)

            MsgBox("Suppresion des hachures SOLID dans les blocs éffectuées", MsgBoxStyle.Information, "DRANERO BrasaNix")
        End If
    End Sub
    ''' <summary>
    ''' Walks every block-table record in one transaction. Each name is resolved to its true name
    ''' when the record is anonymous; records that stay anonymous, come from external references or
    ''' contain "|" are skipped; the rest are matched against the checked names. Each match is
    ''' handed to Bloc_modif_supprimer_hachure within the same transaction.
    ''' </summary>
    Public Sub Bloc_supprimer_hachure(ByRef db As Database, ByRef CheckedListBox_BLOC As CheckedListBox)

        ' A single transaction spans all definitions, so either every edit is committed or, if an
        ' exception escapes the loop, the disposed transaction drops them all.
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            ' Opened for write, like each record below, within the transaction the helper also
            ' uses to open entities.
            Using acBlkTbl As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForWrite)

                ' Iterates ObjectIds of every record, including model space and paper space, whose
                ' names start with "*" and are filtered out later.
                For Each acObjId As ObjectId In acBlkTbl

                    Using acBlkTblRec As BlockTableRecord =
                        ta.GetObject(acObjId, OpenMode.ForWrite)
                        ' Ticks once per record, whether or not the record is processed.
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()

                        ' Records whose Bounds is Nothing are skipped before any name test.
                        If acBlkTblRec.Bounds IsNot Nothing Then
                            Dim NOM_Bloc As String = acBlkTblRec.Name
                            ' Anonymous records carry "*" in their name. Their XData is searched
                            ' for the AcDbDynamicBlockTrueName entry, and the value right after it
                            ' is used as the name, so variants of a dynamic block match the name
                            ' of their source definition.
                            If InStr(NOM_Bloc, "*") <> 0 Then '--- BLOC GUI
                                Dim plb1 As ResultBuffer

                                ' XData is Nothing for records without extended data, in which
                                ' case the anonymous name is kept and the record is skipped below.
                                plb1 = acBlkTblRec.XData
                                If Not plb1 Is Nothing Then

                                    ' Enumerates the XData entries in order; the name entry is
                                    ' expected to come right after the marker entry.
                                    Dim plb As ResultBufferEnumerator = plb1.GetEnumerator()
                                    While plb.MoveNext()
                                        ' Compares each entry's value as text; the first entry
                                        ' equal to the marker triggers the read of the next one.
                                        If plb.Current.Value.ToString = "AcDbDynamicBlockTrueName" Then
                                            Try
                                                ' Moves to the value after the marker. If that move
                                                ' or the read throws, the Catch ignores it and
                                                ' scanning goes on from the current position.
                                                plb.MoveNext()
                                                NOM_Bloc = plb.Current.Value.ToString
                                                Exit While
                                            Catch
                                            End Try
                                        End If
                                    End While
                                End If
                            End If
                            ' Tested again after resolution: an anonymous record with no true-name
                            ' entry still contains "*" and is skipped.
                            Dim TEST_GUI2 As Integer = InStr(NOM_Bloc, "*") 'test bloc créer GUI

                            ' Records from attached references are skipped. And evaluates both
                            ' operands.
                            If TEST_GUI2 = 0 And Not acBlkTblRec.IsFromExternalReference Then
                                ' Names with a vertical bar, the form used for definitions coming
                                ' from an attached drawing, are left out too.
                                Dim test_array As Integer = InStr(NOM_Bloc, "|")
                                If test_array = 0 Then

                                    Dim bool_bloc_detecté As Boolean = False
                                    ' Linear search over the checked names; the first exact match
                                    ' ends it. An empty selection means no record matches.
                                    For int_i As Integer = 0 To (CheckedListBox_BLOC.CheckedItems.Count - 1)
                                        Dim NOM As String = CheckedListBox_BLOC.CheckedItems.Item(int_i).ToString
                                        If NOM_Bloc = NOM Then
                                            bool_bloc_detecté = True
                                            Exit For
                                        End If
                                    Next

                                    ' Only definitions named in the checked list are edited; with
                                    ' several anonymous variants of one dynamic block, each
                                    ' variant matches the same checked name and is edited.
                                    If bool_bloc_detecté Then
                                        ' The helper takes Id ByRef and overwrites it with each
                                        ' entity id it visits, so after this call acObjId no
                                        ' longer names the definition. Nothing later in the
                                        ' iteration reads it, and the next iteration reloads it
                                        ' from the enumerator.
                                        Bloc_modif_supprimer_hachure(ta, acObjId)
                                    End If
                                End If
                            End If
                        End If
                    End Using
                Next
            End Using

            ' Single commit after all definitions; per-entity errors were swallowed in the helper
            ' and do not prevent it.
            ta.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Same traversal and filters as Bloc_supprimer_hachure, including the Bounds test; matching
    ''' definitions go to Bloc_modif_couleur_texte.
    ''' </summary>
    Public Sub Bloc_texte_couleur_en_du_bloc(ByRef db As Database, ByRef CheckedListBox_BLOC As CheckedListBox)

        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using acBlkTbl As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForWrite)

                For Each acObjId As ObjectId In acBlkTbl

                    Using acBlkTblRec As BlockTableRecord =
                        ta.GetObject(acObjId, OpenMode.ForWrite)
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()

                        If acBlkTblRec.Bounds IsNot Nothing Then
                            Dim NOM_Bloc As String = acBlkTblRec.Name
                            If InStr(NOM_Bloc, "*") <> 0 Then '--- BLOC GUI
                                Dim plb1 As ResultBuffer

                                plb1 = acBlkTblRec.XData
                                If Not plb1 Is Nothing Then

                                    Dim plb As ResultBufferEnumerator = plb1.GetEnumerator()
                                    While plb.MoveNext()
                                        If plb.Current.Value.ToString = "AcDbDynamicBlockTrueName" Then
                                            Try
                                                plb.MoveNext()
                                                NOM_Bloc = plb.Current.Value.ToString
                                                Exit While
                                            Catch
                                            End Try
                                        End If
                                    End While
                                End If
                            End If
                            Dim TEST_GUI2 As Integer = InStr(NOM_Bloc, "*") 'test bloc créer GUI

                            If TEST_GUI2 = 0 And Not acBlkTblRec.IsFromExternalReference Then
                                Dim test_array As Integer = InStr(NOM_Bloc, "|")
                                If test_array = 0 Then

                                    Dim bool_bloc_detecté As Boolean = False
                                    For int_i As Integer = 0 To (CheckedListBox_BLOC.CheckedItems.Count - 1)
                                        Dim NOM As String = CheckedListBox_BLOC.CheckedItems.Item(int_i).ToString
                                        If NOM_Bloc = NOM Then
                                            bool_bloc_detecté = True
                                            Exit For
                                        End If
                                    Next

                                    If bool_bloc_detecté Then
                                        ' acObjId is overwritten by the helper's ByRef parameter,
                                        ' as in Bloc_supprimer_hachure.
                                        Bloc_modif_couleur_texte(ta, acObjId)
                                    End If
                                End If
                            End If
                        End If
                    End Using
                Next
            End Using

            ta.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Same traversal and filters again; matching definitions go to Bloc_modif_couleur_cotations.
    ''' </summary>
    Public Sub Bloc_cotation_couleur_en_du_bloc(ByRef db As Database, ByRef CheckedListBox_BLOC As CheckedListBox)

        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using acBlkTbl As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForWrite)

                For Each acObjId As ObjectId In acBlkTbl

                    Using acBlkTblRec As BlockTableRecord =
                        ta.GetObject(acObjId, OpenMode.ForWrite)
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()

                        If acBlkTblRec.Bounds IsNot Nothing Then
                            Dim NOM_Bloc As String = acBlkTblRec.Name
                            If InStr(NOM_Bloc, "*") <> 0 Then '--- BLOC GUI
                                Dim plb1 As ResultBuffer

                                plb1 = acBlkTblRec.XData
                                If Not plb1 Is Nothing Then

                                    Dim plb As ResultBufferEnumerator = plb1.GetEnumerator()
                                    While plb.MoveNext()
                                        If plb.Current.Value.ToString = "AcDbDynamicBlockTrueName" Then
                                            Try
                                                plb.MoveNext()
                                                NOM_Bloc = plb.Current.Value.ToString
                                                Exit While
                                            Catch
                                            End Try
                                        End If
                                    End While
                                End If
                            End If
                            Dim TEST_GUI2 As Integer = InStr(NOM_Bloc, "*") 'test bloc créer GUI

                            If TEST_GUI2 = 0 And Not acBlkTblRec.IsFromExternalReference Then
                                Dim test_array As Integer = InStr(NOM_Bloc, "|")
                                If test_array = 0 Then

                                    Dim bool_bloc_detecté As Boolean = False
                                    For int_i As Integer = 0 To (CheckedListBox_BLOC.CheckedItems.Count - 1)
                                        Dim NOM As String = CheckedListBox_BLOC.CheckedItems.Item(int_i).ToString
                                        If NOM_Bloc = NOM Then
                                            bool_bloc_detecté = True
                                            Exit For
                                        End If
                                    Next

                                    If bool_bloc_detecté Then
                                        ' Same ByRef effect on acObjId as in the other traversals.
                                        Bloc_modif_couleur_cotations(ta, acObjId)
                                    End If
                                End If
                            End If
                        End If
                    End Using
                Next
            End Using

            ta.Commit()
        End Using
    End Sub


    ''' <summary>
    ''' Opens the definition for write and examines each entity it contains. Solid entities are
    ''' erased unconditionally; Hatch entities are erased only when their pattern name is exactly
    ''' SOLID, so patterned hatches stay. A failure on one entity is swallowed and the loop moves
    ''' on.
    ''' </summary>
    Private Sub Bloc_modif_supprimer_hachure(ByRef ta As Transaction, ByRef Id As ObjectId)

        ' Reopens the definition already open in the caller; the transaction hands back the same
        ' object.
        Using acBlkTblRec As BlockTableRecord = ta.GetObject(Id, OpenMode.ForWrite)
            For Each objId As ObjectId In acBlkTblRec

                Try
                    ' Id is ByRef, so this assignment also changes the caller's variable.
                    Id = objId
                    ' The fourth argument True forces entities on locked layers open, so they can
                    ' be erased as well.
                    Using objTrans As Object = ta.GetObject(Id, OpenMode.ForWrite, False, True)
                        Dim type As String = ""
                        Try
                            ' The runtime class name is compared below. Only the exact names Solid
                            ' and Hatch match; other classes are left alone.
                            type = objTrans.GetType().Name
                        Catch ex As Exception
                        End Try
                        ' objTrans is typed Object, so Erase is a late-bound call resolved at run
                        ' time; this relies on Option Strict being Off.
                        If type = "Solid" Then
                            objTrans.Erase()
                        Else
                            ' The Hatch cast is needed to read PatternName, which the late-bound
                            ' object does not expose statically.
                            If type = "Hatch" Then
                                Dim HX As Hatch = objTrans
                                ' Case-sensitive comparison: only the pattern name exactly "SOLID"
                                ' leads to erasure.
                                If HX.PatternName = "SOLID" Then
                                    objTrans.Erase()
                                End If
                            End If
                        End If
                    End Using
                Catch
                End Try
            Next objId
        End Using
    End Sub


    ''' <summary>
    ''' Visits each entity of the definition and rewrites only MText contents through
    ''' Modification_texte_couleur_autocad. Single-line text and attribute text are untouched.
    ''' </summary>
    Private Sub Bloc_modif_couleur_texte(ByRef ta As Transaction, ByRef Id As ObjectId)

        Using acBlkTblRec As BlockTableRecord = ta.GetObject(Id, OpenMode.ForWrite)
            For Each objId As ObjectId In acBlkTblRec

                Try
                    Id = objId
                    Using objTrans As Object = ta.GetObject(Id, OpenMode.ForWrite, False, True)
                        Dim type As String = ""
                        Try
                            type = objTrans.GetType().Name
                        Catch ex As Exception
                        End Try

                        ' Exact runtime type name, so only MText objects are rewritten.
                        If type = "MText" Then
                            Dim texte As MText = objTrans
                            ' Contents without a backslash come back unchanged, so plain MText is
                            ' rewritten with the same value.
                            texte.Contents = Modification_texte_couleur_autocad(texte.Contents)
                        End If

                    End Using
                Catch
                End Try
            Next objId
        End Using
    End Sub

    ''' <summary>
    ''' For RotatedDimension and AlignedDimension entities only, the dimension line, extension line
    ''' and text colours (Dimclrd, Dimclre, Dimclrt) are set to ByBlock. Other dimension classes
    ''' keep their colours.
    ''' </summary>
    Private Sub Bloc_modif_couleur_cotations(ByRef ta As Transaction, ByRef Id As ObjectId)

        Using acBlkTblRec As BlockTableRecord = ta.GetObject(Id, OpenMode.ForWrite)
            For Each objId As ObjectId In acBlkTblRec

                Try
                    Id = objId
                    Using objTrans As Object = ta.GetObject(Id, OpenMode.ForWrite, False, True)
                        Dim type As String = ""
                        Try
                            type = objTrans.GetType().Name
                        Catch ex As Exception
                        End Try

                        ' Two separate Ifs because the two classes have no shared cast here; only
                        ' one of them can match a given type name.
                        If type = "RotatedDimension" Then
                            Dim ROTDim As RotatedDimension = objTrans
                            ' FromColorIndex with ByBlock and index 0 gives the ByBlock colour, so
                            ' the dimension takes the colour of the reference it is shown through.
                            ROTDim.Dimclrd = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0)
                            ROTDim.Dimclre = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0)
                            ROTDim.Dimclrt = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0)
                        End If
                        ' Same three colour overrides for aligned dimensions.
                        If type = "AlignedDimension" Then
                            Dim AligDim As AlignedDimension = objTrans
                            AligDim.Dimclrd = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0)
                            AligDim.Dimclre = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0)
                            AligDim.Dimclrt = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0)
                        End If
                    End Using
                Catch
                End Try

            Next objId
        End Using
    End Sub

    ''' <summary>
    ''' Same definition filters as the other traversals except that there is no Bounds test, so
    ''' definitions without bounds are also recoloured. Matching definitions go to
    ''' Bloc_modif_couleur.
    ''' </summary>
    Public Sub Bloc_passer_couleur_en_0(ByRef db As Database, ByRef CheckedListBox_BLOC As CheckedListBox)

        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using acBlkTbl As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForWrite)

                For Each acObjId As ObjectId In acBlkTbl

                    Using acBlkTblRec As BlockTableRecord = ta.GetObject(acObjId, OpenMode.ForWrite)
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()

                        ' The name is resolved for every record here, since no Bounds test comes
                        ' first.
                        Dim NOM_Bloc As String = acBlkTblRec.Name
                        If InStr(NOM_Bloc, "*") <> 0 Then '--- BLOC GUI
                            Dim plb1 As ResultBuffer

                            plb1 = acBlkTblRec.XData
                            If Not plb1 Is Nothing Then

                                Dim plb As ResultBufferEnumerator = plb1.GetEnumerator()
                                While plb.MoveNext()

                                    If plb.Current.Value.ToString = "AcDbDynamicBlockTrueName" Then
                                        Try
                                            plb.MoveNext()
                                            NOM_Bloc = plb.Current.Value.ToString

                                            Exit While

                                        Catch
                                        End Try
                                    End If
                                End While
                            End If
                        End If

                        Dim TEST_GUI2 As Integer = InStr(NOM_Bloc, "*") 'test bloc créer GUI

                        If TEST_GUI2 = 0 And Not acBlkTblRec.IsFromExternalReference Then
                            Dim test_array As Integer = InStr(NOM_Bloc, "|")
                            If test_array = 0 Then

                                Dim bool_bloc_detecté As Boolean = False
                                For int_i As Integer = 0 To (CheckedListBox_BLOC.CheckedItems.Count - 1)
                                    Dim NOM As String = CheckedListBox_BLOC.CheckedItems.Item(int_i).ToString
                                    If NOM_Bloc = NOM Then
                                        bool_bloc_detecté = True
                                        Exit For
                                    End If
                                Next

                                If bool_bloc_detecté Then
                                    ' As in the other traversals, acObjId is overwritten through
                                    ' the helper's ByRef parameter.
                                    Bloc_modif_couleur(ta, acObjId)
                                End If
                            End If
                        End If
                    End Using
                Next
            End Using

            ta.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Sets the Color of each entity in the definition to ByBlock. An entity without a Color
    ''' property fails the late-bound call, and the outer bare Catch skips it.
    ''' </summary>
    Private Sub Bloc_modif_couleur(ByRef ta As Transaction, ByRef Id As ObjectId)

        Using acBlkTblRec As BlockTableRecord = ta.GetObject(Id, OpenMode.ForWrite)
            For Each objId As ObjectId In acBlkTblRec

                Try
                    Id = objId
                    ' Entities on locked layers are forced open so their colour can change.
                    Using objTrans As Object = ta.GetObject(Id, OpenMode.ForWrite, False, True)
                        Dim type As String = ""
                        Try
                            type = objTrans.GetType().Name
                        Catch ex As Exception
                        End Try
                        ' This Catch only handles Teigha.Runtime.Exception. A late-binding failure
                        ' on an object with no Color member reaches the outer Catch instead, with
                        ' the same result.
                        Try
                            ' Late-bound property set; the ByBlock colour is the same value used
                            ' for dimensions elsewhere in this class.
                            objTrans.Color = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0)
                        Catch ex As Teigha.Runtime.Exception
                        End Try

                    End Using
                Catch
                End Try
            Next objId
        End Using
    End Sub

    ''' <summary>
    ''' Same filters as the text and dimension traversals, including the Bounds test; matching
    ''' definitions have every entity moved to layer "0" by Bloc_modif_calque.
    ''' </summary>
    Public Sub Bloc_passer_claque_en_0(ByRef db As Database, ByRef CheckedListBox_BLOC As CheckedListBox)

        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using acBlkTbl As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForWrite)

                For Each acObjId As ObjectId In acBlkTbl

                    Using acBlkTblRec As BlockTableRecord =
                        ta.GetObject(acObjId, OpenMode.ForWrite)
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()

                        ' Definitions whose Bounds is Nothing are left on their current layers.
                        If acBlkTblRec.Bounds IsNot Nothing Then
                            Dim NOM_Bloc As String = acBlkTblRec.Name
                            If InStr(NOM_Bloc, "*") <> 0 Then '--- BLOC GUI
                                Dim plb1 As ResultBuffer

                                plb1 = acBlkTblRec.XData
                                If Not plb1 Is Nothing Then

                                    Dim plb As ResultBufferEnumerator = plb1.GetEnumerator()
                                    While plb.MoveNext()
                                        If plb.Current.Value.ToString = "AcDbDynamicBlockTrueName" Then
                                            Try
                                                plb.MoveNext()
                                                NOM_Bloc = plb.Current.Value.ToString
                                                Exit While
                                            Catch
                                            End Try
                                        End If
                                    End While
                                End If
                            End If
                            Dim TEST_GUI2 As Integer = InStr(NOM_Bloc, "*") 'test bloc créer GUI

                            If TEST_GUI2 = 0 And Not acBlkTblRec.IsFromExternalReference Then
                                Dim test_array As Integer = InStr(NOM_Bloc, "|")
                                If test_array = 0 Then

                                    Dim bool_bloc_detecté As Boolean = False
                                    For int_i As Integer = 0 To (CheckedListBox_BLOC.CheckedItems.Count - 1)
                                        Dim NOM As String = CheckedListBox_BLOC.CheckedItems.Item(int_i).ToString
                                        If NOM_Bloc = NOM Then
                                            bool_bloc_detecté = True
                                            Exit For
                                        End If
                                    Next

                                    If bool_bloc_detecté Then
                                        ' As elsewhere, the helper overwrites acObjId through its
                                        ' ByRef parameter.
                                        Bloc_modif_calque(ta, acObjId)
                                    End If
                                End If
                            End If
                        End If
                    End Using
                Next
            End Using

            ta.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Assigns layer "0" to each entity of the definition through a late-bound Layer set. Objects
    ''' lacking that property fail and are skipped by the outer Catch.
    ''' </summary>
    Private Sub Bloc_modif_calque(ByRef ta As Transaction, ByRef Id As ObjectId)

        Using acBlkTblRec As BlockTableRecord = ta.GetObject(Id, OpenMode.ForWrite)
            For Each objId As ObjectId In acBlkTblRec

                Try
                    Id = objId
                    Using objTrans As Object = ta.GetObject(Id, OpenMode.ForWrite, False, True)
                        Dim type As String = ""
                        Try
                            type = objTrans.GetType().Name
                        Catch ex As Exception
                        End Try
                        Try
                            ' Layer "0" exists in every drawing, so this assignment does not
                            ' depend on the drawing's layer list.
                            objTrans.Layer = "0"
                        Catch ex As Teigha.Runtime.Exception
                        End Try

                    End Using
                Catch
                End Try
            Next objId
        End Using
    End Sub
    ''' <summary>
    ''' Returns the block name with " $value$" appended when the reference carries a reference
    ''' attribute, and the name unchanged otherwise. Example: "LAMP" with attribute text "A12"
    ''' returns "LAMP $A12$". When Bool_creer_dans_nomenclature is True and no row has that name
    ''' yet, a row is added with quantity 0, copying description, flags and visibility suffix from
    ''' the row named Str_Nom_bloc.
    ''' </summary>
    Public Function Verification_creation_bloc_en_fonction_att_reference(ByRef DataGridView_Nomenclature As DataGridView, id As ObjectId, ByVal Str_Nom_bloc As String, ByVal Bool_creer_dans_nomenclature As Boolean) As String
        Dim Str_Nom_bloc_final As String = Str_Nom_bloc
        ' Sets the result to the unchanged name first, so the Exit Function below returns it.
        Verification_creation_bloc_en_fonction_att_reference = Str_Nom_bloc_final
        Dim Str_Nom_bloc_att_referencecheck As String = Valeur_Attribut_Reference(id)
        Dim int_row As Integer
        ' An empty attribute value, or no matching attribute, leaves the name and the grid
        ' untouched.
        If Str_Nom_bloc_att_referencecheck <> "" Then
            ' The suffix format must match the Column_Block_Reference value written below, because
            ' Function_True_Name_Block removes it by plain Replace.
            Str_Nom_bloc = Str_Nom_bloc + " $" + Str_Nom_bloc_att_referencecheck + "$"
        Else
            Exit Function
        End If
        ' With False, only the suffixed name is returned and no row is created.
        If Bool_creer_dans_nomenclature Then
            Dim bool_bloc_existe As Boolean = False
            ' Exact match on the suffixed name; an existing row means a previous reference already
            ' created it.
            For int_i As Integer = 0 To (DataGridView_Nomenclature.RowCount - 1)
                If DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value = Str_Nom_bloc Then
                    bool_bloc_existe = True
                    Exit For
                End If
            Next

            If bool_bloc_existe = False Then
                Dim Str_description_column As String = ""

                Dim Bool_quantite_att_bool As Boolean = False
                Dim Bool_quantite_att_reference_bool As Boolean = False
                Dim str_block_dyn_visiblite As String = ""
                ' Looks for the row of the plain name; when none exists, the new row gets an empty
                ' description and False flags.
                For int_i As Integer = 0 To (DataGridView_Nomenclature.RowCount - 1)
                    If DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value = Str_Nom_bloc_final Then
                        Str_description_column = DataGridView_Nomenclature.Item("Column_Nomenclature_Description", int_i).Value
                        ' Cells are Object; a Nothing cell converts to False here.
                        Bool_quantite_att_bool = DataGridView_Nomenclature.Item("Column_Att_Quantite", int_i).Value
                        Bool_quantite_att_reference_bool = DataGridView_Nomenclature.Item("Column_Att_Reference", int_i).Value
                        str_block_dyn_visiblite = DataGridView_Nomenclature.Item("Column_Block_Dyn_Visiblite", int_i).Value
                        Exit For
                    End If
                Next
                ' Rows.Add appends at the end, so callers that recompute RowCount in a later loop
                ' will find this row.
                int_row = DataGridView_Nomenclature.Rows.Add()

                DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_row).Value = Str_Nom_bloc
                DataGridView_Nomenclature.Item("Column_Nomenclature_Description", int_row).Value = Str_description_column
                ' Starts at 0; the caller adds 1 for the reference that caused the row to be
                ' created.
                DataGridView_Nomenclature.Item("Column_Quantité", int_row).Value = 0
                DataGridView_Nomenclature.Item("Column_Att_Quantite", int_row).Value = Bool_quantite_att_bool
                DataGridView_Nomenclature.Item("Column_Att_Reference", int_row).Value = Bool_quantite_att_reference_bool
                DataGridView_Nomenclature.Item("Column_Block_Dyn_Visiblite", int_row).Value = str_block_dyn_visiblite
                ' Stored with the leading space and dollars, exactly as appended to the name, so
                ' removing this text from the name gives back the plain name.
                DataGridView_Nomenclature.Item("Column_Block_Reference", int_row).Value = " $" + Str_Nom_bloc_att_referencecheck + "$"

            End If
        End If
        ' The suffixed name is returned even when the row already existed.
        Verification_creation_bloc_en_fonction_att_reference = Str_Nom_bloc
    End Function
    ''' <summary>
    ''' Visibility counterpart of the reference-suffix function. When Valeur_Visiblite_bloc finds a
    ''' value, it appends " #value#"; example: "LAMP" in state "On" returns "LAMP #On#". When asked,
    ''' a row for the suffixed name is created with quantity 0, copying description and attribute
    ''' flags from the row of the plain name.
    ''' </summary>
    Public Function Verification_visiblite_bloc_dynamique(ByRef DataGridView_Nomenclature As DataGridView, id As ObjectId, ByVal Str_Nom_bloc As String, ByVal Bool_creer_dans_nomenclature As Boolean) As String
        Dim Str_Nom_bloc_final As String = Str_Nom_bloc
        ' Default result for the early exit when the reference has no qualifying property value.
        Verification_visiblite_bloc_dynamique = Str_Nom_bloc_final
        Dim Str_Nom_bloc_visiblite As String = Valeur_Visiblite_bloc(id)
        If Str_Nom_bloc_visiblite <> "" Then
            ' The suffix format must match Column_Block_Dyn_Visiblite below, for later removal by
            ' Replace.
            Str_Nom_bloc = Str_Nom_bloc + " #" + Str_Nom_bloc_visiblite + "#"
        Else
            Exit Function
        End If
        If Bool_creer_dans_nomenclature Then
            Dim bool_bloc_existe As Boolean = False
            For int_i As Integer = 0 To (DataGridView_Nomenclature.RowCount - 1)
                If DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value = Str_Nom_bloc Then
                    bool_bloc_existe = True
                    Exit For
                End If
            Next

            ' The new row is created only once per suffixed name; later references of the same
            ' state find it and are counted there.
            If bool_bloc_existe = False Then
                Dim Str_description_column As String = ""

                Dim Bool_quantite_att_bool As Boolean = False
                Dim Bool_quantite_att_reference_bool As Boolean = False
                ' Copies from the first row holding the plain name; the reference suffix column is
                ' not copied.
                For int_i As Integer = 0 To (DataGridView_Nomenclature.RowCount - 1)
                    If DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value = Str_Nom_bloc_final Then
                        Str_description_column = DataGridView_Nomenclature.Item("Column_Nomenclature_Description", int_i).Value
                        Bool_quantite_att_bool = DataGridView_Nomenclature.Item("Column_Att_Quantite", int_i).Value
                        Bool_quantite_att_reference_bool = DataGridView_Nomenclature.Item("Column_Att_Reference", int_i).Value
                        Exit For
                    End If
                Next
                ' Appended at the end of the grid, like the rows created by the reference variant.
                Dim int_row As Integer = DataGridView_Nomenclature.Rows.Add()

                DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_row).Value = Str_Nom_bloc
                DataGridView_Nomenclature.Item("Column_Nomenclature_Description", int_row).Value = Str_description_column
                DataGridView_Nomenclature.Item("Column_Quantité", int_row).Value = 0
                DataGridView_Nomenclature.Item("Column_Att_Quantite", int_row).Value = Bool_quantite_att_bool
                DataGridView_Nomenclature.Item("Column_Att_Reference", int_row).Value = Bool_quantite_att_reference_bool
                ' Kept with its leading space and hashes so Function_True_Name_Block and the
                ' drawing routines can strip it from the row name.
                DataGridView_Nomenclature.Item("Column_Block_Dyn_Visiblite", int_row).Value = " #" + Str_Nom_bloc_visiblite + "#"

            End If
        End If
        ' Returns the suffixed name whether the row was new or already there.
        Verification_visiblite_bloc_dynamique = Str_Nom_bloc
    End Function

    Public Function Couper_Texte_en_2(ByVal texte As String, ByVal int_numero_ligne As Integer) As String
        ' Nothing becomes "" so the Length test below works; an empty string goes through the same
        ' short-text branch.
        If texte = Nothing Then
            texte = ""
        End If

        ' The 52-character limit is measured on the whole text, spaces included.
        If texte.Length > 52 Then

            Dim Array_texte_couper(1) As String

            ' Split on single spaces; consecutive spaces yield empty words, which still count
            ' toward the halves.
            Dim Array_texte_brut = Split(texte, " ")
            Dim int_end_row_num As Integer = 0
            ' n is the word count, UBound plus one. With one or two words the first line takes
            ' exactly one word.
            If UBound(Array_texte_brut) + 1 > 2 Then
                ' n / 2 is a Double, and storing it in an Integer rounds to the nearest even
                ' number: 6 words gives 3, 5 words gives 2 (from 2.5), and 7 words gives 4 (from
                ' 3.5).
                int_end_row_num = (UBound(Array_texte_brut) + 1) / 2
            Else
                int_end_row_num = 1
            End If
            Dim int_end_Row_num_base = int_end_row_num
            Dim int_num_column As Integer = 0
            For int_i As Integer = 0 To UBound(Array_texte_brut)
                If int_i = int_end_row_num And int_i <> 0 Then
                    int_end_row_num = int_end_row_num + int_end_Row_num_base
                    If int_num_column + 1 < 2 Then
                        int_num_column = int_num_column + 1
                    End If
                End If
                ' Each word is prefixed with a space, so both lines start with a space. Example:
                ' with 6 words, words 0 to 2 give " w0 w1 w2" and words 3 to 5 give " w3 w4 w5".
                Array_texte_couper(int_num_column) = Array_texte_couper(int_num_column) + " " + Array_texte_brut(int_i)
            Next
            texte = Array_texte_couper(int_numero_ligne)
        Else
            If int_numero_ligne = 1 Then
                texte = ""
            End If
        End If
        Couper_Texte_en_2 = texte
    End Function

    ''' <summary>
    ''' Reads the dynamic properties of the reference and returns the value of a property with type
    ''' code 1 that has a non-empty value and at least two allowed values. If several qualify, the
    ''' last one wins, since the loop does not exit. "" means none qualified.
    ''' </summary>
    Private Function Valeur_Visiblite_bloc(ByRef id As ObjectId) As String
        Dim Str_Valeur_Visiblite_bloc As String = ""
        Using br As Teigha.DatabaseServices.BlockReference = id.GetObject(OpenMode.ForRead, False, True)
            Dim class_ini As New Class_Fichier_Ini
            Dim props As DynamicBlockReferencePropertyCollection
            props = br.DynamicBlockReferencePropertyCollection
            For Each prop As DynamicBlockReferenceProperty In props
                ' The type code is compared as text, "1".
                If prop.PropertyTypeCode.ToString = "1" Then
                    Dim allowedValues As Object = prop.GetAllowedValues()
                    ' And evaluates both sides, so GetAllowedValues is inspected even when the
                    ' value is empty. UBound > 0 requires at least two allowed values.
                    If Not prop.Value = "" And UBound(allowedValues) > 0 Then
                        ' The property value is converted to String on assignment.
                        Str_Valeur_Visiblite_bloc = prop.Value
                    End If
                End If
            Next
        End Using
        ' Callers treat "" as no suffix needed.
        Valeur_Visiblite_bloc = Str_Valeur_Visiblite_bloc
    End Function
    ''' <summary>
    ''' Returns the text of the first attribute whose tag the settings file lists under
    ''' NOMENCLATURE-ATT-REFERENCE, or "" when the reference has none. It is Friend, so other
    ''' classes of the assembly can call it.
    ''' </summary>
    Friend Function Valeur_Attribut_Reference(ByRef id As ObjectId) As String
        Dim Str_Valeur_Attribut_Reference As String = ""
        Using br As Teigha.DatabaseServices.BlockReference = id.GetObject(OpenMode.ForRead, False, True)
            Dim class_ini As New Class_Fichier_Ini
            For i As Integer = 0 To br.AttributeCollection.Count - 1
                Using attRef As AttributeReference = br.AttributeCollection(i).GetObject(OpenMode.ForRead, False, True)
                    ' Function_Bool_Valeur_Fichier_INI_XML decides whether a tag counts; the first
                    ' accepted tag in attribute order wins.
                    If class_ini.Function_Bool_Valeur_Fichier_INI_XML("NOMENCLATURE-ATT-REFERENCE", attRef.Tag) Then
                        ' The attribute text is taken as is, so surrounding spaces become part of
                        ' the suffix built from it.
                        Str_Valeur_Attribut_Reference = attRef.TextString
                        Exit For
                    End If
                End Using
            Next
        End Using
        Valeur_Attribut_Reference = Str_Valeur_Attribut_Reference
    End Function
    ''' <summary>
    ''' Takes a suffix in the stored form " #state#" and sets the first property with type code 1 of
    ''' the reference to the bare state. Example: " #On#" becomes "On". The argument must have that
    ''' form: an input shorter than two characters leaves an empty string, and the second Mid then
    ''' throws on a length of -1.
    ''' </summary>
    Public Sub Modifier_Visiblite_bloc_dynamqiue(ByVal BRef_Description As Teigha.DatabaseServices.BlockReference, ByVal Str_nom_visiblite_bloc As String)
        ' Drops the leading space and hash: " #On#" gives "On#".
        Str_nom_visiblite_bloc = Mid(Str_nom_visiblite_bloc, 3)
        ' Drops the trailing hash: "On#" gives "On".
        Str_nom_visiblite_bloc = Mid(Str_nom_visiblite_bloc, 1, Str_nom_visiblite_bloc.Length - 1)

        ' The collection is disposed when the loop ends.
        Using props As DynamicBlockReferencePropertyCollection = BRef_Description.DynamicBlockReferencePropertyCollection
            For int_i As Integer = 0 To props.Count - 1
                If props.Item(int_i).PropertyTypeCode.ToString = "1" Then
                    ' The state is assigned as a String. It is not checked against the allowed
                    ' values, so an unknown name is left to the property to accept or reject.
                    props.Item(int_i).Value = Str_nom_visiblite_bloc
                    Exit For
                End If
            Next
        End Using
    End Sub
    ''' <summary>
    ''' Same suffix stripping as Modifier_Visiblite_bloc_dynamqiue. For each property of type code
    ''' 1, the allowed value whose text equals the state is assigned, so the value keeps the type
    ''' the property expects. When nothing matches, the property is left as it was.
    ''' </summary>
    Public Sub ASUP(ByVal BRef_Description As Teigha.DatabaseServices.BlockReference, ByVal Str_nom_visiblite_bloc As String)
        Str_nom_visiblite_bloc = Mid(Str_nom_visiblite_bloc, 3)
        Str_nom_visiblite_bloc = Mid(Str_nom_visiblite_bloc, 1, Str_nom_visiblite_bloc.Length - 1)

        Using props As DynamicBlockReferencePropertyCollection = BRef_Description.DynamicBlockReferencePropertyCollection
            For int_i As Integer = 0 To props.Count - 1
                ' Unlike Modifier_Visiblite_bloc_dynamqiue, the outer loop does not stop at the
                ' first property of type code 1.
                If props.Item(int_i).PropertyTypeCode.ToString = "1" Then
                    ' Récupère les valeurs autorisées
                    Dim allowedValues As Object = props.Item(int_i).GetAllowedValues()

                    ' Walks the allowed values by index; the Exit For below only leaves this inner
                    ' loop.
                    For int_i_par As Integer = 0 To UBound(allowedValues)
                        If allowedValues(int_i_par).ToString = Str_nom_visiblite_bloc Then
                            ' Sélectionne la valeur
                            props.Item(int_i).Value = props.Item(int_i).GetAllowedValues()(int_i_par)
                            Exit For
                        End If
                    Next
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from db in a fixed order. Definition rows must exist before counting,
    ''' because counting only increments rows. Zero rows can only be judged after counting.
    ''' Attribute totals replace counts, so they come after. Descriptions are parsed last, over the
    ''' final set of rows. Only Teigha.Runtime.Exception is caught and shown; other exceptions reach
    ''' the caller.
    ''' </summary>
    Public Sub Création_Nomenclature(ByRef db As Database, ByRef DataGridView_Nomenclature As DataGridView, Bool_quantite_en_fonction_layer As Boolean, Bool_Supprimer_non_present As Boolean, ByRef Liste_layer As CheckedListBox, bool_importer_bloc_visible As Boolean)

        ' A Teigha failure in any step stops the remaining steps and leaves the grid partly built.
        Try
            Form_DRANERO_BrasaNix.Progress_Bar_UP()
            Form_DRANERO_BrasaNix.Progress_Bar_UP()
            ' Rows are cleared, but extra columns from a previous run stay until
            ' Analyser_les_descriptions_pour_creer_les_colonnes trims them.
            DataGridView_Nomenclature.Rows.Clear()
            DataGridView_Nomenclature.Refresh()

            Form_DRANERO_BrasaNix.Progress_Bar_UP()
            ' One row per qualifying definition, each with quantity 0.
            Liste_Blocks_BD_dans_Datagridview(DataGridView_Nomenclature, db)

            ' Adds 1 per counted model-space reference and may append rows for visibility or
            ' reference variants.
            Datagrdiview_Nomenclature_Quantite(DataGridView_Nomenclature, db, Bool_quantite_en_fonction_layer, bool_importer_bloc_visible, Liste_layer)

            ' After counting, a quantity of 0 means no counted reference in model space, with the
            ' layer and visibility filters applied.
            If Bool_Supprimer_non_present Then
                Effacer_Block_Non_present(DataGridView_Nomenclature)
            End If

            ' Must follow counting: it replaces Column_Quantité with attribute totals where they
            ' exist.
            Analyser_variable_quantite_nom_att_dynamique(DataGridView_Nomenclature)

            ' Runs last so columns built from descriptions cover every remaining row.
            Analyser_les_descriptions_pour_creer_les_colonnes(DataGridView_Nomenclature)

        Catch ex As Teigha.Runtime.Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Cleans model space down to one reference per grid row. Entities that are not block
    ''' references are erased. A reference whose resolved name matches a grid row blanks that row's
    ''' name and is kept; any later reference with the same name finds no row and is erased.
    ''' References skipped by the layer or visibility filters are kept. The grid is changed in
    ''' place, so the caller sees the blanked names. liste_layer must be given when
    ''' Bool_en_fonction_layer is True; otherwise the per-entity Catch swallows the failure and
    ''' those references are kept.
    ''' </summary>
    Public Sub Dessin_EFFACER_BLOC_SAUF_BLOC_OK(ByVal DataGridView_Nomenclature As DataGridView, ByVal database As Database, ByVal Bool_en_fonction_layer As Boolean, ByVal bool_importer_bloc_visible As Boolean, Optional ByVal liste_layer As CheckedListBox = Nothing)
        Using ta As Transaction = database.TransactionManager.StartTransaction()
            Using btable As BlockTable = database.BlockTableId.GetObject(OpenMode.ForWrite, False, True)
                Using mspace As BlockTableRecord = ta.GetObject(btable(BlockTableRecord.ModelSpace), OpenMode.ForWrite, False, True)
                    ' Erasing while enumerating model space; each entity is opened on its own and
                    ' failures are swallowed one at a time.
                    For Each objId As ObjectId In mspace
                        Try
                            Using obj As DBObject = ta.GetObject(objId, OpenMode.ForWrite, False, True)
                                Dim type As String = ""
                                Try
                                    type = obj.GetType().Name
                                Catch ex As Exception
                                End Try
                                ' The exact runtime class name decides; subclasses with another
                                ' name go to the erase branch.
                                If type = "BlockReference" Then


                                    Using retBlk As BlockReference = obj
                                        Dim bool_faire As Boolean = True

                                        ' Vérifier la couche du bloc ref
                                        If Bool_en_fonction_layer Then
                                            Dim str_retBlk_layer As String = retBlk.Layer
                                            bool_faire = False
                                            ' Vérifaction de l'appartenance de la couche dans la liste voulu

                                            For int_j As Integer = 0 To (liste_layer.CheckedItems.Count - 1)
                                                ' Exact comparison of the reference's layer name
                                                ' with each checked layer name.
                                                Dim str_name_layer As String = liste_layer.CheckedItems(int_j).ToString
                                                If str_retBlk_layer = str_name_layer Then
                                                    bool_faire = True
                                                    Exit For
                                                End If
                                            Next
                                        End If


                                        ' Hidden references are excluded: a layer that is off or
                                        ' frozen sets bool_faire to False, which keeps the entity
                                        ' without checking it against the grid.
                                        If bool_importer_bloc_visible Then
                                            Using acLyrTblRec As LayerTableRecord = ta.GetObject(retBlk.LayerId, OpenMode.ForWrite, False, True)
                                                ' Off is tested first; frozen is only checked when
                                                ' the layer is on, and the outcome is the same
                                                ' either way.
                                                If acLyrTblRec.IsOff = True Then
                                                    bool_faire = False
                                                Else
                                                    If acLyrTblRec.IsFrozen = True Then
                                                        bool_faire = False
                                                    End If
                                                End If
                                            End Using
                                        End If

                                        ' Only references that passed both filters are compared
                                        ' with the grid; the others stay in the drawing.
                                        If bool_faire Then
                                            Dim Str_nom_bloc_description As String = ""
                                            ' Dynamic references get the name returned by
                                            ' Str_True_Name_Bloc_Dynamique; the others use their
                                            ' own Name.
                                            If retBlk.IsDynamicBlock Then
                                                Using AcDRANERO As New Class_DRANERO_Teigha
                                                    Str_nom_bloc_description = AcDRANERO.Str_True_Name_Bloc_Dynamique(ta, retBlk)
                                                End Using



                                                Dim class_ini As New Class_Fichier_Ini
                                                ' The NOM-DIFF-BLOC-DYNAMIQUE setting turns on
                                                ' per-state rows; its value is used directly as the
                                                ' If condition.
                                                If class_ini.Function_Read_Valeur_Fichier_INI_XML("NOMENCLATURE", "NOM-DIFF-BLOC-DYNAMIQUE") Then
                                                    ' With True, this may append a row for the state
                                                    ' variant, which the loops below then see because
                                                    ' they recompute RowCount.
                                                    Str_nom_bloc_description = Verification_visiblite_bloc_dynamique(DataGridView_Nomenclature, objId, Str_nom_bloc_description, True)
                                                End If
                                            Else
                                                Str_nom_bloc_description = retBlk.Name
                                            End If
                                            ' The reference suffix is added only when the row of
                                            ' the current name (after any state suffix) has
                                            ' Column_Att_Reference True, so a name can become
                                            ' "LAMP #On# $A12$".
                                            For int_i As Integer = 0 To (DataGridView_Nomenclature.RowCount - 1)
                                                If DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value = Str_nom_bloc_description Then
                                                    ' Late-bound comparison of the cell with True; an
                                                    ' empty cell does not match.
                                                    If DataGridView_Nomenclature.Item("Column_Att_Reference", int_i).Value = True Then
                                                        ' Creating the row is allowed here as well, so a
                                                        ' reference variant not seen before still gets a row
                                                        ' to match.
                                                        Str_nom_bloc_description = Verification_creation_bloc_en_fonction_att_reference(DataGridView_Nomenclature, objId, Str_nom_bloc_description, True)
                                                        Exit For
                                                    End If
                                                End If
                                            Next

                                            ' Every row with the same name is blanked, not only
                                            ' the first.
                                            Dim bool_bloc_dans_nomenclature_existante As Boolean = False
                                            ' RowCount is read afresh, so rows appended just above
                                            ' are included.
                                            For int_i As Integer = 0 To (DataGridView_Nomenclature.RowCount - 1)
                                                If DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value = Str_nom_bloc_description Then
                                                    bool_bloc_dans_nomenclature_existante = True
                                                    ' Blanking consumes the row: the next reference of
                                                    ' this name will not match and will be erased.
                                                    DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value = ""
                                                End If
                                            Next
                                            ' The erase happens after the search, so a matched
                                            ' reference is never erased.
                                            If Not bool_bloc_dans_nomenclature_existante Then
                                                ' obj and retBlk are the same object; erasing
                                                ' through obj removes the reference.
                                                obj.Erase()
                                            End If
                                        End If
                                    End Using
                                Else
                                    ' Every non-reference entity in model space that could be
                                    ' opened is erased.
                                    obj.Erase()
                                End If
                            End Using
                        Catch
                        End Try
                    Next
                End Using
            End Using
            ' One commit for all erasures; if an exception escapes the loop, none of them is kept.
            ta.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Counts model-space references into the grid. Each reference that passes the layer and
    ''' visibility filters gets its name resolved: true name for dynamic blocks with an optional
    ''' state suffix, suffix trimming for other blocks when the NOVA option is checked, then an
    ''' optional reference suffix. The first row with that exact name gains 1. References whose name
    ''' has no row are not counted.
    ''' </summary>
    Private Sub Datagrdiview_Nomenclature_Quantite(ByRef DataGridView_Nomenclature As DataGridView, ByVal database As Database, ByVal Bool_en_fonction_layer As Boolean, ByVal bool_importer_bloc_visible As Boolean, Optional ByVal liste_layer As CheckedListBox = Nothing)
        ' The transaction is disposed without Commit; this routine only changes the grid.
        Using ta As Transaction = database.TransactionManager.StartTransaction()
            Using btable As BlockTable = database.BlockTableId.GetObject(OpenMode.ForRead)
                Using mspace As BlockTableRecord = ta.GetObject(btable(BlockTableRecord.ModelSpace), OpenMode.ForRead)
                    For Each objId As ObjectId In mspace
                        ' One tick per model-space entity, references or not.
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()
                        Try
                            Using obj As DBObject = ta.GetObject(objId, OpenMode.ForRead, False, True)
                                Dim type As String = ""
                                Try
                                    type = obj.GetType().Name
                                Catch ex As Exception
                                End Try
                                ' Only the exact class name BlockReference is counted.
                                If type = "BlockReference" Then

                                    Using retBlk As BlockReference = obj

                                        Dim bool_faire As Boolean = True
                                        ' Vérifier la couche du bloc ref
                                        If Bool_en_fonction_layer Then
                                            Dim str_retBlk_layer As String = retBlk.Layer
                                            bool_faire = False
                                            ' Vérifaction de l'appartenance de la couche dans la liste voulu

                                            For int_j As Integer = 0 To (liste_layer.CheckedItems.Count - 1)
                                                Dim str_name_layer As String = liste_layer.CheckedItems(int_j).ToString
                                                If str_retBlk_layer = str_name_layer Then
                                                    bool_faire = True
                                                    Exit For
                                                End If
                                            Next
                                        End If


                                        ' Same visibility filter as in
                                        ' Dessin_EFFACER_BLOC_SAUF_BLOC_OK.
                                        If bool_importer_bloc_visible Then
                                            Using acLyrTblRec As LayerTableRecord = ta.GetObject(retBlk.LayerId, OpenMode.ForWrite, False, True)
                                                If acLyrTblRec.IsOff = True Then
                                                    bool_faire = False
                                                Else
                                                    If acLyrTblRec.IsFrozen = True Then
                                                        bool_faire = False
                                                    End If
                                                End If
                                            End Using
                                        End If

                                        ' References rejected by a filter are not counted at all,
                                        ' so their rows may stay at 0 and be removed later.
                                        If bool_faire Then

                                            Dim Str_nom_bloc_description As String = ""
                                            ' Dynamic references resolve to their source name, so
                                            ' all variants of one dynamic block count toward one
                                            ' row unless the state setting splits them.
                                            If retBlk.IsDynamicBlock Then
                                                Using AcDRANERO As New Class_DRANERO_Teigha
                                                    Str_nom_bloc_description = AcDRANERO.Str_True_Name_Bloc_Dynamique(ta, retBlk)
                                                End Using

                                                Dim class_ini As New Class_Fichier_Ini
                                                ' Same setting as in
                                                ' Dessin_EFFACER_BLOC_SAUF_BLOC_OK; the state rows
                                                ' are created on the fly with quantity 0.
                                                If class_ini.Function_Read_Valeur_Fichier_INI_XML("NOMENCLATURE", "NOM-DIFF-BLOC-DYNAMIQUE") Then
                                                    Str_nom_bloc_description = Verification_visiblite_bloc_dynamique(DataGridView_Nomenclature, objId, Str_nom_bloc_description, True)
                                                End If
                                            Else
                                                Str_nom_bloc_description = retBlk.Name
                                                ' With the NOVA menu item checked, a trailing part
                                                ' of 11 characters starting with "_" or "-" is cut
                                                ' off. Example: "SPOT_ABCDEFGHIJ" has length 15, the
                                                ' character at index 4 is "_", and the result is
                                                ' "SPOT". Liste_Blocks_BD_dans_Datagridview trims
                                                ' the same way, so the names line up.
                                                If Form_DRANERO_BrasaNix.ToolStripMenuItem_NOVA.Checked Then
                                                    ' Names of 11 characters or fewer are never trimmed.
                                                    If Str_nom_bloc_description.Length > 11 Then
                                                        ' Or evaluates both tests; the character checked is
                                                        ' the separator just before the last ten characters.
                                                        If Str_nom_bloc_description(Str_nom_bloc_description.Length - 11) = "_" Or Str_nom_bloc_description(Str_nom_bloc_description.Length - 11) = "-" Then
                                                            ' Keeps everything before the separator.
                                                            Str_nom_bloc_description = Str_nom_bloc_description.Substring(0, Str_nom_bloc_description.Length - 11)
                                                        End If
                                                    End If
                                                End If

                                            End If
                                            ' The loop stops at the first row of this name whose
                                            ' reference flag is set; rows without the flag leave
                                            ' the name unsuffixed.
                                            For int_i As Integer = 0 To (DataGridView_Nomenclature.RowCount - 1)
                                                If DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value = Str_nom_bloc_description Then
                                                    If DataGridView_Nomenclature.Item("Column_Att_Reference", int_i).Value = True Then
                                                        Str_nom_bloc_description = Verification_creation_bloc_en_fonction_att_reference(DataGridView_Nomenclature, objId, Str_nom_bloc_description, True)
                                                        Exit For
                                                    End If
                                                End If
                                            Next

                                            ' Matching happens on the final name, suffixes
                                            ' included, so each variant is counted on its own row.
                                            Dim bool_bloc_dans_nomenclature_existante As Boolean = False
                                            For int_i As Integer = 0 To (DataGridView_Nomenclature.RowCount - 1)
                                                If DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value = Str_nom_bloc_description Then

                                                    Dim bool_faire_quantite As Boolean = False
                                                    ' Rows flagged for attribute quantities also have
                                                    ' this reference's numeric attribute values added to
                                                    ' Column_Quantité_Attribut.
                                                    If DataGridView_Nomenclature.Item("Column_Att_Quantite", int_i).Value = True Then
                                                        ' Called before the count increment; both run for a
                                                        ' flagged row.
                                                        Quantite_bloc_en_fonction_attribut(DataGridView_Nomenclature, objId, int_i)
                                                    End If
                                                    ' Late-bound addition on the cell value: a cell
                                                    ' holding 0 becomes 1.
                                                    DataGridView_Nomenclature.Item("Column_Quantité", int_i).Value += 1
                                                    bool_bloc_dans_nomenclature_existante = True


                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End Using

                                End If
                            End Using
                        Catch
                        End Try
                    Next
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Adds the numeric value of each attribute of the reference whose tag the settings file lists
    ''' under NOMENCLATURE-ATT-QUANTITE to Column_Quantité_Attribut of the given row. Each value is
    ''' rounded to two decimals first. An empty or non-numeric value sets the cell to the text
    ''' "False". After that, any later addition fails on "False" and resets it to "False", so the
    ''' row stays marked.
    ''' </summary>
    Private Sub Quantite_bloc_en_fonction_attribut(ByRef DataGridView_Nomenclature As DataGridView, ByRef id As ObjectId, ByVal int_row_en_cours As Integer)
        Using br As Teigha.DatabaseServices.BlockReference = id.GetObject(OpenMode.ForRead, False, True)
            Dim class_ini As New Class_Fichier_Ini
            ' Every accepted attribute is summed; the loop does not stop at the first.
            For i As Integer = 0 To br.AttributeCollection.Count - 1
                Using attRef As AttributeReference = br.AttributeCollection(i).GetObject(OpenMode.ForRead, False, True)
                    ' The tag test is delegated to the settings lookup, the same one used for
                    ' reference attributes but with a different section.
                    If class_ini.Function_Bool_Valeur_Fichier_INI_XML("NOMENCLATURE-ATT-QUANTITE", attRef.Tag) Then
                        ' An empty value marks the row, since it cannot count as a number.
                        If attRef.TextString <> "" Then
                            Try

                                ' Dots become commas before conversion, which uses the current
                                ' culture, so the text is read with a comma as decimal separator.
                                ' Example: "2.5" becomes "2,5", read as 2.5 under such a culture.
                                Dim Db_att_value As Double = Convert.ToDouble(Replace(attRef.TextString, ".", ","))
                                ' Rounded before summing: 1.005 and 1.004 are each rounded on
                                ' their own.
                                Db_att_value = Math.Round(Db_att_value, 2)
                                ' An empty cell counts as 0 in the late-bound addition, so the
                                ' first value simply becomes the cell value.
                                DataGridView_Nomenclature.Item("Column_Quantité_Attribut", int_row_en_cours).Value += Db_att_value
                            Catch
                                ' Marks the row as not usable for attribute quantities;
                                ' Analyser_variable_quantite_nom_att_dynamique greys it out.
                                DataGridView_Nomenclature.Item("Column_Quantité_Attribut", int_row_en_cours).Value = "False"
                            End Try
                        Else
                            ' Same mark for an empty attribute text.
                            DataGridView_Nomenclature.Item("Column_Quantité_Attribut", int_row_en_cours).Value = "False"
                        End If
                    End If
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Refreshes quantities and descriptions in tables already drawn. Every definition whose name
    ''' contains DRANERO_NOMENCLATURE_LEGENDE_ is scanned for description blocks. Each block's
    ''' NOM_BLOC attribute is looked up in a fresh grid built from the drawing. Rows whose name is
    ''' no longer in the grid get empty texts.
    ''' </summary>
    Public Sub MAJ_Nomenclature_du_DWG(ByRef db As Database, bool_visibilite As Boolean)
        ' Becomes True as soon as one description block is found inside a table definition; it
        ' picks the final message.
        Dim bool_trouver_nomenclature_DWG As Boolean = False

        ' A grid built in code, separate from any grid on a form, so the refresh does not disturb
        ' what the user sees.
        Dim DataGridView_Nomenclature As DataGridView = Créer_DataGridView_Nomenclature()
        ' Rebuilt without the layer filter and with unplaced rows removed; the layer list may be
        ' Nothing because the filter is off.
        Création_Nomenclature(db, DataGridView_Nomenclature, False, True, Nothing, bool_visibilite)

        Dim int_row As Integer = 0

        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using acBlkTbl As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForWrite)

                For Each acObjId As ObjectId In acBlkTbl
                    Form_DRANERO_BrasaNix.Progress_Bar_UP()

                    ' Every record is opened for write, though only table definitions are changed.
                    Using acBlkTblRec As BlockTableRecord = ta.GetObject(acObjId, OpenMode.ForWrite)
                        Dim TEST_Titre As Integer
                        TEST_Titre = InStr(acBlkTblRec.Name, "DRANERO_NOMENCLATURE_LEGENDE_")
                        If TEST_Titre <> 0 Then
                            ' The same definition opened again; the transaction returns the same
                            ' object.
                            Using acBlkTblRec2 As BlockTableRecord = ta.GetObject(acObjId, OpenMode.ForWrite)
                                Using acBlkTblEnum As BlockTableRecordEnumerator = acBlkTblRec2.GetEnumerator()

                                    While acBlkTblEnum.MoveNext()
                                        Try
                                            ' acObjId, the For Each variable, is reused for the
                                            ' entities; the outer enumerator sets it again on the
                                            ' next pass.
                                            acObjId = acBlkTblEnum.Current
                                            Using objTrans As Object = ta.GetObject(acObjId, OpenMode.ForWrite, False, True)
                                                Dim type As String = ""
                                                Try
                                                    type = objTrans.GetType().Name
                                                Catch ex As Exception
                                                End Try
                                                ' Only block references inside the table are
                                                ' examined; lines, text and the like are skipped.
                                                If type = "BlockReference" Then
                                                    Using br As Teigha.DatabaseServices.BlockReference = objTrans

                                                        Dim Str_nom_bloc_description As String = ""

                                                        ' Dynamic description blocks are recognised by their
                                                        ' true name, the others by their own name.
                                                        If br.IsDynamicBlock Then
                                                            Using AcDRANERO As New Class_DRANERO_Teigha
                                                                Str_nom_bloc_description = AcDRANERO.Str_True_Name_Bloc_Dynamique(ta, br)
                                                            End Using
                                                        Else
                                                            Str_nom_bloc_description = br.Name
                                                        End If
                                                        ' Only the two description templates hold the
                                                        ' NOM_BLOC, description and quantity attributes; the
                                                        ' title block and the symbols are skipped.
                                                        If Str_nom_bloc_description = "DRANERO_Nomenclature_Description" Or Str_nom_bloc_description = "DRANERO_Legende_Description" Then


                                                            bool_trouver_nomenclature_DWG = True


                                                            ' The reference is reopened through its ObjectId,
                                                            ' read late-bound from objTrans.
                                                            Dim objId As ObjectId = objTrans.ObjectId()

                                                            Using acBlkRef As BlockReference = objId.GetObject(OpenMode.ForWrite, False, True)
                                                                Dim str_nom_bloc As String = ""
                                                                ' NOM_BLOC holds the full row name, suffixes
                                                                ' included, as written by
                                                                ' Création_DWG_Insertion_Ligne_DWG, so it matches a
                                                                ' row of the rebuilt grid.
                                                                For int_i As Integer = 0 To acBlkRef.AttributeCollection.Count - 1
                                                                    ' open this AttributeReference 
                                                                    objId = acBlkRef.AttributeCollection(int_i)
                                                                    Using acAttRef As AttributeReference = objId.GetObject(OpenMode.ForWrite, False, True)
                                                                        ' test for a certain tag
                                                                        If acAttRef.Tag = "NOM_BLOC" Then
                                                                            str_nom_bloc = acAttRef.TextString
                                                                            ' if we got one, exit here
                                                                            Exit For
                                                                        End If
                                                                    End Using
                                                                Next

                                                                Dim Str_Description_bloc As String = ""
                                                                Dim str_quantity_bloc As String = ""
                                                                ' First exact match wins; a row name that no longer
                                                                ' exists leaves both values empty.
                                                                For int_i As Integer = 0 To DataGridView_Nomenclature.RowCount - 1
                                                                    If DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value = str_nom_bloc Then
                                                                        str_quantity_bloc = DataGridView_Nomenclature.Item("Column_Quantité", int_i).Value
                                                                        ' The visible description is used, which is the DESC
                                                                        ' value when the block description is in #DRANERO#
                                                                        ' form.
                                                                        Str_Description_bloc = DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", int_i).Value
                                                                        Exit For
                                                                    End If
                                                                Next

                                                                ' A second pass, because the texts can only be
                                                                ' filled once NOM_BLOC has been read.
                                                                For int_i As Integer = 0 To (acBlkRef.AttributeCollection.Count - 1)
                                                                    ' open this AttributeReference
                                                                    objId = acBlkRef.AttributeCollection(int_i)
                                                                    Using acAttRef As AttributeReference = objId.GetObject(OpenMode.ForWrite, False, True)
                                                                        ' test for a certain tag
                                                                        If acAttRef.Tag = "DESCRIPTION-LIGNE1" Then
                                                                            ' A fresh instance only to call Couper_Texte_en_2,
                                                                            ' which uses no instance state.
                                                                            Using Class_DRANERO_Nomenclature As New Class_DRANERO_Nomenclature
                                                                                acAttRef.TextString = Class_DRANERO_Nomenclature.Couper_Texte_en_2(Str_Description_bloc, 0)
                                                                            End Using
                                                                            ' AdjustAlignment recomputes the position of aligned
                                                                            ' attribute text after its content changes.
                                                                            acAttRef.AdjustAlignment(db)
                                                                        ElseIf acAttRef.Tag = "DESCRIPTION-LIGNE2" Then
                                                                            Using Class_DRANERO_Nomenclature As New Class_DRANERO_Nomenclature
                                                                                acAttRef.TextString = Class_DRANERO_Nomenclature.Couper_Texte_en_2(Str_Description_bloc, 1)
                                                                            End Using
                                                                            acAttRef.AdjustAlignment(db)
                                                                        ElseIf acAttRef.Tag = "QUANTITE" Then
                                                                            ' The quantity cell converts to text; with no match
                                                                            ' it is "", which clears the old figure.
                                                                            acAttRef.TextString = str_quantity_bloc
                                                                            acAttRef.AdjustAlignment(db)
                                                                        End If
                                                                    End Using
                                                                Next
                                                            End Using
                                                        End If
                                                    End Using
                                                End If
                                            End Using
                                        Catch
                                        End Try
                                    End While
                                End Using
                            End Using
                        End If
                    End Using
                Next
            End Using
            ' All rewritten attributes are committed together after every definition was visited.
            ta.Commit()
        End Using
        ' The message reflects whether a description block was found, not whether any value
        ' changed.
        If bool_trouver_nomenclature_DWG = False Then
            MsgBox(My.Resources.Nomenclature_ou_légende_introu, MsgBoxStyle.Information, "DRANERO BrasaNix")
        Else

            MsgBox(My.Resources.Mise_a_jour_effectuée, MsgBoxStyle.Information, "DRANERO BrasaNix")

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every table definition in db from the given grid. For each definition whose name
    ''' contains DRANERO_NOMENCLATURE_LEGENDE_, its kind is read from its first description block,
    ''' all its entities are erased, and the title block and rows are redrawn from scratch. Unlike
    ''' MAJ_Nomenclature_du_DWG, the grid is supplied by the caller and row texts, symbols and
    ''' layout are all rebuilt.
    ''' </summary>
    Public Sub MAJ_Nomenclature_du_DWG_NEW_VERSION_2017(ByRef db As Database, bool_visibilite As Boolean, DataGridView_Nomenclature As DataGridView)
        Dim bool_trouver_nomenclature_DWG As Boolean = False
        Dim int_row As Integer = 0

        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using acBlkTbl As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForWrite)

                For Each acObjId As ObjectId In acBlkTbl
                    Form_DRANERO_BrasaNix.Progress_Bar_UP()

                    Using acBlkTblRec As BlockTableRecord = ta.GetObject(acObjId, OpenMode.ForWrite)
                        Dim TEST_Titre As Integer
                        TEST_Titre = InStr(acBlkTblRec.Name, "DRANERO_NOMENCLATURE_LEGENDE_")
                        ' Substring test, so any definition name containing the marker is rebuilt.
                        If TEST_Titre <> 0 Then

                            Using acBlkTblRec2 As BlockTableRecord = ta.GetObject(acObjId, OpenMode.ForWrite)

                                ' Set before the rebuild, so a rebuild that fails inside still
                                ' counts as found.
                                bool_trouver_nomenclature_DWG = True

                                ' Must run before Erase_bloc: it looks for the description blocks
                                ' that the erase removes.
                                Dim bool_nomenclature As Boolean = Bool_le_bloc_a_mettre_a_jour_est_un_nomenclature(ta, acBlkTblRec2)
                                ' Every entity of the definition is erased, including the previous
                                ' title.
                                Erase_bloc(ta, acBlkTblRec2)
                                ' The title block is chosen by the kind just read: nomenclature
                                ' title when True, legend title otherwise.
                                DWG_Insertion_Titre_Nomenclature_et_Legende(db, acBlkTblRec2, bool_nomenclature)

                                ' Same layout constants as Creation_Nomenclature_ou_Legende_DWG,
                                ' so a rebuilt table has the original geometry. Row k's
                                ' description block sits at y = -(100 + 130k); row 2 lands at
                                ' -360.
                                Const int_hauteur_titre As Double = 100.0#
                                Const int_larg_colonne As Double = 500.0#
                                Const int_hauteur_ligne As Double = 130.0#


                                Dim str_Titre As String = ""

                                ' The description template follows the kind of the old table, not
                                ' the caller's choice.
                                If bool_nomenclature Then
                                    str_Titre = "DRANERO_Nomenclature_Description"
                                Else
                                    str_Titre = "DRANERO_Legende_Description"
                                End If

                                ' Rows go into the existing definition, so every reference to this
                                ' table in the drawing shows the new content.
                                Création_DWG_Insertion_Ligne_DWG(db, DataGridView_Nomenclature, bool_nomenclature, int_hauteur_titre, int_larg_colonne, int_hauteur_ligne, str_Titre, acBlkTblRec2)


                            End Using


                        End If
                    End Using
                Next
            End Using
            ' One commit for all rebuilt tables.
            ta.Commit()
        End Using
        If bool_trouver_nomenclature_DWG = False Then
            MsgBox(My.Resources.Nomenclature_ou_légende_introu, MsgBoxStyle.Information, "DRANERO BrasaNix")
        Else

            MsgBox(My.Resources.Mise_a_jour_effectuée, MsgBoxStyle.Information, "DRANERO BrasaNix")

        End If
    End Sub

    ''' <summary>
    ''' True when the first description block found is DRANERO_Nomenclature_Description, and False
    ''' for DRANERO_Legende_Description. Also True when none is found.
    ''' </summary>
    Private Function Bool_le_bloc_a_mettre_a_jour_est_un_nomenclature(ByRef ta As Transaction, ByRef btr As BlockTableRecord) As Boolean
        ' Default when no description block is found, so such tables are rebuilt as nomenclatures.
        Bool_le_bloc_a_mettre_a_jour_est_un_nomenclature = True
        Dim objId As ObjectId
        ' Entity order inside the definition decides which description block is considered first.
        For Each objId In btr

            Try
                Using objTrans As Object = ta.GetObject(objId, OpenMode.ForWrite, False, True)
                    Dim type As String = ""
                    Try
                        type = objTrans.GetType().Name
                    Catch ex As Exception
                    End Try
                    ' Only block references can be description blocks; other entities are passed
                    ' over.
                    If type = "BlockReference" Then
                        Using br As Teigha.DatabaseServices.BlockReference = objTrans

                            Dim Str_nom_bloc_description As String = ""

                            If br.IsDynamicBlock Then
                                Using AcDRANERO As New Class_DRANERO_Teigha
                                    Str_nom_bloc_description = AcDRANERO.Str_True_Name_Bloc_Dynamique(ta, br)
                                End Using
                            Else
                                Str_nom_bloc_description = br.Name
                            End If
                            ' The first reference that is either template settles the result and
                            ' ends the search.
                            If Str_nom_bloc_description = "DRANERO_Nomenclature_Description" Or Str_nom_bloc_description = "DRANERO_Legende_Description" Then
                                If Str_nom_bloc_description = "DRANERO_Nomenclature_Description" Then
                                    Bool_le_bloc_a_mettre_a_jour_est_un_nomenclature = True
                                Else
                                    Bool_le_bloc_a_mettre_a_jour_est_un_nomenclature = False
                                End If
                                ' Exit Function leaves the Using blocks, which dispose the objects
                                ' opened in this pass.
                                Exit Function
                            End If
                        End Using
                    End If
                End Using
            Catch
            End Try

        Next objId

    End Function

    ''' <summary>
    ''' Erases every entity of btr that can be opened for write, locked layers included; failures
    ''' are swallowed one entity at a time. btr itself stays in the block table.
    ''' </summary>
    Private Sub Erase_bloc(ByRef ta As Transaction, ByRef btr As BlockTableRecord)
        Dim objId As ObjectId
        For Each objId In btr
            Try
                Using objTrans As Object = ta.GetObject(objId, OpenMode.ForWrite, False, True)

                    ' Late-bound Erase on the opened object.
                    objTrans.Erase()
                End Using
            Catch
            End Try
        Next objId
    End Sub

    ''' <summary>
    ''' Clears the verification markers, then their layer, then reports.
    ''' </summary>
    Public Sub Effacer_calque_DRANERO_Verification(ByRef db As Database)
        ' Entities on the layer go first, so no model-space entity still refers to the layer when
        ' its record is erased.
        Effacer_Object_Calque_DRANERO_VERIFICATION_espace_object_DB(db)
        ' Runs in its own transaction, after the erasures above were committed.
        Effacer_layer_DRANERO_BRASANIX_VERIFICATIONS(db)
        MsgBox(My.Resources.Calque_DRANERO_BrasaNix_Vérificati, MsgBoxStyle.Information, "DRANERO BrasaNix")
    End Sub

    ''' <summary>
    ''' Erases every model-space entity whose layer name equals the verification layer name from the
    ''' resources. Only model space is scanned, so markers placed in another space remain.
    ''' </summary>
    Private Sub Effacer_Object_Calque_DRANERO_VERIFICATION_espace_object_DB(ByRef db As Database)
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using btable As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)
                Using mspace As BlockTableRecord = ta.GetObject(btable(BlockTableRecord.ModelSpace), OpenMode.ForWrite, False, True)
                    For Each objId As ObjectId In mspace
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()

                        Try
                            Using obj As Object = ta.GetObject(objId, OpenMode.ForWrite, False, True)
                                Dim Calque_obj As String = ""
                                Try
                                    ' Late-bound read; an object without a Layer member leaves the
                                    ' name empty and is kept.
                                    Calque_obj = obj.layer
                                Catch ex As Exception
                                End Try
                                ' Exact comparison with the resource text, the same name used to
                                ' create the layer.
                                If Calque_obj = My.Resources.DRANERO_BrasaNix_Vérifications Then
                                    obj.Erase()
                                End If

                            End Using

                        Catch
                        End Try
                    Next
                End Using
            End Using
            ta.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Model-space counterpart of Bloc_modif_couleur_texte: top-level MText only. MText inside
    ''' block definitions is not visited here.
    ''' </summary>
    Public Sub Modifier_couleur_text_sur_espace_object(ByRef db As Database)
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using btable As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)
                Using mspace As BlockTableRecord = ta.GetObject(btable(BlockTableRecord.ModelSpace), OpenMode.ForWrite, False, True)
                    For Each objId As ObjectId In mspace
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()

                        Try
                            Using obj As Object = ta.GetObject(objId, OpenMode.ForWrite, False, True)
                                Dim type As String = ""
                                Try
                                    type = obj.GetType().Name
                                Catch ex As Exception
                                End Try

                                ' Exact class name, so only MText is rewritten.
                                If type = "MText" Then
                                    Dim texte As MText = obj
                                    ' Contents without a backslash come back unchanged.
                                    texte.Contents = Modification_texte_couleur_autocad(texte.Contents)
                                End If

                            End Using
                        Catch
                        End Try

                    Next
                End Using
            End Using
            ta.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Model-space counterpart of Bloc_modif_couleur_cotations: only top-level rotated and aligned
    ''' dimensions are recoloured ByBlock.
    ''' </summary>
    Public Sub Modifier_couleur_cotations_sur_espace_object(ByRef db As Database)
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using btable As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)
                Using mspace As BlockTableRecord = ta.GetObject(btable(BlockTableRecord.ModelSpace), OpenMode.ForWrite, False, True)
                    For Each objId As ObjectId In mspace

                        Form_DRANERO_BrasaNix.Progress_Bar_UP()
                        Try
                            Using obj As Object = ta.GetObject(objId, OpenMode.ForWrite, False, True)
                                Dim type As String = ""
                                Try
                                    type = obj.GetType().Name
                                Catch ex As Exception
                                End Try

                                ' Dimensions of other classes keep their colours.
                                If type = "RotatedDimension" Then
                                    Dim ROTDim As RotatedDimension = obj
                                    ROTDim.Dimclrd = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0)
                                    ROTDim.Dimclre = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0)
                                    ROTDim.Dimclrt = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0)
                                End If
                                If type = "AlignedDimension" Then
                                    Dim AligDim As AlignedDimension = obj
                                    AligDim.Dimclrd = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0)
                                    AligDim.Dimclre = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0)
                                    AligDim.Dimclrt = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0)
                                End If
                            End Using
                        Catch
                        End Try
                    Next
                End Using
            End Using
            ta.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Strips MText formatting codes and keeps the visible text. Text is copied at the very start,
    ''' unless it starts with "{", and after a ";" that ends a code, up to the next backslash;
    ''' braces are removed at the end. Paragraph breaks survive through a placeholder. Examples:
    ''' "{\C1;Lampe}" gives "Lampe", and "A {\C1;B}" gives "A B".
    ''' </summary>
    Private Function Modification_texte_couleur_autocad(ByVal Str_Texte_model As String) As String
        ' Without a backslash there are no codes, and the text is returned untouched.
        If Str_Texte_model.Contains("\") Then
            ' \P is hidden first, so the backslash scan does not cut the text at line breaks.
            Str_Texte_model = Replace(Str_Texte_model, "\P", "#PLSLIGNE#")
            Dim Str_Texte_final As String = ""

            ' The loop variable is moved forward inside the body when a run is copied; the For
            ' loop then goes on from the next position.
            For int_i As Integer = 0 To (Str_Texte_model.Length - 1)
                ' Index 0 is special because text before the first code has no ";" in front of it.
                If int_i = 0 Then
                    ' A leading "{" opens a formatted group, whose text is picked up after its ";"
                    ' instead.
                    If Not Str_Texte_model(int_i) = "{" Then

                        ' Copies from the start up to the first backslash; "\C1;Lampe" copies
                        ' nothing here, since it starts with a backslash.
                        For int_ii As Integer = int_i To (Str_Texte_model.Length - 1)
                            If Not Str_Texte_model(int_ii) = "\" Then
                                Str_Texte_final = Str_Texte_final + Str_Texte_model(int_ii)
                            Else
                                ' Jumps the outer loop to the backslash so the copied run is not
                                ' walked again.
                                int_i = int_ii
                                Exit For
                            End If
                        Next
                    End If
                Else
                    ' A closing brace never starts a run.
                    If Not Str_Texte_model(int_i) = "}" Then
                        ' A run starts right after ";", the end of a code such as \C1; the
                        ' existing condition then decides whether this character is copied.
                        If Str_Texte_model(int_i - 1) = ";" Then
                            ' A character after ";" that is directly followed by a backslash
                            ' starts no run and is not copied. The last character is copied.
                            If int_i = Str_Texte_model.Length - 1 OrElse Not Str_Texte_model(int_i + 1) = "\" Then

                                ' Copies up to the next backslash or to the end. Example: in
                                ' "\C1;A#PLSLIGNE#B" the run from "A" reaches the end.
                                For int_ii As Integer = int_i To (Str_Texte_model.Length - 1)
                                    If Not Str_Texte_model(int_ii) = "\" Then
                                        Str_Texte_final = Str_Texte_final + Str_Texte_model(int_ii)
                                    Else
                                        ' Moves the outer index onto the backslash of the next
                                        ' code.
                                        int_i = int_ii
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If

            Next
            ' Restores the paragraph breaks hidden at the start: "A#PLSLIGNE#B" becomes "A\PB".
            Str_Texte_final = Replace(Str_Texte_final, "#PLSLIGNE#", "\P")
            ' Braces copied inside runs are removed: "Lampe}" becomes "Lampe".
            Str_Texte_final = Replace(Str_Texte_final, "}", "")
            Str_Texte_final = Replace(Str_Texte_final, "{", "")
            Modification_texte_couleur_autocad = Str_Texte_final
        Else

            ' Same text returned when it holds no backslash.
            Modification_texte_couleur_autocad = Str_Texte_model
        End If
    End Function


    ''' <summary>
    ''' Dialog flow for moving the entities of checked definitions to layer "0"; Cancel does
    ''' nothing.
    ''' </summary>
    Public Sub Modification_bloc_Layer_sur_calque_0(ByRef db As Database)

        Dim Form_Selectionner_blocs As New Form_Selectionner_blocs
        Form_Selectionner_blocs.Load_DB(db)
        If Form_Selectionner_blocs.ShowDialog = DialogResult.OK Then
            Form_DRANERO_BrasaNix.Progress_Bar_UP()

            Bloc_passer_claque_en_0(db, Form_Selectionner_blocs.CheckedListBox_liste_bloc)

            MsgBox("Modifications claques effectuées", MsgBoxStyle.Information, "DRANERO BrasaNix")
        End If

    End Sub
    ''' <summary>
    ''' Fills a checked list with definition names for the block picker. Anonymous records, model
    ''' and paper space included, external-reference definitions and names containing "|" are left
    ''' out. Anonymous names are not resolved here, so dynamic variants appear only through their
    ''' source definition.
    ''' </summary>
    Public Sub Liste_Blocks_BD_dans_Checklistbox(ByRef MyCheckdlistbox As CheckedListBox, db As Database)
        MyCheckdlistbox.Items.Clear()
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using acBlkTbl As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForRead)
                For Each acObjId As ObjectId In acBlkTbl
                    Using acBlkTblRec As BlockTableRecord = ta.GetObject(acObjId, OpenMode.ForRead)
                        Dim TEST_GUI As Integer
                        ' Model and paper space records have names starting with "*", so this test
                        ' excludes them too.
                        TEST_GUI = InStr(acBlkTblRec.Name, "*") 'test bloc créer GUI
                        If TEST_GUI = 0 And Not acBlkTblRec.IsFromExternalReference Then
                            Dim test_array As Integer = InStr(acBlkTblRec.Name, "|")
                            If test_array = 0 Then
                                ' Raw names are listed; the traversals resolve anonymous variants
                                ' to these same names before matching.
                                MyCheckdlistbox.Items.Add(acBlkTblRec.Name)
                            End If
                        End If
                    End Using
                Next
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Builds an off-screen grid with the columns the nomenclature routines address by name, in the
    ''' order MAJ_ALL_BLOC_similaire_Info_descrption relies on. No visible form owns it.
    ''' </summary>
    Private Function Créer_DataGridView_Nomenclature() As DataGridView
        Dim DataGridView_Nomenclature As New DataGridView

        ' Each column is added by name and header text; the names are the keys used by every Item
        ' lookup in this class.
        DataGridView_Nomenclature.Columns.Add("Column_Nom_Bloc", "Nom du bloc")


        DataGridView_Nomenclature.Columns.Add("Column_IMAGE", "IMAGE")


        DataGridView_Nomenclature.Columns.Add("Column_Nomenclature_Description", "Déscription")


        DataGridView_Nomenclature.Columns.Add("Column_Quantité", "Quantité")

        DataGridView_Nomenclature.Columns.Add("Column_Block_Dyn_Visiblite", "Column_Block_Dyn_Visiblite")
        DataGridView_Nomenclature.Columns.Add("Column_Block_Reference", "Column_Block_Reference")

        DataGridView_Nomenclature.Columns.Add("Column_Quantité_Attribut", "Column_Quantité_Attribut")
        DataGridView_Nomenclature.Columns.Add("Column_Att_Quantite", "Column_Att_Quantite")
        DataGridView_Nomenclature.Columns.Add("Column_Att_Reference", "Column_Att_Reference")
        DataGridView_Nomenclature.Columns.Add("Column_Nomenclature_Description_Visible", "Column_Nomenclature_Description_Visible")
        ' Without the new-row placeholder, RowCount equals the number of data rows, which the
        ' loops rely on.
        DataGridView_Nomenclature.AllowUserToAddRows = False
        ' Row headers are hidden.
        DataGridView_Nomenclature.RowHeadersVisible = False
        ' The caller owns the returned grid.
        Créer_DataGridView_Nomenclature = DataGridView_Nomenclature
    End Function
    ''' <summary>
    ''' Counts references per definition, then for each name seen more than once scans model space
    ''' for coincident pairs, each marked by Inserer_ligne_repere_doublon. Each pair is found from
    ''' both of its references, so the marker count is halved for the message. Example: two
    ''' references at one spot give 2 markers and report 1; three give 6 markers and report 3.
    ''' </summary>
    Public Sub Verification_doublon_blocs_DWG(ByRef db As Database)
        ' Reset so counts from an earlier check on this instance do not add up.
        int_Doublon = 0
        ' A private grid: this check does not use or disturb any grid on a form.
        Dim DataGridView_Nomenclature As DataGridView = Créer_DataGridView_Nomenclature()
        Liste_Blocks_BD_dans_Datagridview_ancienne_version_sans_info_att(db, DataGridView_Nomenclature)
        Datagrdiview_Nomenclature_Quantite_ancienne_version_sans_info_att(db, DataGridView_Nomenclature)
        ' The layer is created before markers are drawn on it.
        Creer_layer_DRANERO_BRASANIX_VERIFICATIONS(db)


        For int_i As Integer = 0 To (DataGridView_Nomenclature.RowCount - 1)
            Form_DRANERO_BrasaNix.Progress_Bar_UP()
            Dim Str_nom_bloc_a_verifier As String = DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value
            ' Late-bound comparison of the count; names seen once cannot have a duplicate.
            If DataGridView_Nomenclature.Item("Column_Quantité", int_i).Value > 1 Then
                ' Each call runs a full model-space scan, nested inside which each matching
                ' reference triggers another scan.
                Verification_doublon(db, Str_nom_bloc_a_verifier)
            End If

        Next
        ' A single marker stays 1, since a one-sided match cannot be halved.
        If int_Doublon > 1 Then
            ' The division gives a Double, and storing it in an Integer rounds half to even: 6
            ' gives 3 and 3 gives 2.
            int_Doublon = int_Doublon / 2
        End If
        ' CStr formats the halved count into the message.
        MsgBox("Vérification effectué - " + CStr(int_Doublon) + " doublon(s) trouvé(s)", MsgBoxStyle.Information, "DRANERO BrasaNix")

    End Sub


    ''' <summary>
    ''' Finds each model-space reference of the given name and compares it with every other
    ''' reference through Verification_position. Dynamic references resolve to their true name, so
    ''' all variants of one dynamic block are compared with each other.
    ''' </summary>
    Private Sub Verification_doublon(ByRef db As Database, ByVal Str_nom_bloc_a_verifier As String)
        ' Start the transaction
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            ' Get the block table from the drawing
            Using bltb As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                Using btr As BlockTableRecord = ta.GetObject(bltb(BlockTableRecord.ModelSpace), OpenMode.ForRead)
                    ' One outer transaction for the scan; Verification_position starts a nested
                    ' one per candidate.
                    For Each objId As ObjectId In btr
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()

                        Try
                            Using objTrans As DBObject = ta.GetObject(objId, OpenMode.ForRead, False, True)
                                Dim type As String = ""
                                Try
                                    type = objTrans.GetType().Name
                                Catch ex As Exception
                                End Try
                                If type = "BlockReference" Then
                                    Using retBlk As BlockReference = objTrans
                                        Dim Str_nom_bloc As String = ""
                                        If retBlk.IsDynamicBlock Then
                                            Using AcDRANERO As New Class_DRANERO_Teigha
                                                Str_nom_bloc = AcDRANERO.Str_True_Name_Bloc_Dynamique(ta, retBlk)
                                            End Using

                                        Else


                                            Str_nom_bloc = retBlk.Name
                                        End If
                                        ' Exact name match after resolution.
                                        If Str_nom_bloc_a_verifier = Str_nom_bloc Then
                                            ' The handle is passed so the reference is not
                                            ' compared with itself.
                                            Verification_position(db, Str_nom_bloc_a_verifier, retBlk.Position, retBlk.Rotation, retBlk.ScaleFactors, retBlk.Handle.Value.ToString)

                                        End If


                                    End Using
                                End If
                            End Using
                        Catch
                        End Try
                    Next

                End Using
            End Using
            ta.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Marks every reference in the current space that shares the name, position, rotation and X/Y
    ''' scale of the given one but has another handle. Position compares exact X and Y and ignores
    ''' Z. Rotation is compared after rounding to two decimals; scales are compared exactly on X and
    ''' Y.
    ''' </summary>
    Private Sub Verification_position(ByRef db As Database, ByVal Str_nom_bloc_a_verifier As String, ByVal Position As Point3d, ByVal Rotation As Double, ByVal Scale As Scale3d, ByVal Str_Handle As String)
        ' Start the transaction
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            ' Get the block table from the drawing
            Using bltb As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)

                ' Scans db.CurrentSpaceId, the space active in the database, which is model space
                ' when that is current.
                Using btr As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True)
                    For Each objId As ObjectId In btr

                        Try
                            Using objTrans As DBObject = ta.GetObject(objId, OpenMode.ForRead, False, True)
                                Dim type As String = ""
                                Try
                                    type = objTrans.GetType().Name
                                Catch ex As Exception
                                End Try
                                If type = "BlockReference" Then
                                    Using retBlk As BlockReference = objTrans
                                        Dim Str_nom_bloc As String = ""
                                        If retBlk.IsDynamicBlock Then
                                            Using AcDRANERO As New Class_DRANERO_Teigha
                                                Str_nom_bloc = AcDRANERO.Str_True_Name_Bloc_Dynamique(ta, retBlk)
                                            End Using


                                        Else

                                            Str_nom_bloc = retBlk.Name
                                        End If
                                        If Str_nom_bloc_a_verifier = Str_nom_bloc Then
                                            ' Handles are compared as decimal text of their
                                            ' values; equal text means the same reference.
                                            If Str_Handle <> retBlk.Handle.Value.ToString Then
                                                ' Exact floating-point equality: a position off by
                                                ' any amount is not a duplicate.
                                                If Position.X = retBlk.Position.X Then
                                                    If Position.Y = retBlk.Position.Y Then
                                                        ' Rounding lets nearly equal angles match: 1.5708
                                                        ' and 1.57079 both give 1.57.
                                                        Dim rot_bloc = Math.Round(retBlk.Rotation, 2)
                                                        Dim rot_a_verifier = Math.Round(Rotation, 2)
                                                        If rot_bloc = rot_a_verifier Then
                                                            ' Z scale is not compared.
                                                            If retBlk.ScaleFactors.X = Scale.X And retBlk.ScaleFactors.Y = Scale.Y Then
                                                                ' The marker uses the extents of the reference found
                                                                ' in this scan, not of the one passed in.
                                                                Inserer_ligne_repere_doublon(db, retBlk.Position, retBlk.GeometricExtents)
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If


                                    End Using
                                End If
                            End Using
                        Catch
                        End Try
                    Next

                End Using
            End Using
            ta.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' After a row is edited, copies its description, visible description and every column from
    ''' index 11 to the end onto each other row with the same name once suffixes are removed.
    ''' Example: editing "LAMP #On#" also updates "LAMP #Off#" and "LAMP $A12$", since all three
    ''' reduce to "LAMP".
    ''' </summary>
    Public Sub MAJ_ALL_BLOC_similaire_Info_descrption(ByRef DataGridView_Nomenclature As DataGridView, ByRef int_Row_edit As Integer)
        Dim str_nom_bloc_edit As String = DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_Row_edit).Value
        ' Each row's suffixes are removed using that row's own suffix cells.
        str_nom_bloc_edit = Function_True_Name_Block(DataGridView_Nomenclature, str_nom_bloc_edit, int_Row_edit)
        For int_i As Integer = 0 To (DataGridView_Nomenclature.Rows.Count - 1)
            ' The edited row is skipped, so it is not copied onto itself.
            If Not int_i = int_Row_edit Then
                Dim str_name As String = DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value
                str_name = Function_True_Name_Block(DataGridView_Nomenclature, str_name, int_i)
                ' Exact match on the names without suffixes.
                If str_name = str_nom_bloc_edit Then
                    DataGridView_Nomenclature.Item("Column_Nomenclature_Description", int_i).Value = DataGridView_Nomenclature.Item("Column_Nomenclature_Description", int_Row_edit).Value

                    DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", int_i).Value = DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", int_Row_edit).Value


                    ' Columns are copied by position, so a fixed column inserted before index 11
                    ' would change what spreads between rows.
                    For int_ii As Integer = 11 To (DataGridView_Nomenclature.Columns.Count - 1)
                        DataGridView_Nomenclature.Item(int_ii, int_i).Value = DataGridView_Nomenclature.Item(int_ii, int_Row_edit).Value
                    Next
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes the edited row's description into Comments of each definition whose resolved name
    ''' equals the row's name without suffixes. Anonymous variants of a dynamic block resolve to the
    ''' source name and receive the same text. With NOVA checked, several definitions trimmed to the
    ''' same name all receive it.
    ''' </summary>
    Public Sub Save_description_bloc(ByRef db As Database, ByRef DataGridView_Nomenclature As DataGridView, ByRef int_Row_edit As Integer)
        ' Commits a cell still being edited, so Value holds what was typed.
        DataGridView_Nomenclature.EndEdit()


        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using acBlkTbl As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForWrite)

                For Each acObjId As ObjectId In acBlkTbl

                    Using acBlkTblRec As BlockTableRecord =
                        ta.GetObject(acObjId, OpenMode.ForWrite, False, True)

                        ' No Bounds test here, so definitions without bounds are updated too.
                        If Not acBlkTblRec.IsFromExternalReference Then
                            Dim NOM_Bloc As String = acBlkTblRec.Name

                            ' Same true-name resolution through XData as the traversals.
                            If InStr(NOM_Bloc, "*") <> 0 Then '--- BLOC GUI
                                Dim plb1 As ResultBuffer

                                plb1 = acBlkTblRec.XData
                                If Not plb1 Is Nothing Then

                                    Dim plb As ResultBufferEnumerator = plb1.GetEnumerator()
                                    While plb.MoveNext()
                                        If plb.Current.Value.ToString = "AcDbDynamicBlockTrueName" Then
                                            Try
                                                plb.MoveNext()
                                                NOM_Bloc = plb.Current.Value.ToString
                                                Exit While
                                            Catch
                                            End Try
                                        End If
                                    End While
                                End If
                            End If
                            ' Same 11-character trimming as in counting, so trimmed grid names
                            ' match here.
                            If Form_DRANERO_BrasaNix.ToolStripMenuItem_NOVA.Checked Then
                                If NOM_Bloc.Length > 11 Then
                                    If NOM_Bloc(NOM_Bloc.Length - 11) = "_" Or NOM_Bloc(NOM_Bloc.Length - 11) = "-" Then
                                        NOM_Bloc = NOM_Bloc.Substring(0, NOM_Bloc.Length - 11)
                                    End If
                                End If
                            End If
                            ' Read on every pass of the loop, though it depends only on the edited
                            ' row.
                            Dim str_nom_bloc_verif As String = DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_Row_edit).Value
                            str_nom_bloc_verif = Function_True_Name_Block(DataGridView_Nomenclature, str_nom_bloc_verif, int_Row_edit)
                            ' Exact match; a row whose name no longer exists in the table updates
                            ' nothing.
                            If str_nom_bloc_verif = NOM_Bloc Then
                                Dim Str_Description_bloc As String = DataGridView_Nomenclature.Item("Column_Nomenclature_Description", int_Row_edit).Value
                                Using Class_Plsnomencl As New Class_DRANERO_Nomenclature
                                    Str_Description_bloc = Str_Description_bloc
                                End Using
                                ' Comments is where Liste_Blocks_BD_dans_Datagridview reads
                                ' descriptions back from, with CRLF turned into spaces.
                                acBlkTblRec.Comments = Str_Description_bloc

                            End If
                        End If

                    End Using
                Next
            End Using

            ' All updated Comments are committed together.
            ta.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' Removes the row's stored reference suffix and then its state suffix from a name. Example:
    ''' "LAMP #On# $A12$" with cells " $A12$" and " #On#" gives "LAMP". An empty or Nothing cell
    ''' removes nothing.
    ''' </summary>
    Function Function_True_Name_Block(ByRef DataGridView_Nomenclature As DataGridView, ByVal Str_Nom_bloc_dans_datagridview As String, ByVal int_row As Integer) As String
        ' The reference suffix is removed first; as a plain text replace, it would also remove the
        ' same text found elsewhere in the name.
        Str_Nom_bloc_dans_datagridview = Replace(Str_Nom_bloc_dans_datagridview, DataGridView_Nomenclature.Item("Column_Block_Reference", int_row).Value, "")
        ' Then the state suffix, using the same row's cell.
        Str_Nom_bloc_dans_datagridview = Replace(Str_Nom_bloc_dans_datagridview, DataGridView_Nomenclature.Item("Column_Block_Dyn_Visiblite", int_row).Value, "")
        Function_True_Name_Block = Str_Nom_bloc_dans_datagridview
    End Function

    ''' <summary>
    ''' Counts one duplicate and adds two markers in the current space on the verification layer.
    ''' One is a circle centred on the given extents with radius equal to their larger side, which
    ''' encloses the whole box. The other is a line from the origin to the insertion point. Example:
    ''' extents (0,0)-(40,10) give centre (20,5) and radius 40.
    ''' </summary>
    Private Sub Inserer_ligne_repere_doublon(ByRef db As Database, ByVal Position As Point3d, ByVal GeometricExtents As Extents3d)
        ' Start the transaction
        Using ta As Transaction = db.TransactionManager.StartTransaction()

            ' One increment per marker pair; the caller halves the total, since each pair is met
            ' twice.
            int_Doublon += 1
            Dim int_inter1 As Double
            Dim int_inter2 As Double
            int_inter1 = GeometricExtents.MaxPoint.X - GeometricExtents.MinPoint.X
            int_inter2 = GeometricExtents.MaxPoint.Y - GeometricExtents.MinPoint.Y
            Dim int_distance_cercle As Double
            ' The larger side is used as the radius.
            If int_inter1 > int_inter2 Then
                int_distance_cercle = int_inter1
            Else
                int_distance_cercle = int_inter2
            End If

            Dim int_Coord_Centre_cercle(2) As Double
            ' Centre of the extents, computed as half the width plus the minimum X; the Y line
            ' does the same.
            int_Coord_Centre_cercle(0) = (GeometricExtents.MaxPoint.X - GeometricExtents.MinPoint.X) / 2 + GeometricExtents.MinPoint.X
            int_Coord_Centre_cercle(1) = (GeometricExtents.MaxPoint.Y - GeometricExtents.MinPoint.Y) / 2 + GeometricExtents.MinPoint.Y
            int_Coord_Centre_cercle(2) = 0

            ' Dessin du cercle
            Using acCirc As New Circle()
                ' Z is forced to 0, so markers lie in the XY plane whatever the elevation.
                acCirc.Center = New Point3d(int_Coord_Centre_cercle(0), int_Coord_Centre_cercle(1), 0)
                ' The radius equals the larger side; half of it would already enclose that side,
                ' so the circle leaves a margin around the box.
                acCirc.Radius = int_distance_cercle


                ' Dessin de la ligne repere
                Using acLine1 As New Line(New Point3d(0.0, 0.0, 0.0), New Point3d(Position.X, Position.Y, 0))

                    ' Write the new circle and line to the database

                    Using acBlkTblRec As BlockTableRecord =
                        db.CurrentSpaceId.GetObject(
                        OpenMode.ForWrite, False, True)

                        ' Appended to the current space; the layer is set afterwards on the object
                        ' reopened through the transaction.
                        Dim acObjId As ObjectId = acBlkTblRec.AppendEntity(acCirc)

                        ' The circle is reopened for write by its new id before its layer is set.
                        Using acCirc2 As Circle = ta.GetObject(acObjId, OpenMode.ForWrite, False, True)
                            acCirc2.Layer = My.Resources.DRANERO_BrasaNix_Vérifications
                        End Using

                        ' Same append-then-set-layer sequence for the line from the origin.
                        acObjId = acBlkTblRec.AppendEntity(acLine1)

                        Using acLine2 As Line = ta.GetObject(acObjId, OpenMode.ForWrite, False, True)
                            acLine2.Layer = My.Resources.DRANERO_BrasaNix_Vérifications
                        End Using
                    End Using
                End Using

            End Using

            ' Commit the changes and dispose of the transaction
            ta.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Lists every definition with bounds that is not anonymous, not from an external reference and
    ''' has no "|" in its name, with its raw Comments and quantity 0. Unlike
    ''' Liste_Blocks_BD_dans_Datagridview, there is no true-name resolution, NOVA trimming, image or
    ''' attribute flag.
    ''' </summary>
    Private Sub Liste_Blocks_BD_dans_Datagridview_ancienne_version_sans_info_att(ByRef db As Database, ByRef DataGridView_Nomenclature As DataGridView)
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using acBlkTbl As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForRead)
                For Each acObjId As ObjectId In acBlkTbl
                    Using acBlkTblRec As BlockTableRecord = ta.GetObject(acObjId, OpenMode.ForRead)
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()

                        ' A Bounds of Nothing skips the record.
                        If acBlkTblRec.Bounds IsNot Nothing Then
                            Dim TEST_GUI As Integer
                            TEST_GUI = InStr(acBlkTblRec.Name, "*") 'test bloc créer GUI
                            If TEST_GUI = 0 And Not acBlkTblRec.IsFromExternalReference Then
                                Dim test_array As Integer = InStr(acBlkTblRec.Name, "|")
                                If test_array = 0 Then

                                    ' No duplicate test; each qualifying definition gets its own
                                    ' row.
                                    Dim int_row As Integer = DataGridView_Nomenclature.Rows.Add()
                                    DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_row).Value = acBlkTblRec.Name
                                    ' Comments is stored as is, line breaks included.
                                    DataGridView_Nomenclature.Item("Column_Nomenclature_Description", int_row).Value = acBlkTblRec.Comments
                                    DataGridView_Nomenclature.Item("Column_Quantité", int_row).Value = 0
                                End If
                            End If
                        End If
                    End Using
                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Adds 1 to the first row whose name equals the reference's name, true name for dynamic
    ''' blocks. No layer filter, visibility filter or suffix is applied. The transaction is only
    ''' read from and never committed.
    ''' </summary>
    Public Sub Datagrdiview_Nomenclature_Quantite_ancienne_version_sans_info_att(ByRef db As Database, ByRef DataGridView_Nomenclature As DataGridView)
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using btable As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                Using mspace As BlockTableRecord = ta.GetObject(btable(BlockTableRecord.ModelSpace), OpenMode.ForRead)
                    For Each objId As ObjectId In mspace
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()

                        Try
                            Using obj As DBObject = ta.GetObject(objId, OpenMode.ForRead, False, True)
                                Dim type As String = ""
                                Try
                                    type = obj.GetType().Name
                                Catch ex As Exception
                                End Try
                                If type = "BlockReference" Then
                                    Using retBlk As BlockReference = obj

                                        Dim Str_nom_bloc As String = ""
                                        ' Dynamic variants count toward their source definition's
                                        ' row.
                                        If retBlk.IsDynamicBlock Then
                                            Using AcDRANERO As New Class_DRANERO_Teigha
                                                Str_nom_bloc = AcDRANERO.Str_True_Name_Bloc_Dynamique(ta, retBlk)
                                            End Using
                                        Else
                                            Str_nom_bloc = retBlk.Name
                                        End If

                                        ' First match only; references without a row are not
                                        ' counted.
                                        For int_i As Integer = 0 To (DataGridView_Nomenclature.RowCount - 1)
                                            If DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value = Str_nom_bloc Then
                                                ' Late-bound addition on a cell that starts at 0.
                                                DataGridView_Nomenclature.Item("Column_Quantité", int_i).Value += 1
                                                Exit For
                                            End If
                                        Next
                                    End Using
                                End If
                            End Using
                        Catch
                        End Try
                    Next
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Creates the verification layer when no layer of that name exists: red and not plottable, so
    ''' markers show on screen but are left out of plots. If the layer already exists, nothing is
    ''' committed and the drawing is unchanged.
    ''' </summary>
    Private Sub Creer_layer_DRANERO_BRASANIX_VERIFICATIONS(ByRef db As Database)
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Dim existe_calque As Boolean = False

            ' Searches by exact name over all layers.
            Using lt As LayerTable = ta.GetObject(db.LayerTableId, OpenMode.ForWrite, False, True)

                For Each layerId As ObjectId In lt
                    Using acLyrTblRec As LayerTableRecord = ta.GetObject(layerId, OpenMode.ForWrite, False, True)
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()

                        ' Name compared with the same resource text used everywhere for this
                        ' layer.
                        If acLyrTblRec.Name = My.Resources.DRANERO_BrasaNix_Vérifications Then
                            existe_calque = True
                            Exit For
                        End If
                    End Using
                Next

            End Using

            ' Only a missing layer is added; the Commit sits inside this branch.
            If existe_calque = False Then
                Using lt1 As LayerTable = db.LayerTableId.GetObject(OpenMode.ForWrite, False, True)

                    Using ltr As New LayerTableRecord()
                        ltr.Name = My.Resources.DRANERO_BrasaNix_Vérifications
                        ' The colour is built from the system red.
                        ltr.Color = Teigha.Colors.Color.FromColor(System.Drawing.Color.Red)
                        ' Not plottable, so verification markers stay off printed output.
                        ltr.IsPlottable = False
                        lt1.Add(ltr)
                    End Using
                End Using

                ' Commit the changes and dispose of the transaction
                ta.Commit()
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Erases every layer record whose name equals the verification layer name, then commits.
    ''' </summary>
    Private Sub Effacer_layer_DRANERO_BRASANIX_VERIFICATIONS(ByRef db As Database)

        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using lt As LayerTable = ta.GetObject(db.LayerTableId, OpenMode.ForWrite, False, True)
                For Each layerId As ObjectId In lt
                    Form_DRANERO_BrasaNix.Progress_Bar_UP()

                    Using acLyrTblRec As LayerTableRecord = ta.GetObject(layerId, OpenMode.ForWrite, False, True)
                        If acLyrTblRec.Name = My.Resources.DRANERO_BrasaNix_Vérifications Then
                            ' Erase is called on the record opened for write; the caller erases
                            ' the entities on it beforehand.
                            acLyrTblRec.Erase()
                        End If
                    End Using
                Next
            End Using


            ' Commit the changes and dispose of the transaction
            ta.Commit()

        End Using
    End Sub


    ''' <summary>
    ''' Dialog flow for setting entities of checked definitions to the ByBlock colour.
    ''' </summary>
    Public Sub Modification_bloc_couleur_du_bloc(ByRef db As Database)

        Dim Form_Selectionner_blocs As New Form_Selectionner_blocs
        Form_Selectionner_blocs.Load_DB(db)
        If Form_Selectionner_blocs.ShowDialog = DialogResult.OK Then
            Form_DRANERO_BrasaNix.Progress_Bar_UP()

            ' Goes to the traversal without the Bounds test, so definitions without bounds are
            ' recoloured too.
            Bloc_passer_couleur_en_0(db, Form_Selectionner_blocs.CheckedListBox_liste_bloc)

            MsgBox("Modifications couleurs effectuées", MsgBoxStyle.Information, "DRANERO BrasaNix")
        End If

    End Sub


    ''' <summary>
    ''' Adds one row per listed block definition, with its name, its description from Comments (line
    ''' breaks turned into spaces), its preview icon and its attribute flags. Definitions left out:
    ''' those without bounds, anonymous ones that do not resolve to a true name, external
    ''' references, names containing "|", and the generated DRANERO_NOMENCLATURE_LEGENDE_ tables.
    ''' </summary>
    Private Sub Liste_Blocks_BD_dans_Datagridview(ByRef DataGridView_Nomenclature As DataGridView, db As Database)
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using acBlkTbl As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForRead)

                For Each acObjId As ObjectId In acBlkTbl

                    Using acBlkTblRec As BlockTableRecord =
                        ta.GetObject(acObjId, OpenMode.ForRead)
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()

                        Dim extent3D As Extents3d
                        ' Bounds is a nullable value; reading Value when it is Nothing throws, and
                        ' the Catch leaves extent3D at its default.
                        Try
                            ' A record with bounds copies them here, making it differ from the
                            ' default below.
                            extent3D = acBlkTblRec.Bounds.Value
                        Catch
                        End Try

                        ' A default Extents3d marks a record without bounds, which is skipped.
                        If Not extent3D = New Extents3d() Then
                            Dim exist As Boolean = False

                            Dim str_nom As String = acBlkTblRec.Name

                            ' With NOVA checked, names are trimmed first and a trimmed name
                            ' already in the grid is not added again. Example: "SPOT_ABCDEFGHIJ"
                            ' and "SPOT-KLMNOPQRST" both give a single "SPOT" row.
                            If Form_DRANERO_BrasaNix.ToolStripMenuItem_NOVA.Checked Then
                                If str_nom.Length > 11 Then
                                    If str_nom(str_nom.Length - 11) = "_" Or str_nom(str_nom.Length - 11) = "-" Then
                                        str_nom = str_nom.Substring(0, str_nom.Length - 11)
                                    End If
                                End If
                                ' The duplicate search only runs under NOVA.
                                For int_j As Integer = 0 To (DataGridView_Nomenclature.RowCount - 1)

                                    If DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_j).Value = str_nom Then
                                        exist = True
                                        Exit For
                                    End If
                                Next
                            End If
                            ' Only names not yet in the grid go on to resolution and filtering.
                            If Not exist Then


                                ' Anonymous records are resolved to their true name through XData,
                                ' as in the traversals.
                                If InStr(str_nom, "*") <> 0 Then  '--- BLOC GUI
                                    Dim plb1 As ResultBuffer

                                    plb1 = acBlkTblRec.XData
                                    If Not plb1 Is Nothing Then

                                        Dim plb As ResultBufferEnumerator = plb1.GetEnumerator()
                                        While plb.MoveNext()
                                            If plb.Current.Value.ToString = "AcDbDynamicBlockTrueName" Then
                                                Try
                                                    plb.MoveNext()
                                                    str_nom = plb.Current.Value.ToString

                                                    Exit While
                                                Catch
                                                End Try
                                            End If
                                        End While

                                    End If
                                End If


                                ' Still anonymous after resolution means there is no true-name
                                ' entry, and the record is skipped.
                                Dim TEST_GUI2 As Integer = InStr(str_nom, "*") 'test bloc créer GUI


                                If TEST_GUI2 = 0 And Not acBlkTblRec.IsFromExternalReference Then
                                    Dim test_array As Integer = InStr(str_nom, "|")


                                    If test_array = 0 Then


                                        Dim TEST_Titre As Integer
                                        ' Generated table definitions are kept out of the list, so
                                        ' a table already drawn is not counted as equipment.
                                        TEST_Titre = InStr(str_nom, "DRANERO_NOMENCLATURE_LEGENDE_")
                                        If TEST_Titre = 0 Then


                                            Dim int_row As Integer = DataGridView_Nomenclature.Rows.Add()
                                            DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_row).Value = str_nom
                                            ' CRLF pairs become spaces so the description fits on
                                            ' one grid line; a lone LF is kept.
                                            DataGridView_Nomenclature.Item("Column_Nomenclature_Description", int_row).Value = Replace(acBlkTblRec.Comments, vbCrLf, " ")
                                            DataGridView_Nomenclature.Item("Column_Quantité", int_row).Value = 0
                                            ' The preview icon is stored only when the definition
                                            ' has one; otherwise the image cell stays empty.
                                            If acBlkTblRec.HasPreviewIcon Then
                                                DataGridView_Nomenclature.Item("Column_IMAGE", int_row).Value = acBlkTblRec.PreviewIcon
                                            End If
                                            ' Definitions without attribute definitions get both
                                            ' flags set to False without a scan.
                                            If acBlkTblRec.HasAttributeDefinitions Then

                                                DataGridView_Nomenclature.Item("Column_Att_Quantite", int_row).Value = Bool_Verifier_presence_Attribut(ta, acObjId, "NOMENCLATURE-ATT-QUANTITE")
                                                DataGridView_Nomenclature.Item("Column_Att_Reference", int_row).Value = Bool_Verifier_presence_Attribut(ta, acObjId, "NOMENCLATURE-ATT-REFERENCE")
                                            Else
                                                DataGridView_Nomenclature.Item("Column_Att_Quantite", int_row).Value = False
                                                DataGridView_Nomenclature.Item("Column_Att_Reference", int_row).Value = False
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End Using
                Next
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' True when the definition holds an attribute definition whose tag the settings lookup accepts
    ''' for the given section, such as NOMENCLATURE-ATT-QUANTITE. False when none does or the
    ''' definition cannot be read.
    ''' </summary>
    Private Function Bool_Verifier_presence_Attribut(ta As Transaction, id As ObjectId, ByVal Str_attribut_fichier_ini As String) As Boolean
        Bool_Verifier_presence_Attribut = False
        Dim objId As ObjectId = id
        Using btr As BlockTableRecord = ta.GetObject(objId, OpenMode.ForRead)
            ' For Each without As reuses objId, so after the loop it holds the last id visited.
            For Each objId In btr
                Try
                    Using objTrans As Object = ta.GetObject(objId, OpenMode.ForRead, False, True)
                        Dim type As String = ""
                        Try
                            type = objTrans.GetType().Name
                        Catch ex As Exception
                        End Try
                        ' Exact class name; attribute definitions hold the tags that references
                        ' inherit.
                        If type = "AttributeDefinition" Then
                            Dim AttRef As AttributeDefinition = objTrans
                            Dim Class_DRANERO_Fichier_ini As New Class_Fichier_Ini
                            ' The first accepted tag ends the search.
                            If Class_DRANERO_Fichier_ini.Function_Bool_Valeur_Fichier_INI_XML(Str_attribut_fichier_ini, AttRef.Tag) Then
                                Bool_Verifier_presence_Attribut = True
                                Exit For
                            End If
                        End If
                    End Using
                Catch
                End Try
            Next
        End Using
    End Function

    ''' <summary>
    ''' Drops rows whose quantity is 0. The grid is sorted ascending by quantity, rows are removed
    ''' from the top while the first one is 0, then the grid is sorted descending, so the largest
    ''' quantities come first. An empty grid is left as is.
    ''' </summary>
    Private Sub Effacer_Block_Non_present(ByRef DataGridView_Nomenclature As DataGridView)
        If DataGridView_Nomenclature.Rows.Count > 0 Then
            ' Sorting puts all zero rows together at the top.
            DataGridView_Nomenclature.Sort(DataGridView_Nomenclature.Columns("Column_Quantité"), System.ComponentModel.ListSortDirection.Ascending)
            Try
                ' When the last row is removed, reading row 0 throws, and the Catch ends the loop.
                While DataGridView_Nomenclature.Item("Column_Quantité", 0).Value = 0
                    DataGridView_Nomenclature.Rows.RemoveAt(0)
                    Form_DRANERO_BrasaNix.Progress_Bar_UP()

                End While
            Catch
            End Try
            ' The final order is by descending quantity, which is the order in which tables are
            ' drawn.
            DataGridView_Nomenclature.Sort(DataGridView_Nomenclature.Columns("Column_Quantité"), System.ComponentModel.ListSortDirection.Descending)
        End If
    End Sub
    ''' <summary>
    ''' For each row with a value in Column_Quantité_Attribut: the text "False" greys the quantity
    ''' cell and sets a tooltip; a number replaces the count with its Integer value, on a green
    ''' cell. Rows without a value keep their reference count. Only Teigha.Runtime.Exception is
    ''' caught here.
    ''' </summary>
    Private Sub Analyser_variable_quantite_nom_att_dynamique(ByRef DataGridView_Nomenclature As DataGridView)
        Try
            For int_i As Integer = 0 To DataGridView_Nomenclature.RowCount - 1
                Form_DRANERO_BrasaNix.Progress_Bar_UP()

                'Modification de la quntité si attribut numérique
                Dim str_Quantite_modifier As String = DataGridView_Nomenclature.Item("Column_Quantité_Attribut", int_i).Value
                ' An empty or Nothing cell reads as "" and leaves the count untouched.
                If str_Quantite_modifier <> "" Then
                    ' Case-insensitive, so "False" written by the attribute reader matches.
                    If str_Quantite_modifier.ToUpper = "FALSE" Then
                        DataGridView_Nomenclature.Item("Column_Quantité", int_i).Style.BackColor = Color.LightGray
                        DataGridView_Nomenclature.Item("Column_Quantité", int_i).ToolTipText = My.Resources.Attributs_Quanitité_non_pris_e
                    Else
                        ' The total goes through text to Integer with the current culture, and
                        ' halves round to even: 7.5 gives 8 and 6.5 gives 6.
                        Dim inter As Integer = str_Quantite_modifier
                        ' The attribute total overwrites the number of references.
                        DataGridView_Nomenclature.Item("Column_Quantité", int_i).Value = inter
                        DataGridView_Nomenclature.Item("Column_Quantité", int_i).Style.BackColor = Color.LightGreen
                        DataGridView_Nomenclature.Item("Column_Quantité", int_i).ToolTipText = "Attributs Quanitité pris en compte"
                    End If
                End If

                'Modification de la description en fonction des variables dynamiques
                Dim Str_nom_bloc_visiblite As String = DataGridView_Nomenclature.Item("Column_Block_Dyn_Visiblite", int_i).Value

                Dim Str_nom_bloc_att_referencecheck As String = DataGridView_Nomenclature.Item("Column_Block_Reference", int_i).Value
            Next
        Catch ex As Teigha.Runtime.Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub Analyser_les_descriptions_pour_creer_les_colonnes(ByRef DataGridView_Nomenclature As DataGridView)
        Try
            ' Removes columns from the end until the 13 designer columns remain. The loop bound is
            ' fixed when the loop starts. Extra columns from an earlier run are dropped before being
            ' rebuilt from the descriptions.
            For int_ii As Integer = 13 To DataGridView_Nomenclature.Columns.Count - 1
                DataGridView_Nomenclature.Columns.RemoveAt(DataGridView_Nomenclature.Columns.Count - 1)
            Next

            ' Each row is examined once; columns may be added during the loop.
            For int_row As Integer = 0 To DataGridView_Nomenclature.RowCount - 1
                Dim Str_Description_bloc As String = DataGridView_Nomenclature.Item("Column_Nomenclature_Description", int_row).Value

                ' Nothing and "" compare equal here, so rows with an empty description keep their
                ' visible description empty.
                If Not Str_Description_bloc = Nothing Then

                    ' Only descriptions containing "#DRANERO#" are read as key/value lines. Any
                    ' other description is shown as written.
                    If Str_Description_bloc.Contains("#DRANERO#") Then
                        Ajouter_colonne_et_valeur_au_tableau_suivant_description_bloc(DataGridView_Nomenclature, Str_Description_bloc, int_row)
                    Else
                        ' Plain descriptions are copied unchanged into the visible column used for
                        ' drawing.
                        DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", int_row).Value = DataGridView_Nomenclature.Item("Column_Nomenclature_Description", int_row).Value

                    End If

                End If
            Next
            ' Headers are renamed after all columns exist; the column name keeps the raw key.
            For i As Integer = 0 To DataGridView_Nomenclature.Columns.Count - 1
                If DataGridView_Nomenclature.Columns(i).Name = "PUISSANCE" Then
                    DataGridView_Nomenclature.Columns(i).HeaderText = "Puissance en W"
                End If
            Next

            For i As Integer = 0 To DataGridView_Nomenclature.Columns.Count - 1
                If DataGridView_Nomenclature.Columns(i).Name = "HAUTEUR" Then
                    DataGridView_Nomenclature.Columns(i).HeaderText = "Hauteur d'installation ( en m )"
                End If
            Next

        Catch ex As Teigha.Runtime.Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a "#DRANERO#" description as lines, each ended by "#FIN#". In each line the first
    ''' character is skipped. The text up to the next "#" is the key, and the rest is the value,
    ''' with any further "#" dropped. Key DESC fills the visible description. Any other key with a
    ''' non-empty value becomes a column of that name. Example:
    ''' "#DRANERO##DESC#Lampe#FIN##PUISSANCE#60#FIN#" gives the visible text "Lampe" and the value
    ''' 60 in column PUISSANCE.
    ''' </summary>
    Private Sub Ajouter_colonne_et_valeur_au_tableau_suivant_description_bloc(ByRef DataGridView_Nomenclature As DataGridView, ByVal Str_description As String, ByVal Int_Row As Integer)
        ' Each "#FIN#" becomes a line break, so every key/value pair ends up on its own line.
        Str_description = Str_description.Replace("#FIN#", vbCrLf)

        ' The marker is removed so it is not read as a key.
        Str_description = Str_description.Replace("#DRANERO#", "")
        ' The text is turned into UTF-8 bytes and read back by StreamReader only to split it into
        ' lines.
        Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(Str_description)
        Using objStreamList As New MemoryStream(byteArray)
            ' ReadLine splits on CR, LF or CRLF, so line breaks already in the description also
            ' separate pairs.
            Using ObjSr As New StreamReader(objStreamList)
                Dim s As String
                Do
                    ' Nothing after the last line ends the loop below.
                    s = ObjSr.ReadLine
                    Dim bool_Valeur_remplie As Boolean = False
                    Dim Str_Nom_nom As String = ""
                    Dim Str_Valeur_Nom As String = ""

                    ' Empty lines compare equal to Nothing and are skipped, as is the end of the
                    ' stream.
                    If Not s = Nothing Then
                        ' Count on a string gives its length; starting at 1 skips the leading "#"
                        ' of each pair.
                        For int_ii As Integer = 1 To s.Count - 1 'ligne 1 devant etre vide
                            If Not s(int_ii) = "#" Then
                                If bool_Valeur_remplie = False Then
                                    Str_Nom_nom = Str_Nom_nom + s(int_ii)
                                Else
                                    Str_Valeur_Nom = Str_Valeur_Nom + s(int_ii)
                                End If
                            Else
                                ' After the first "#", all further characters go to the value.
                                bool_Valeur_remplie = True
                            End If
                        Next
                        ' DESC is case-sensitive; "desc" becomes an ordinary column.
                        If Str_Nom_nom = "DESC" Then
                            DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", Int_Row).Value = Str_Valeur_Nom
                        Else

                            ' A key with an empty value creates no column.
                            If Not Str_Valeur_Nom = "" Then
                                ' The value is written only when the column exists or could be
                                ' added.
                                If Ajouter_colonne(DataGridView_Nomenclature, Str_Nom_nom) Then
                                    DataGridView_Nomenclature.Item(Str_Nom_nom, Int_Row).Value = Str_Valeur_Nom
                                End If
                            End If
                        End If
                    End If
                Loop Until s Is Nothing
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Returns True when the column already exists or has just been added, and False on any error.
    ''' DRANERO_SOUS_REPERE, DRANERO_INSERER_CABLES and DRANERO_CALCUL_PUISSANCE get an OUI/NON
    ''' drop-down. Any other key becomes a text column whose name and header are the key.
    ''' </summary>
    Private Function Ajouter_colonne(ByRef DataGridView_Nomenclature As DataGridView, ByVal STR_NAME_CLONNE As String) As Boolean
        ' Default result for the empty name and for any exception.
        Ajouter_colonne = False
        ' An empty key adds nothing and returns False.
        If STR_NAME_CLONNE = "" Then
            ' Pas d'ajout

        Else


            Try
                ' Exact name comparison; a key differing only in case becomes a separate column.
                For int_ii As Integer = 0 To DataGridView_Nomenclature.Columns.Count - 1
                    If DataGridView_Nomenclature.Columns.Item(int_ii).Name = STR_NAME_CLONNE Then
                        Ajouter_colonne = True
                        Exit Function
                    End If
                Next

                ' The three DRANERO_ keys get OUI/NON combo columns with fixed headers.
                If STR_NAME_CLONNE = "DRANERO_SOUS_REPERE" Then
                    Dim new_col As New DataGridViewComboBoxColumn()

                    new_col.Items.Add("OUI")
                    new_col.Items.Add("NON")
                    new_col.HeaderText = "Insérer des sous repéres"
                    new_col.Name = STR_NAME_CLONNE

                    new_col.SortMode = DataGridViewColumnSortMode.Automatic

                    DataGridView_Nomenclature.Columns.Add(new_col)
                    Ajouter_colonne = True
                Else
                    If STR_NAME_CLONNE = "DRANERO_INSERER_CABLES" Then
                        Dim new_col As New DataGridViewComboBoxColumn()

                        new_col.Items.Add("OUI")
                        new_col.Items.Add("NON")
                        new_col.HeaderText = "Insérer un câbles"
                        new_col.Name = STR_NAME_CLONNE

                        new_col.SortMode = DataGridViewColumnSortMode.Automatic

                        DataGridView_Nomenclature.Columns.Add(new_col)
                        Ajouter_colonne = True
                    Else
                        If STR_NAME_CLONNE = "DRANERO_CALCUL_PUISSANCE" Then
                            Dim new_col As New DataGridViewComboBoxColumn()

                            new_col.Items.Add("OUI")
                            new_col.Items.Add("NON")
                            new_col.HeaderText = "Calculer la puissance"
                            new_col.Name = STR_NAME_CLONNE

                            new_col.SortMode = DataGridViewColumnSortMode.Automatic

                            DataGridView_Nomenclature.Columns.Add(new_col)
                            Ajouter_colonne = True
                        Else
                            ' Name and header are both the key; PUISSANCE and HAUTEUR are renamed
                            ' afterwards by the caller's caller.
                            DataGridView_Nomenclature.Columns.Add(STR_NAME_CLONNE, STR_NAME_CLONNE)
                            Ajouter_colonne = True
                        End If
                    End If
                End If


            Catch
            End Try
        End If
    End Function

    ''' <summary>
    ''' Builds a display description by appending " - state" and " - value" with the markers
    ''' removed. Example: "Lampe" with "#On#" and "$A12$" gives "Lampe - On - A12". The value part
    ''' is not appended again when the text already ends with it.
    ''' </summary>
    Public Function Ajouter_variable_dans_description_bloc(ByVal Str_Description_Brut As String, ByVal Str_Nom_Brut_visiblité As String, ByVal Str_Nom_Brut_Attribut As String) As String
        ' Early default equal to the input.
        Ajouter_variable_dans_description_bloc = Str_Description_Brut
        ' Every "#" is removed; a leading space in the stored form stays and ends up after " - ".
        Dim Str_Name_ajouter_visib As String = Replace(Str_Nom_Brut_visiblité, "#", "")
        If Not Str_Name_ajouter_visib = "" Then
            Str_Description_Brut = Str_Description_Brut + " - " + Str_Name_ajouter_visib

        End If
        ' Every "$" is removed.
        Dim Str_Name_ajouter_att As String = Replace(Str_Nom_Brut_Attribut, "$", "")
        If Not Str_Name_ajouter_att = "" Then
            ' Takes as many characters from the end as " - " plus the value, to detect a value
            ' already appended.
            Dim str_verif As String = Right(Str_Description_Brut, Str_Name_ajouter_att.Length + 3)
            If str_verif = " - " + Str_Name_ajouter_att Then
            Else

                Str_Description_Brut = Str_Description_Brut + " - " + Str_Name_ajouter_att

            End If
        End If


        Ajouter_variable_dans_description_bloc = Str_Description_Brut
    End Function
    ''' <summary>
    ''' Reverse of Ajouter_variable_dans_description_bloc, working only by length. It cuts as many
    ''' characters from the end as " - state" plus " - value" would take, without checking their
    ''' text. Example: "Lampe - On - A12" with "#On#" and "$A12$" has 16 characters, and 5 + 6 are
    ''' removed, giving "Lampe". If the suffix length exceeds the text, Mid gets a negative length
    ''' and throws.
    ''' </summary>
    Public Function Enlever_variable_dans_description_bloc(ByVal Str_Description_Brut As String, ByVal Str_Nom_Brut_visiblité As String, ByVal Str_Nom_Brut_Attribut As String) As String
        ' Nothing becomes "" so Length can be read.
        If Str_Description_Brut = Nothing Then
            Str_Description_Brut = ""
        End If

        Enlever_variable_dans_description_bloc = Str_Description_Brut
        ' Suffixes left empty add no length.
        Dim Str_Name_supprimer_visib As String = ""
        If Not Str_Nom_Brut_visiblité = "" Then
            Str_Name_supprimer_visib = " - " + Replace(Str_Nom_Brut_visiblité, "#", "")
        End If

        Dim Str_Name_supprimer_att As String = ""
        If Not Str_Nom_Brut_Attribut = "" Then
            Str_Name_supprimer_att = " - " + Replace(Str_Nom_Brut_Attribut, "$", "")
        End If

        ' Number of characters to keep; only lengths matter.
        Dim int_inter As Integer = Str_Description_Brut.Length - Str_Name_supprimer_visib.Length - Str_Name_supprimer_att.Length
        ' Keeps the first int_inter characters.
        Enlever_variable_dans_description_bloc = Mid(Str_Description_Brut, 1, int_inter)
    End Function

    ''' <summary>
    ''' For each row, has MAJ_COLONNE_HANDLE_ZOOM_IMAGE update that row from its name and state
    ''' suffix. On Error Resume Next skips any failing statement, so a bad row does not stop the
    ''' loop.
    ''' </summary>
    Public Sub Maj_LISTE_HANDLE_BLOC_ZOOM(ByRef db As Database, DataGridView_Nomenclature As DataGridView)
        ' Any run-time error moves execution to the next statement instead of leaving the method.
        On Error Resume Next
        Dim int_nombre_bloc As Integer = 0
        Dim bool_une_fois As Boolean = False
        Form_DRANERO_BrasaNix.Progress_Bar_UP()
        ' The bound is fixed when the loop starts; int_i is moved back inside the body.
        For int_i As Integer = 0 To (DataGridView_Nomenclature.RowCount - 1)
            Dim str_nom_bloc1 As String = DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value
            Dim str_nom_bloc2 As String = DataGridView_Nomenclature.Item("Column_Block_Dyn_Visiblite", int_i).Value
            Dim str_nom_bloc_attref As String = DataGridView_Nomenclature.Item("Column_Block_Reference", int_i).Value
            Using AcDRANERO As New Class_DRANERO_Teigha
                ' A fresh helper instance per row, disposed right after.
                AcDRANERO.MAJ_COLONNE_HANDLE_ZOOM_IMAGE(db, str_nom_bloc1, str_nom_bloc2, DataGridView_Nomenclature, int_i)
            End Using

            Form_DRANERO_BrasaNix.Progress_Bar_UP()
            int_nombre_bloc += 1
            ' The first pass through row 0 sets int_i to -1, so Next brings it back to 0. The flag
            ' limits this to one repeat, and row 0 is processed twice.
            If int_i = 0 And Not bool_une_fois Then
                ' Set to -1 so the increment at Next lands on 0.
                int_i = -1
                bool_une_fois = True
            End If

        Next
        Form_DRANERO_BrasaNix.Progress_Bar_UP()
    End Sub

    ''' <summary>
    ''' For each row, refreshes the drawing display, then has Inserer_image__bloc_HDEVICE work from
    ''' the row's image cell, name and state suffix. Errors are skipped statement by statement, and
    ''' row 0 is processed twice, as in Maj_LISTE_HANDLE_BLOC_ZOOM.
    ''' </summary>
    Public Sub Insertion_Image_Bloc_Dans_datagridview(ByRef db As Database, ByRef Panel1 As Panel, ByRef hdevice As LayoutHelperDevice, DataGridView_Nomenclature As DataGridView)
        ' Same On Error Resume Next handling as the zoom update.
        On Error Resume Next
        Dim int_nombre_bloc As Integer = 0
        Dim bool_une_fois As Boolean = False
        Form_DRANERO_BrasaNix.Progress_Bar_UP()
        For int_i As Integer = 0 To (DataGridView_Nomenclature.RowCount - 1)

            Dim str_nom_bloc1 As String = DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value
            Dim str_nom_bloc2 As String = DataGridView_Nomenclature.Item("Column_Block_Dyn_Visiblite", int_i).Value
            Dim str_nom_bloc_attref As String = DataGridView_Nomenclature.Item("Column_Block_Reference", int_i).Value

            Using AcDRANERO As New Class_DRANERO_Teigha
                ' Update_dessin runs before each row is handled.
                Form_DRANERO_BrasaNix.Update_dessin()

                ' The image cell value is passed as is; it holds the preview icon only for
                ' definitions that have one.
                AcDRANERO.Inserer_image__bloc_HDEVICE(DataGridView_Nomenclature.Item("Column_IMAGE", int_i).Value, hdevice, db, Panel1, str_nom_bloc1, True, str_nom_bloc2, DataGridView_Nomenclature)
            End Using

            Form_DRANERO_BrasaNix.Progress_Bar_UP()
            int_nombre_bloc += 1
            ' Same repeat of row 0 as in Maj_LISTE_HANDLE_BLOC_ZOOM.
            If int_i = 0 And Not bool_une_fois Then
                int_i = -1
                bool_une_fois = True
            End If

        Next
        Form_DRANERO_BrasaNix.Progress_Bar_UP()

    End Sub

    ''' <summary>
    ''' Renders each row's symbol to Temp_DRANERO\&lt;row name&gt;.jpg beside Str_adresse. A
    ''' temporary reference is inserted at the origin of the current space, given the row's
    ''' visibility and reference value, then drawn and saved. The full row name, suffixes included,
    ''' is the file name, so every variant gets its own image. Row 0 is handled twice, as in
    ''' Maj_LISTE_HANDLE_BLOC_ZOOM.
    ''' </summary>
    Public Sub Creation_Image_Bloc_En_fonction_datagridview(ByRef db As Database, ByRef Panel1 As Panel, ByRef hdevice As Teigha.GraphicsSystem.LayoutHelperDevice, Str_adresse As String, DataGridView_Nomenclature As DataGridView)
        ' Counts rows visited, the repeat of row 0 included.
        Dim int_nombre_bloc As Integer = 0
        Dim bool_une_fois As Boolean = False

        For int_i As Integer = 0 To (DataGridView_Nomenclature.RowCount - 1)
            Dim str_nom_bloc1 As String = DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value
            Dim str_nom_bloc2 As String = DataGridView_Nomenclature.Item("Column_Block_Dyn_Visiblite", int_i).Value
            Dim str_nom_bloc_attref As String = DataGridView_Nomenclature.Item("Column_Block_Reference", int_i).Value
            ' Any failure for a row, such as an unknown definition, skips that row and goes on to
            ' the next.
            Try
                Using ta As Transaction = db.TransactionManager.StartTransaction()
                    Using acBlkTbl As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForWrite, False, True)

                        'SUPPRESSION DES PREFIXES SI EXISTANT
                        Dim Str_nom_bloc_no_visib As String = str_nom_bloc1
                        ' The state suffix is removed by text replace to find the definition name.
                        If Not str_nom_bloc2 = "" Then
                            Str_nom_bloc_no_visib = Replace(str_nom_bloc1, str_nom_bloc2, "")
                        End If

                        If Not str_nom_bloc_attref = "" Then
                            Str_nom_bloc_no_visib = Replace(Str_nom_bloc_no_visib, str_nom_bloc_attref, "")
                        End If


                        ' Item throws when no definition has this name, which ends the row through
                        ' the outer Catch.
                        Dim NewBlockId As ObjectId = acBlkTbl.Item(Str_nom_bloc_no_visib)

                        Using destDb As Database = acBlkTbl.Database
                            Using acBlkTblRec As BlockTableRecord =
                                CType(destDb.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True),
                                BlockTableRecord)

                                Try
                                    Dim insPt As New Point3d(0, 0, 0)

                                    ' Create the block reference and append it to the current space
                                    Using acBlkRef As New BlockReference(insPt, NewBlockId)
                                        ' A temporary reference at the origin of the current
                                        ' space, used only for rendering.
                                        Dim BRefId As ObjectId = acBlkTblRec.AppendEntity(acBlkRef)

                                        Using br As Teigha.DatabaseServices.BlockReference = BRefId.GetObject(OpenMode.ForWrite, False, True)
                                            ' The state is set before drawing, so the image shows
                                            ' that state.
                                            If Not str_nom_bloc2 = "" Then
                                                Using DRANERO_nomencl As New Class_DRANERO_Nomenclature
                                                    DRANERO_nomencl.Modifier_Visiblite_bloc_dynamqiue(br, str_nom_bloc2)
                                                End Using
                                            End If
                                        End Using

                                        If Not str_nom_bloc_attref = "" Then
                                            ' The reference value is written into its attribute
                                            ' before rendering.
                                            Inserer_attributs_bloc_type(db, str_nom_bloc_attref, BRefId)
                                        End If

                                        Using br As Teigha.DatabaseServices.BlockReference = BRefId.GetObject(OpenMode.ForWrite, False, True)
                                            Using AcDRANERO As New Class_DRANERO_Teigha
                                                ' Graphics are set up again for each row.
                                                AcDRANERO.initializeGraphics(Panel1, db, hdevice)
                                                hdevice.Update()

                                                ' The file name is the full row name, so "LAMP #On#"
                                                ' and "LAMP #Off#" get separate images.
                                                Dim Str_PATH_IMAGE As String = System.IO.Path.GetDirectoryName(Str_adresse) + "\Temp_DRANERO\" + str_nom_bloc1 + ".jpg"
                                                AcDRANERO.Afficher_bloc_HDEVICE_et_creer_image(hdevice, db, Panel1, str_nom_bloc1, True, str_nom_bloc2, Str_PATH_IMAGE, DataGridView_Nomenclature)

                                            End Using
                                            Try
                                                ' The temporary reference is erased once the image
                                                ' is made; a failed erase is ignored.
                                                br.Erase()
                                            Catch
                                            End Try


                                        End Using


                                    End Using

                                Catch
                                End Try

                            End Using
                        End Using
                    End Using
                End Using

            Catch
            End Try

            ' Counter of handled rows.
            int_nombre_bloc += 1
            ' Same repeat of row 0 as the other image routines.
            If int_i = 0 And Not bool_une_fois Then
                int_i = -1
                bool_une_fois = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' Strips " $" and "$" from a stored reference suffix, refreshes the reference's attributes
    ''' through Actualisation_attribut, then writes the value into every attribute whose tag the
    ''' settings accept for NOMENCLATURE-ATT-REFERENCE. Example: " $A12$" becomes "A12".
    ''' </summary>
    Private Sub Inserer_attributs_bloc_type(ByRef db As Database, str_bloc_attribut_type As String, myobject As ObjectId)
        ' Drops the leading space and dollar: " $A12$" becomes "A12$".
        str_bloc_attribut_type = Mid(str_bloc_attribut_type, 3)
        ' Drops the trailing dollar; an argument shorter than two characters makes this Mid throw.
        str_bloc_attribut_type = Mid(str_bloc_attribut_type, 1, str_bloc_attribut_type.Length - 1)
        Using AcDRANERO As New Class_DRANERO_Teigha
            AcDRANERO.Actualisation_attribut(myobject)
        End Using

        Using br As Teigha.DatabaseServices.BlockReference = myobject.GetObject(OpenMode.ForWrite, False, True)
            Dim class_ini As New Class_Fichier_Ini
            For i As Integer = 0 To br.AttributeCollection.Count - 1

                Using attRef As AttributeReference = br.AttributeCollection(i).GetObject(OpenMode.ForWrite, False, True)
                    ' Every accepted tag gets the value, not only the first.
                    If class_ini.Function_Bool_Valeur_Fichier_INI_XML("NOMENCLATURE-ATT-REFERENCE", attRef.Tag) Then

                        ' AdjustAlignment follows so aligned attributes are repositioned for the
                        ' new text.
                        attRef.TextString = str_bloc_attribut_type
                        attRef.AdjustAlignment(db)
                    End If
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Unlocks every layer of db and commits; Creation_Nomenclature_ou_Legende_DWG calls it right
    ''' after SaveAs, before clearing model space.
    ''' </summary>
    Private Sub Layer_Dévrouiller_All_calque(ByRef db As Database)
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using lt As LayerTable = ta.GetObject(db.LayerTableId, OpenMode.ForWrite, False, True)
                For Each layerId As ObjectId In lt
                    Using ltr As LayerTableRecord = ta.GetObject(layerId, OpenMode.ForWrite, False, True)
                        ltr.IsLocked = False
                    End Using
                Next
            End Using
            ta.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' Copies the four template definitions, two titles and two descriptions, from the template
    ''' drawing into db under the same names. The table routines look them up by these names.
    ''' </summary>
    Private Sub Importatiion_BLoc_Modele_Nomenclature_et_legende(ByRef db As Database)
        Dim DRANERO_logiciel As New Class_Logiciel_DRANERO_Brasanix
        ' A side database holding the template file; it is disposed when the copy is done.
        Using db2 As New Database(False, False)
            Form_DRANERO_BrasaNix.Progress_Bar_UP()
            ' Opened read-only with sharing, so the template can be used while open elsewhere.
            db2.ReadDwgFile(DRANERO_logiciel.Path_Nomenclature_Modele_DWG(), FileOpenMode.OpenForReadAndAllShare, False, "", False)
            ' Database.Insert copies the named definition from db2 into db under the destination
            ' name; the last argument keeps db2 usable for the next copies.
            db.Insert("DRANERO_Nomenclature_Titre", "DRANERO_Nomenclature_Titre", db2, True)
            db.Insert("DRANERO_Nomenclature_Description", "DRANERO_Nomenclature_Description", db2, True)
            db.Insert("DRANERO_Legende_Titre", "DRANERO_Legende_Titre", db2, True)
            db.Insert("DRANERO_Legende_Description", "DRANERO_Legende_Description", db2, True)
        End Using
    End Sub
    ''' <summary>
    ''' Returns DRANERO_NOMENCLATURE_LEGENDE_ followed by one more than the highest number already
    ''' used. With _1 and _3 present the result is _4; with none it is _1. Every definition name
    ''' containing that text must consist of it plus an integer, or the conversion throws.
    ''' </summary>
    Private Function Nouveau_nom_bloc_dwg(ByRef db As Database) As String
        ' Default before the scan.
        Nouveau_nom_bloc_dwg = ""
        Dim int_nombre_bloc As Integer = 0

        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using acBlkTbl As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForRead)
                For Each acObjId As ObjectId In acBlkTbl
                    Using acBlkTblRec As BlockTableRecord = ta.GetObject(acObjId, OpenMode.ForRead)
                        Dim TEST_Titre As Integer
                        TEST_Titre = InStr(acBlkTblRec.Name, "DRANERO_NOMENCLATURE_LEGENDE_")
                        If TEST_Titre <> 0 Then
                            ' The marker is removed and the rest is converted to Integer by
                            ' assignment.
                            Dim int_nlt As Integer = Replace(acBlkTblRec.Name, "DRANERO_NOMENCLATURE_LEGENDE_", "")
                            If int_nlt > int_nombre_bloc Then int_nombre_bloc = int_nlt

                        End If
                    End Using
                Next
            End Using
        End Using
        ' CStr gives the next number after the highest found.
        Nouveau_nom_bloc_dwg = "DRANERO_NOMENCLATURE_LEGENDE_" + CStr(int_nombre_bloc + 1)
    End Function
    ''' <summary>
    ''' Writes the table as a new drawing. db is saved under the chosen name and its model space is
    ''' cleared. The template blocks are imported, and a new DRANERO_NOMENCLATURE_LEGENDE_n
    ''' definition is built from the grid and inserted at the origin. Layouts are then removed, and
    ''' the drawing is saved and reopened. When Str_adresse_fichier_dwg is given, no dialog is shown
    ''' and that path is used. Str_nom_bloc returns the new definition name.
    ''' </summary>
    Public Sub Creation_Nomenclature_ou_Legende_DWG(ByRef db As Database, ByRef lm As LayoutManager, ByRef hdevice As LayoutHelperDevice, ByRef ToolStripComboBox_Liste_presentation As ToolStripComboBox, ByRef panel1 As Panel, ByRef OpenFileDialog_DWG As OpenFileDialog, ByRef SaveFileDialog_DWG As SaveFileDialog, ByRef Datagridview_Nomenclature As DataGridView, Bool_Quantite As Boolean, ByRef Bool_modification_du_dwg As Boolean, Optional Str_adresse_fichier_dwg As String = "", Optional ByRef Str_nom_bloc As String = "")
        ' OK by default, so the path-given case skips straight to the work.
        Dim Dialog_result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.OK
        ' An empty path means interactive use with the save dialog.
        If Str_adresse_fichier_dwg = "" Then
            Dialog_result = SaveFileDialog_DWG.ShowDialog
        Else
            ' The given path is stored in the dialog so the code below reads the target the same
            ' way in both cases.
            SaveFileDialog_DWG.FileName = Str_adresse_fichier_dwg
        End If
        If Dialog_result = System.Windows.Forms.DialogResult.OK Then
            Dim Class_outils As New Class_Outils
            ' A target that is in use gets a message, and nothing is saved.
            If Not Class_outils.FileInUse(SaveFileDialog_DWG.FileName) Then
                Try

                    If Not ToolStripComboBox_Liste_presentation.Text = "Model" Then
                        ToolStripComboBox_Liste_presentation.Text = "Model"
                    End If


                    ' SaveAs points db at the new file before model space is cleared, so the
                    ' clearing and the table go into the copy.
                    db.SaveAs(SaveFileDialog_DWG.FileName, DwgVersion.Newest)

                    ' Layers are unlocked before model space is cleared.
                    Layer_Dévrouiller_All_calque(db)

                    Using Ac_DRANERO As New Class_DRANERO_Teigha
                        ' Clears model space before the table is built.
                        Ac_DRANERO.Effacer_all_espace_object_DB(db)

                        ' The template definitions must be present before Creation_DWG looks them
                        ' up by name.
                        Importatiion_BLoc_Modele_Nomenclature_et_legende(db)

                        ' Numbered after the highest existing table definition.
                        Dim Str_Nom_Bloc_DWG As String = Nouveau_nom_bloc_dwg(db)
                        ' Handed back through the ByRef parameter so Inserer_Legende_ou_DWG can
                        ' import the definition from the saved file.
                        Str_nom_bloc = Str_Nom_Bloc_DWG

                        Const int_hauteur_titre As Double = 100.0#
                        Const int_larg_colonne As Double = 500.0#
                        Const int_hauteur_ligne As Double = 130.0#
                        ' Title height 100, column width 500 and row height 130 in drawing units,
                        ' the same as in the 2017 update.
                        Creation_DWG(db, Datagridview_Nomenclature, Bool_Quantite, int_hauteur_titre, int_larg_colonne, int_hauteur_ligne, Str_Nom_Bloc_DWG)

                        Using Ac_DRANERO_BLOC As New Class_DRANERO_Teigha
                            ' One reference to the new table at the origin of model space.
                            Ac_DRANERO_BLOC.Insertion_Bloc_Model_Space(db, Str_Nom_Bloc_DWG, 0, 0, Nothing, Nothing)
                        End Using

                        Ac_DRANERO.Modification_View_Extents_et_save_localisation_view(db, hdevice)
                        Ac_DRANERO.Effacer_All_presentation(db)
                        Ac_DRANERO.Save_DB(db, True, OpenFileDialog_DWG)
                        Ac_DRANERO.Open_DWG(db, hdevice, lm, ToolStripComboBox_Liste_presentation, panel1, OpenFileDialog_DWG.FileName, Bool_modification_du_dwg, ToolStripComboBox_Liste_presentation, True, False)
                    End Using

                    ' Only interactive calls ask whether to open the file; calls with a path never
                    ' ask.
                    If Str_adresse_fichier_dwg = "" Then
                        If MsgBox(My.Resources.Souhaitez_vous_ouvrir_le_fichi, vbYesNo, "DRANERO-BrasaNix") = vbYes Then
                            Process.Start(SaveFileDialog_DWG.FileName)
                        End If
                    End If

                Catch ex As Teigha.Runtime.Exception
                    ' Only Teigha failures are reported here; other exceptions reach the caller.
                    MsgBox(My.Resources.Erreur_lors_de_la_création_du_ + vbCrLf + ex.Message, MsgBoxStyle.Information, My.Resources.DRANERO_BrasaNix_Erreur)
                End Try
            Else
                ' Shown when the chosen file is reported in use.
                MsgBox(My.Resources.Fichier_en_cours_d_utilisation0, MsgBoxStyle.Information, "DRANERO-BrasaNix - Lecture seul")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Inserts the title block at the origin of btr: DRANERO_Nomenclature_Titre when Bool_Quantite
    ''' is True, DRANERO_Legende_Titre otherwise. Any failure, such as a missing title definition,
    ''' is swallowed, and the table has no title.
    ''' </summary>
    Private Sub DWG_Insertion_Titre_Nomenclature_et_Legende(ByRef db As Database, btr As BlockTableRecord, ByVal Bool_Quantite As Boolean)
        ' The title block name depends only on Bool_Quantite.
        Dim Str_nom As String = ""
        If Bool_Quantite Then
            Str_nom = "DRANERO_Nomenclature_Titre"
        Else
            Str_nom = "DRANERO_Legende_Titre"
        End If

        Try
            Using btable As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                ' Set the insertion point for the block reference
                Dim ObjectINSERT As Teigha.Geometry.Point3d = New Teigha.Geometry.Point3d(0, 0, 0)
                Dim matrix As Teigha.Geometry.Matrix3d = Teigha.Geometry.Matrix3d.Displacement(ObjectINSERT.GetAsVector())

                ' Get the block ID given its name
                Dim btrId As ObjectId = btable(Str_nom)
                ' The title reference is built at the origin.
                Using br As New Teigha.DatabaseServices.BlockReference(ObjectINSERT, btrId)
                    ' Appended to btr, the table definition passed in, not to model space.
                    btr.AppendEntity(br)
                End Using
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Builds the table in Temp_DRANERO\Temp_DRANERO.dwg next to the open drawing, imports that
    ''' definition into db under its generated name, then deletes the temp folder.
    ''' str_bloc_insertion returns the definition name.
    ''' </summary>
    Public Sub Inserer_Legende_ou_DWG(ByRef db As Database, ByRef lm As LayoutManager, ByRef hdevice As LayoutHelperDevice, ByRef ToolStripComboBox_Liste_presentation As ToolStripComboBox, ByRef panel1 As Panel, ByRef OpenFileDialog_DWG As OpenFileDialog, ByRef SaveFileDialog_DWG As SaveFileDialog, ByRef Datagridview_Nomenclature As DataGridView, ByRef str_bloc_insertion As String, Bool_quantite As Boolean, ByRef Bool_modification_du_dwg As Boolean)
        ' Temporary folder next to the drawing named in the open dialog.
        Dim path As String = IO.Path.GetDirectoryName(OpenFileDialog_DWG.FileName) + "\Temp_DRANERO\"
        ' File.Exists is False for a folder, so CreateDirectory runs each time; it leaves an
        ' existing folder as it is.
        If Not IO.File.Exists(path) Then
            System.IO.Directory.CreateDirectory(path)
        End If
        path = path + "Temp_DRANERO.dwg"
        Dim Str_nom_bloc_insertion As String = ""
        ' With a path given, the table is built without a dialog or open prompt, and its name
        ' comes back in Str_nom_bloc_insertion.
        Creation_Nomenclature_ou_Legende_DWG(db, lm, hdevice, ToolStripComboBox_Liste_presentation, panel1, OpenFileDialog_DWG, SaveFileDialog_DWG, Datagridview_Nomenclature, Bool_quantite, Bool_modification_du_dwg, path, Str_nom_bloc_insertion)
        ' Copies that table definition from the temporary file into db.
        Importation_Nomenclature_DWG_créer(db, Str_nom_bloc_insertion, path)
        MsgBox(My.Resources.Sélectionner_une_zone_de_votre)

        Using AcDRANERO As New Class_DRANERO_Teigha
            ' The temporary folder is removed after the import.
            AcDRANERO.Effacer_dossier_temp(System.IO.Path.GetDirectoryName(OpenFileDialog_DWG.FileName) & "\Temp_DRANERO\")
        End Using


        ' Clears the dialog, so it no longer holds the temporary path.
        SaveFileDialog_DWG.FileName = ""
        str_bloc_insertion = Str_nom_bloc_insertion

    End Sub

    ''' <summary>
    ''' Reads the given file into a side database and copies one named definition into db under the
    ''' same name.
    ''' </summary>
    Private Sub Importation_Nomenclature_DWG_créer(ByRef db As Database, ByVal Str_Nom_bloc_nomenclature As String, ByVal Str_path_fichier_nomenclature_dwg As String)
        Dim DRANERO_logiciel As New Class_Logiciel_DRANERO_Brasanix
        Using db2 As New Database(False, False)

            db2.ReadDwgFile(Str_path_fichier_nomenclature_dwg, FileOpenMode.OpenForReadAndAllShare, False, "", False)
            ' Same Insert call as for the templates, with the table's own name.
            db.Insert(Str_Nom_bloc_nomenclature, Str_Nom_bloc_nomenclature, db2, True)
        End Using
    End Sub

    ''' <summary>
    ''' Adds a new definition with the given name and fills it with a title and one description
    ''' block plus one symbol per grid row. The description template follows bool_quantite. One
    ''' commit covers the whole table.
    ''' </summary>
    Private Sub Creation_DWG(ByRef db As Database, ByRef DataGridView_Nomenclature As DataGridView, bool_quantite As Boolean, int_hauteur_titre As Double, int_larg_colonne As Double, int_hauteur_ligne As Double, ByVal Str_Nom_Bloc_DWG As String)
        Dim str_Titre As String = ""
        If bool_quantite Then
            str_Titre = "DRANERO_Nomenclature_Description"
        Else
            str_Titre = "DRANERO_Legende_Description"
        End If
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using btable As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)
                Using btr As New BlockTableRecord
                    ' The name comes from Nouveau_nom_bloc_dwg, so it does not clash with earlier
                    ' tables.
                    btr.Name = Str_Nom_Bloc_DWG
                    ' The record is added to the table first, so it belongs to the database when
                    ' entities are appended.
                    Dim BtrId As ObjectId = btable.Add(btr)

                    ' The title goes in before the rows.
                    DWG_Insertion_Titre_Nomenclature_et_Legende(db, btr, bool_quantite)

                    ' Rows start below the title height.
                    Création_DWG_Insertion_Ligne_DWG(db, DataGridView_Nomenclature, bool_quantite, int_hauteur_titre, int_larg_colonne, int_hauteur_ligne, str_Titre, btr)

                End Using
            End Using
            ta.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' Lays out one band per grid row inside btr. Row k's description block is inserted at (0,
    ''' -(100 + 130k)) with its attributes filled from the grid. The row's symbol, found by its name
    ''' without suffixes, is then scaled to fit the first column and centred on (250, -(100 + 130k +
    ''' 65)) with the default sizes. A row that fails is skipped but still takes its band.
    ''' </summary>
    Private Sub Création_DWG_Insertion_Ligne_DWG(ByRef db As Database, ByRef DataGridView_Nomenclature As DataGridView, ByVal bool_quantite As Boolean, ByVal int_hauteur_titre As Double, ByVal int_larg_colonne As Double, ByVal int_hauteur_ligne As Double, ByVal str_Titre As String, ByRef btr As BlockTableRecord)
        Dim int_Row As Integer = 0
        Dim int_scale As Double
        ' Rows are drawn in grid order, so the current sort decides the order in the table.
        For int_i As Integer = 0 To (DataGridView_Nomenclature.RowCount - 1)
            Form_DRANERO_BrasaNix.Progress_Bar_UP()

            Dim str_nom_bloc1 As String = DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value
            Dim str_nom_bloc2 As String = DataGridView_Nomenclature.Item("Column_Block_Dyn_Visiblite", int_i).Value
            Dim str_nom_bloc_attref As String = DataGridView_Nomenclature.Item("Column_Block_Reference", int_i).Value
            Try
                Using btable1 As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)


                    ' Throws when the description template is missing, which skips the row before
                    ' anything is placed.
                    Dim NewBlockId1 As ObjectId = btable1.Item(str_Titre)
                    'SUPPRESSION DES PREFIXES SI EXISTANT
                    Dim Str_nom_bloc_no_visib As String = str_nom_bloc1
                    ' Suffixes are removed by text replace to find the symbol definition.
                    If Not str_nom_bloc2 = "" Then
                        Str_nom_bloc_no_visib = Replace(str_nom_bloc1, str_nom_bloc2, "")
                    End If

                    If Not str_nom_bloc_attref = "" Then
                        Str_nom_bloc_no_visib = Replace(Str_nom_bloc_no_visib, str_nom_bloc_attref, "")
                    End If
                    ' Looked up before anything is appended, so a missing definition places
                    ' nothing for this row.
                    Dim NewBlockId As ObjectId = btable1.Item(Str_nom_bloc_no_visib)
                    ' Example: row 3 gives y = -(100 + 390) = -490.
                    Dim insPt As New Point3d(0, -(int_hauteur_titre + int_hauteur_ligne * int_Row), 0)

                    ' Create the block reference and append it to the block
                    Using acBlkRef As New BlockReference(insPt, NewBlockId1)
                        ' The description block goes into btr, the table definition.
                        Dim BRefId1 As ObjectId = btr.AppendEntity(acBlkRef)

                        Using AcDRANERO As New Class_DRANERO_Teigha
                            AcDRANERO.Actualisation_attribut(BRefId1)
                        End Using

                        Using br As Teigha.DatabaseServices.BlockReference = BRefId1.GetObject(OpenMode.ForWrite, False, True)

                            ' Attributes are filled by tag; tags not listed keep their default
                            ' text.
                            For i As Integer = 0 To br.AttributeCollection.Count - 1

                                Using attRef As AttributeReference = br.AttributeCollection(i).GetObject(OpenMode.ForWrite, False, True)
                                    ' The visible description is split over two lines by
                                    ' Couper_Texte_en_2.
                                    If attRef.Tag = "DESCRIPTION-LIGNE1" Then
                                        Using DRANERO_nomencl As New Class_DRANERO_Nomenclature
                                            attRef.TextString = DRANERO_nomencl.Couper_Texte_en_2(DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", int_i).Value, 0)
                                        End Using
                                        attRef.AdjustAlignment(db)
                                    ElseIf attRef.Tag = "DESCRIPTION-LIGNE2" Then
                                        Using DRANERO_nomencl As New Class_DRANERO_Nomenclature
                                            attRef.TextString = DRANERO_nomencl.Couper_Texte_en_2(DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", int_i).Value, 1)
                                        End Using
                                        attRef.AdjustAlignment(db)
                                    ElseIf attRef.Tag = "FABRICANT" Then
                                        ' A missing Fabricant or REFERENCE column makes Item
                                        ' throw. The row is then abandoned with its description
                                        ' block already placed and no symbol drawn.
                                        attRef.TextString = DataGridView_Nomenclature.Item("Fabricant", int_i).Value
                                        attRef.AdjustAlignment(db)
                                    ElseIf attRef.Tag = "REFERENCE" Then
                                        attRef.TextString = DataGridView_Nomenclature.Item("REFERENCE", int_i).Value
                                        attRef.AdjustAlignment(db)
                                    ElseIf attRef.Tag = "QUANTITE" Then
                                        ' The quantity cell value is converted to text.
                                        attRef.TextString = DataGridView_Nomenclature.Item("Column_Quantité", int_i).Value
                                        attRef.AdjustAlignment(db)
                                    ElseIf attRef.Tag = "NOM_BLOC" Then
                                        ' The full row name, suffixes included, is what
                                        ' MAJ_Nomenclature_du_DWG reads back to match rows.
                                        attRef.TextString = DataGridView_Nomenclature.Item("Column_Nom_Bloc", int_i).Value
                                        attRef.AdjustAlignment(db)
                                    End If
                                End Using
                            Next
                        End Using



                        ' Centre of the symbol cell: x = 250 and y = -(100 + 130k + 65); row 0
                        ' gives (250, -165).
                        Dim ObjectINSERT As Teigha.Geometry.Point3d = New Teigha.Geometry.Point3d((int_larg_colonne / 2), -(int_hauteur_titre + int_hauteur_ligne * int_Row + int_hauteur_ligne / 2), 0)
                        Dim matrix As Teigha.Geometry.Matrix3d = Teigha.Geometry.Matrix3d.Displacement(ObjectINSERT.GetAsVector)

                        Using br1 As New Teigha.DatabaseServices.BlockReference(ObjectINSERT, NewBlockId)
                            Dim BRefId11 As ObjectId = btr.AppendEntity(br1)

                            ' Only a row with a state suffix gets its visibility set.
                            If Not str_nom_bloc2 = "" Then
                                Using br As Teigha.DatabaseServices.BlockReference = BRefId11.GetObject(OpenMode.ForWrite, False, True)
                                    ' Database defaults are applied before the state changes.
                                    br.SetDatabaseDefaults(db)
                                    Using DRANERO_nomencl As New Class_DRANERO_Nomenclature
                                        DRANERO_nomencl.Modifier_Visiblite_bloc_dynamqiue(br, str_nom_bloc2)
                                    End Using

                                End Using
                            End If

                            Using br As Teigha.DatabaseServices.BlockReference = BRefId11.GetObject(OpenMode.ForWrite, False, True)


                                Dim int_inter1 As Double
                                Dim int_inter2 As Double
                                int_inter1 = br.GeometricExtents.MaxPoint.X - br.GeometricExtents.MinPoint.X
                                int_inter2 = br.GeometricExtents.MaxPoint.Y - br.GeometricExtents.MinPoint.Y
                                ' Fits the height first: target height 130 / 1.5 ≈ 86.7. Example:
                                ' a symbol 10 wide and 20 high gets a scale of 4.33, and its width
                                ' of 43.3 stays under 500.
                                int_scale = int_hauteur_ligne / 1.5 / int_inter2
                                ' When the result is too wide, it fits by width instead, to 500 /
                                ' 1.5 ≈ 333.3. Example: 400 wide and 10 high gives 8.67 first, a
                                ' width of 3467, then 0.833.
                                If int_scale * int_inter1 > int_larg_colonne Then
                                    int_scale = int_larg_colonne / 1.5 / int_inter1

                                End If
                                Try
                                    ' A rejected scale is reported, and the symbol keeps its
                                    ' original size.
                                    br.ScaleFactors = New Teigha.Geometry.Scale3d(int_scale, int_scale, int_scale)
                                Catch ex As Teigha.Runtime.Exception
                                    MsgBox(ex.Message)

                                End Try

                                Dim int_Coord_Centre_cercle(2) As Double
                                ' The centre of the extents is taken after scaling.
                                int_Coord_Centre_cercle(0) = (br.GeometricExtents.MaxPoint.X - br.GeometricExtents.MinPoint.X) / 2 + br.GeometricExtents.MinPoint.X
                                int_Coord_Centre_cercle(1) = (br.GeometricExtents.MaxPoint.Y - br.GeometricExtents.MinPoint.Y) / 2 + br.GeometricExtents.MinPoint.Y
                                int_Coord_Centre_cercle(2) = 0

                                Dim int_Point(2) As Double
                                ' The position becomes 2P - C, which moves the extents' centre
                                ' onto the old insertion point. Example: P = (250,-165) and C =
                                ' (260,-160) give (240,-170).
                                int_Point(0) = br.Position.X - (int_Coord_Centre_cercle(0) - br.Position.X)
                                int_Point(1) = br.Position.Y - (int_Coord_Centre_cercle(1) - br.Position.Y)
                                int_Point(2) = 0

                                ' The symbol ends up centred in its cell whatever its base point.
                                br.Position = New Point3d(int_Point(0), int_Point(1), 0)
                            End Using


                        End Using


                    End Using
                End Using
            Catch
            End Try

            ' Incremented after the Try, so a row that failed still takes its band and leaves an
            ' empty slot.
            int_Row += 1 ' Incrémenter le numéro de ligne

        Next
    End Sub

End Class
