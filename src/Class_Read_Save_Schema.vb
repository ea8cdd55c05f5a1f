' Lists the block references in a drawing's model space and turns them into rows of a
' caller-supplied grid of "départs", each paired with the protection blocks that follow it.
' Création_datagridview_liste_bloc builds an off-screen grid of handle, rounded X/Y and resolved
' block name, sorted on X then Y. Read_Schema_pour_remplir_datagridview_départ walks that sorted
' list: a départ block adds a new row, and a protection block writes into the last row. For each
' matched block, a second scan of model space finds the reference again by its handle string and
' copies its attribute values into named columns. The caller's grid must already contain every
' column name used here, and each scan runs in its own transaction.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Colors
Imports System.Data.SqlClient
Imports Teigha.BoundaryRepresentation
Imports Teigha.GraphicsSystem
Imports Teigha.Runtime
Imports System.Windows.Forms
Imports Teigha
Imports MlRuntimeDxfLib
Imports TD_Mgd_19.UnitsConverter
Imports System.Runtime.InteropServices


''' <summary>
''' The only resource owned by an instance is a SafeHandle built over IntPtr.Zero, released through
''' the standard Dispose pattern below so callers can wrap the class in Using.
''' </summary>
Public Class Class_Read_Save_Schema
    Implements IDisposable

    ' Flag: Has Dispose already been called? 
    Dim disposed As Boolean = False

    ' Instantiate a SafeHandle instance.
    Private handle As SafeHandle = New Microsoft.Win32.SafeHandles.SafeFileHandle(IntPtr.Zero, True)

    ' Public implementation of Dispose pattern callable by consumers. 
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Dispose(True) releases the handle, and SuppressFinalize then tells the runtime no
        ' finalizer work remains for this instance.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ' Protected implementation of Dispose pattern. 
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' The disposed flag turns repeated calls into no-ops, so the handle is disposed at most
        ' once.
        If disposed Then
            Return
        End If

        ' The handle is released only when called with disposing = True, that is, from the public
        ' Dispose.
        If disposing Then
            handle.Dispose()
        End If

        ' Set even when disposing is False, so a later Dispose call returns at once.
        disposed = True
    End Sub

    ''' <summary>
    ''' Returns a new grid that is never placed on a form; the caller owns it. Lookups elsewhere use
    ''' the column name "Column_HANDEL", not its header text "Column_HANDLE". Column_Repere and
    ''' Column_Equivalence are created but not filled here.
    ''' </summary>
    Function Création_datagridview_liste_bloc(ByVal database As Database) As DataGridView

        Dim My_DataGridView_Liste_Element As DataGridView = New DataGridView()
        ' Without the new-row placeholder, RowCount equals the number of blocks found, so the
        ' caller's loop to RowCount - 1 reads only real rows.
        My_DataGridView_Liste_Element.AllowUserToAddRows = False
        My_DataGridView_Liste_Element.Columns.Add("Column_HANDEL", "Column_HANDLE")
        My_DataGridView_Liste_Element.Columns.Add("Column_X", "Column_X")
        My_DataGridView_Liste_Element.Columns.Add("Column_Y", "Column_Y")
        My_DataGridView_Liste_Element.Columns.Add("Column_Repere", "Column_Repere")
        My_DataGridView_Liste_Element.Columns.Add("Column_Nom", "Column_Nom")
        My_DataGridView_Liste_Element.Columns.Add("Column_Equivalence", "Column_Equivalence")

        ' A read-only scan, committed at the end; the table and record are only opened ForRead.
        Dim tr As Transaction = database.TransactionManager.StartTransaction()

        Using tr

            'get the blocktable
            Dim blTable As BlockTable = tr.GetObject(database.BlockTableId, OpenMode.ForRead)
            Try
                ' Only model space is scanned, so block references placed in paper-space layouts
                ' are not listed.
                Using blrec As BlockTableRecord = tr.GetObject(blTable(BlockTableRecord.ModelSpace), OpenMode.ForRead)

                    ' loop over all entities in modelspace
                    Dim recEnum As BlockTableRecordEnumerator = blrec.GetEnumerator()
                    ' Each model-space entity is visited once; the surrounding per-entity Try
                    ' keeps one bad entity from stopping the scan.
                    While recEnum.MoveNext()
                        ' The empty Catch skips any entity whose open, type check or row fill
                        ' throws, and moves on to the next one; that block simply gets no row, or
                        ' a partly filled one if the failure came after Rows.Add.
                        Try
                            Dim objId As ObjectId = recEnum.Current
                            'open dbobject
                            Using obj As DBObject = tr.GetObject(objId, OpenMode.ForRead, False, True)
                                'look for database resident blockreference
                                Dim Str_type As String = ""

                                ' If GetObject returned Nothing, GetType throws, the exception is
                                ' swallowed here, and Str_type stays "" so the entity is skipped.
                                Try
                                    Str_type = obj.GetType().Name
                                Catch
                                End Try

                                ' Compares the exact runtime type name, so objects whose class
                                ' derives from BlockReference but has another name are not listed.
                                If Str_type = "BlockReference" Then

                                    Using blRef As BlockReference = obj
                                        Dim blkname As String = ""
                                        ' For a dynamic block the reference's own Name may differ
                                        ' from the definition name the rest of the code checks
                                        ' against, so the name comes from the helper, which is
                                        ' given the same transaction.
                                        If blRef.IsDynamicBlock = False Then
                                            blkname = blRef.Name
                                        Else
                                            Using Cls_Dranero_Teigha As New Class_DRANERO_Teigha
                                                blkname = Cls_Dranero_Teigha.Str_True_Name_Bloc_Dynamique(tr, blRef)
                                            End Using
                                        End If

                                        ' The same ObjectId is opened again, and the position is
                                        ' read from this second object.
                                        Using blRef_NEW As BlockReference = objId.GetObject(OpenMode.ForRead, False, True)

                                            ' Rows.Add returns the index of the appended row, used
                                            ' to address each cell.
                                            Dim Int_row = My_DataGridView_Liste_Element.Rows.Add()
                                            My_DataGridView_Liste_Element("Column_HANDEL", Int_row).Value = objId.Handle.ToString
                                            ' Positions are rounded to 4 decimals, e.g. 152.123456
                                            ' becomes 152.1235, so blocks whose X differs only
                                            ' past that precision tie on X and are then ordered by
                                            ' Y.
                                            My_DataGridView_Liste_Element("Column_X", Int_row).Value = Math.Round(blRef_NEW.Position.X, 4)
                                            My_DataGridView_Liste_Element("Column_Y", Int_row).Value = Math.Round(blRef_NEW.Position.Y, 4)
                                            My_DataGridView_Liste_Element("Column_Nom", Int_row).Value = blkname

                                        End Using
                                    End Using
                                End If
                            End Using
                        Catch
                        End Try
                    End While
                    ' Disposed after the loop finishes; exceptions inside the loop are all caught,
                    ' so this line is reached whenever enumeration itself does not throw.
                    recEnum.Dispose()
                End Using
            Finally
                ' The Finally disposes the block table even when opening model space throws.
                If blTable IsNot Nothing Then
                    blTable.Dispose()
                End If
            End Try
            ' Committing a transaction that only read objects leaves the database unchanged.
            tr.Commit()
        End Using

        ''''''''''''''''''''''''''''''''''''''
        ' Sort on two fields
        ''''''''''''''''''''''''''''''''''''''
        Using Classe_Outils As New Class_Outils
            ' The row order set here decides the pairing done by the caller, because each
            ' protection block is attached to the most recent départ row above it in this order.
            Classe_Outils.Trier_Datagridview_Deux_Colonnes(My_DataGridView_Liste_Element, "Column_X", "Column_Y")
        End Using

        Return My_DataGridView_Liste_Element

    End Function

    ''' <summary>
    ''' Rebuilds DataGridView_Departs from scratch. Blocks whose name is neither the départ name nor
    ''' a recognised protection are ignored.
    ''' </summary>
    Sub Read_Schema_pour_remplir_datagridview_départ(ByVal db As Database, ByRef DataGridView_Departs As DataGridView)

        Dim i As Integer

        ' Clearing first means a second call replaces the rows instead of appending duplicates.
        DataGridView_Departs.Rows.Clear()

        Using Classe_BD_S As New Class_BD_Schema

            Dim My_DataGridView_Liste_Element As DataGridView

            ' The sorted block list is built once and read row by row below.
            My_DataGridView_Liste_Element = Création_datagridview_liste_bloc(db)

            Dim click_value_in_equivalence = 1

            ' Example with sorted names D1, P1, P2, D2, P3 (D = départ, P = protection): D1 adds
            ' row 0, P1 then P2 write into row 0 (P2 overwrites P1's cells), D2 adds row 1, and P3
            ' writes into row 1. A protection that comes before any départ is dropped.
            For i = 0 To My_DataGridView_Liste_Element.RowCount - 1

                ' Column_Nom holds the resolved name, so dynamic blocks are matched on their
                ' definition name, not on the reference's own Name.
                Dim My_Nom_BLock As String = My_DataGridView_Liste_Element("Column_Nom", i).Value
                Dim My_Y As Integer = My_DataGridView_Liste_Element("Column_Y", i).Value

                'Schema
                If My_Nom_BLock = Classe_BD_S.Str_Bloc_Départ Then
                    'BLOC DEPART
                    Insere_dans_datagridview_departs_BLOC_DEPART(db, DataGridView_Departs, My_DataGridView_Liste_Element, i)
                Else
                    ' Only checked when the name is not the départ block name, so a name matching
                    ' both is always treated as a départ.
                    If Classe_BD_S.Bool_test_bloc_protection(My_Nom_BLock) Then
                        'BLOC PROTECTION
                        Insere_dans_datagridview_departs_BLOC_PROTECTION(db, DataGridView_Departs, My_DataGridView_Liste_Element, i)
                    End If
                End If
            Next

        End Using
    End Sub

    'Départ
    Private Sub Insere_dans_datagridview_departs_BLOC_DEPART(ByVal db As Database, ByRef DataGridView_Departs As DataGridView, ByRef My_DataGridView_Liste_Element As DataGridView,
                                                             ByVal i As Integer)

        ' The new row is the last one, which is where protection blocks that follow in sorted
        ' order will write, provided the caller's grid has no new-row placeholder after it.
        Dim Int_row = DataGridView_Departs.Rows.Add
        ' The handle string is stored first and then passed to the attribute reader, which locates
        ' the block again by this value.
        DataGridView_Departs("HANDLE_DEPART", Int_row).Value = My_DataGridView_Liste_Element("Column_HANDEL", i).Value

        '****
        '****CHARGE DATAGRIDVIEW 
        '****

        'Départ
        Bloc_Depart_Read_Attribut(db, DataGridView_Departs, Int_row, DataGridView_Departs("HANDLE_DEPART", Int_row).Value)


    End Sub
    ''' <summary>
    ''' Fills the départ columns of row Int_Row from the attributes of the block reference whose
    ''' handle string equals Str_Handle. It rescans all of model space for each call, so total work
    ''' grows with the number of départs times the number of entities.
    ''' </summary>
    Private Sub Bloc_Depart_Read_Attribut(ByVal db As Database, ByRef DataGridView_Departs As DataGridView, ByVal Int_Row As Integer, ByVal Str_Handle As String)

        Dim Tr_trans As Transaction

        ' A separate transaction from the one used to build the list, opened and ended within this
        ' call.
        Tr_trans = db.TransactionManager.StartTransaction()

        Using Tr_trans

            'get the blocktable
            Dim blTable As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
            ' The Finally disposes the block table whether the scan finishes, an exception
            ' escapes, or Exit Sub leaves early.
            Try
                Using blrec As BlockTableRecord = Tr_trans.GetObject(blTable(BlockTableRecord.ModelSpace), OpenMode.ForRead)

                    ' loop over all entities in modelspace
                    Using recEnum As BlockTableRecordEnumerator = blrec.GetEnumerator()
                        While recEnum.MoveNext()
                            ' Any failure for one entity, including while reading attributes of
                            ' the matching block, is swallowed; the row keeps whatever was written
                            ' before the failure and the scan continues.
                            Try

                                Dim objId As ObjectId = recEnum.Current
                                'open dbobject
                                Using obj As DBObject = Tr_trans.GetObject(objId, OpenMode.ForRead, False, True)
                                    'look for database resident blockreference
                                    Dim Str_type As String = ""

                                    Try
                                        Str_type = obj.GetType().Name
                                    Catch
                                    End Try

                                    ' Non-block entities are skipped; only block references can
                                    ' carry the handle being searched.
                                    If Str_type = "BlockReference" Then

                                        Using blRef As BlockReference = obj
                                            ' Matches the string form written by
                                            ' Création_datagridview_liste_bloc from
                                            ' objId.Handle.ToString, so both sides use the same
                                            ' formatting.
                                            If blRef.Handle.ToString = Str_Handle Then

                                                Dim blkname As String = ""
                                                If blRef.IsDynamicBlock = False Then
                                                    blkname = blRef.Name
                                                Else
                                                    Using Cls_Dranero_Teigha As New Class_DRANERO_Teigha
                                                        blkname = Cls_Dranero_Teigha.Str_True_Name_Bloc_Dynamique(Tr_trans, blRef)
                                                    End Using
                                                End If

                                                'Block DRANERO
                                                Using blRef_NEW As BlockReference = objId.GetObject(OpenMode.ForRead, False, True)

                                                    Dim Classe_Fichier_Ini As New Class_Fichier_Ini

                                                    'lecture des attributs

                                                    Dim i As Integer

                                                    ' Attributes are read by index, in the order the
                                                    ' reference stores them; the tag, not the position,
                                                    ' decides which column is written.
                                                    For i = 0 To blRef_NEW.AttributeCollection.Count - 1
                                                        Using Attbr As AttributeReference = blRef_NEW.AttributeCollection(i).GetObject(OpenMode.ForRead, False, True)

                                                            ' Attributes with empty text are skipped, so they
                                                            ' never overwrite or add a separator to a column.
                                                            If Attbr.TextString <> "" Then

                                                                'attribut bloc départ

                                                                Using classe_BD_Schema As New Class_BD_Schema
                                                                    '***************
                                                                    '*  NOM_DEPART
                                                                    '***************
                                                                    If Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_NOM_DEPART Then
                                                                        ' Single-value tags (nom, type câble, câble,
                                                                        ' puissance, calibre, type protection, longueur)
                                                                        ' overwrite their column, so if a tag appears twice
                                                                        ' the last one read wins.
                                                                        DataGridView_Departs("NOM_DEPART", Int_Row).Value = Attbr.TextString
                                                                        '***************
                                                                        '*  TYPE_CABLE
                                                                        '***************
                                                                    ElseIf Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_TYPE_CABLE Then
                                                                        DataGridView_Departs("TYPE_CABLE", Int_Row).Value = Attbr.TextString
                                                                        '***************
                                                                        '*  CABLE
                                                                        '***************
                                                                    ElseIf Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_CABLE Then
                                                                        DataGridView_Departs("CABLE", Int_Row).Value = Attbr.TextString
                                                                        '***************
                                                                        '* PUISSANCE
                                                                        '***************
                                                                    ElseIf Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_PUISSANCE Then
                                                                        DataGridView_Departs("PUISSANCE", Int_Row).Value = Attbr.TextString
                                                                        '***************
                                                                        '* Column_Depart_Calibre
                                                                        '***************
                                                                    ElseIf Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_CALIBRE Then
                                                                        DataGridView_Departs("Column_Depart_Calibre", Int_Row).Value = Attbr.TextString
                                                                        '***************
                                                                        '* Column_Depart_type_Protection
                                                                        '***************
                                                                    ElseIf Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_TYPE_PROTECTION Then
                                                                        DataGridView_Departs("Column_Depart_type_Protection", Int_Row).Value = Attbr.TextString
                                                                        '***************
                                                                        '*  REFERENCE 1
                                                                        '***************
                                                                    ElseIf Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_REFERENCE1 Then
                                                                        ' REFERENCE1 is prepended rather than appended so it
                                                                        ' ends up first whatever order the attributes come
                                                                        ' in: with A for 1 and B for 2, reading 2 first
                                                                        ' gives " # B", then 1 gives "A # B"; reading 1
                                                                        ' first gives "A", then 2 gives "A # B".
                                                                        DataGridView_Departs("Column_Reference", Int_Row).Value = Attbr.TextString & DataGridView_Departs("Column_Reference", Int_Row).Value
                                                                        '***************
                                                                        '*  REFERENCE 2
                                                                        '***************
                                                                    ElseIf Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_REFERENCE2 Then
                                                                        ' An unset cell holds Nothing, which VB's late-bound
                                                                        ' comparison treats as equal to "", so the first of
                                                                        ' parts 2 or 3 starts the text with " # ".
                                                                        If DataGridView_Departs("Column_Reference", Int_Row).Value = "" Then
                                                                            DataGridView_Departs("Column_Reference", Int_Row).Value = " # " & Attbr.TextString
                                                                        Else
                                                                            ' Later parts are joined with " # "; with only parts
                                                                            ' 2 and 3 present the result is " # B # C".
                                                                            DataGridView_Departs("Column_Reference", Int_Row).Value = DataGridView_Departs("Column_Reference", Int_Row).Value & " # " & Attbr.TextString
                                                                        End If
                                                                        '***************
                                                                        '*  REFERENCE 3
                                                                        '***************
                                                                    ElseIf Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_REFERENCE3 Then
                                                                        ' Same rule for part 3, so parts 2 and 3 appear in
                                                                        ' the order their attributes are read.
                                                                        If DataGridView_Departs("Column_Reference", Int_Row).Value = "" Then
                                                                            DataGridView_Departs("Column_Reference", Int_Row).Value = " # " & Attbr.TextString
                                                                        Else
                                                                            DataGridView_Departs("Column_Reference", Int_Row).Value = DataGridView_Departs("Column_Reference", Int_Row).Value & " # " & Attbr.TextString
                                                                        End If
                                                                        '***************
                                                                        '*  DESCRIPTION 1
                                                                        '***************
                                                                    ElseIf Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_DESCRIPTION1 Then
                                                                        ' DESCRIPTION is built from its three parts exactly
                                                                        ' as Column_Reference is: part 1 prepended, parts 2
                                                                        ' and 3 appended with " # ".
                                                                        DataGridView_Departs("DESCRIPTION", Int_Row).Value = Attbr.TextString & DataGridView_Departs("DESCRIPTION", Int_Row).Value
                                                                        '***************
                                                                        '*  DESCRIPTION 2
                                                                        '***************
                                                                    ElseIf Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_DESCRIPTION2 Then
                                                                        ' The empty check decides between starting the text
                                                                        ' with " # " and appending to what earlier parts
                                                                        ' left.
                                                                        If DataGridView_Departs("DESCRIPTION", Int_Row).Value = "" Then
                                                                            DataGridView_Departs("DESCRIPTION", Int_Row).Value = " # " & Attbr.TextString
                                                                        Else
                                                                            DataGridView_Departs("DESCRIPTION", Int_Row).Value = DataGridView_Departs("DESCRIPTION", Int_Row).Value & " # " & Attbr.TextString
                                                                        End If
                                                                        '***************
                                                                        '*  DESCRIPTION 3
                                                                        '***************
                                                                    ElseIf Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_DESCRIPTION3 Then
                                                                        If DataGridView_Departs("DESCRIPTION", Int_Row).Value = "" Then
                                                                            DataGridView_Departs("DESCRIPTION", Int_Row).Value = " # " & Attbr.TextString
                                                                        Else
                                                                            DataGridView_Departs("DESCRIPTION", Int_Row).Value = DataGridView_Departs("DESCRIPTION", Int_Row).Value & " # " & Attbr.TextString
                                                                        End If
                                                                        '***************
                                                                        '*  COMMENTAIRE 1
                                                                        '***************
                                                                    ElseIf Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_COMMENTAIRE1 Then
                                                                        ' COMMENTAIRE follows the same three-part scheme,
                                                                        ' part 1 prepended and parts 2 and 3 appended with "
                                                                        ' # ".
                                                                        DataGridView_Departs("COMMENTAIRE", Int_Row).Value = Attbr.TextString & DataGridView_Departs("COMMENTAIRE", Int_Row).Value
                                                                        '***************
                                                                        '*  COMMENTAIRE 2
                                                                        '***************
                                                                    ElseIf Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_COMMENTAIRE2 Then
                                                                        ' Comment part 2 goes into the cell according to
                                                                        ' whether it is still empty.
                                                                        If DataGridView_Departs("COMMENTAIRE", Int_Row).Value = "" Then
                                                                            DataGridView_Departs("COMMENTAIRE", Int_Row).Value = " # " & Attbr.TextString
                                                                        Else
                                                                            DataGridView_Departs("COMMENTAIRE", Int_Row).Value = DataGridView_Departs("COMMENTAIRE", Int_Row).Value & " # " & Attbr.TextString
                                                                        End If
                                                                        '***************
                                                                        '*  COMMENTAIRE 3
                                                                        '***************
                                                                    ElseIf Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_COMMENTAIRE3 Then
                                                                        If DataGridView_Departs("COMMENTAIRE", Int_Row).Value = "" Then
                                                                            DataGridView_Departs("COMMENTAIRE", Int_Row).Value = " # " & Attbr.TextString
                                                                        Else
                                                                            DataGridView_Departs("COMMENTAIRE", Int_Row).Value = DataGridView_Departs("COMMENTAIRE", Int_Row).Value & " # " & Attbr.TextString
                                                                        End If
                                                                        '***************
                                                                        '*  LONGUEUR
                                                                        '***************
                                                                    ElseIf Attbr.Tag = classe_BD_Schema.Str_Attributs_BLOC_DEPART_LONGUEUR Then
                                                                        ' LONGUEUR is copied as text; no numeric conversion
                                                                        ' is done.
                                                                        DataGridView_Departs("LONGUEUR", Int_Row).Value = Attbr.TextString
                                                                    End If
                                                                End Using

                                                            End If

                                                        End Using
                                                    Next

                                                End Using

                                                ' Handles identify one object, so the search stops
                                                ' at the first match. Leaving through the Using
                                                ' blocks disposes them, but Commit below is not
                                                ' reached; the transaction is ended by its disposal
                                                ' instead.
                                                Exit Sub

                                            End If
                                        End Using
                                    End If
                                End Using
                            Catch
                            End Try
                        End While
                    End Using
                End Using
            Finally
                ' Runs on every exit path, including the early Exit Sub.
                If blTable IsNot Nothing Then
                    blTable.Dispose()
                End If
            End Try

            ' Reached only when no block reference in model space had the requested handle.
            Tr_trans.Commit()

        End Using
    End Sub

    'Protections
    Private Sub Insere_dans_datagridview_departs_BLOC_PROTECTION(ByVal db As Database, ByRef DataGridView_Departs As DataGridView, ByRef My_DataGridView_Liste_Element As DataGridView,
                                                      ByVal i As Integer)

        '****
        '****CHARGE DATAGRIDVIEW 
        '****

        Using Classe_BD_Schema As New Class_BD_Schema

            ' Targets the last row of the grid, which is the row of the most recent départ when
            ' the grid has no new-row placeholder.
            Dim Int_Row As Integer = DataGridView_Departs.RowCount - 1

            ' A value below zero means the grid is empty, so no départ precedes this protection
            ' and it is ignored.
            If Int_Row < 0 Then
                Exit Sub
            Else

                ' When several protections follow one départ, each one overwrites these cells, so
                ' the row ends up with the last protection in sorted order.
                DataGridView_Departs("HANDLE_PROTECTION", Int_Row).Value = My_DataGridView_Liste_Element("Column_HANDEL", i).Value
                ' PROTECTION and TYPE_PROTECTION are derived from the block name by the schema
                ' helpers, not from attributes.
                DataGridView_Departs("PROTECTION", Int_Row).Value = Classe_BD_Schema.Str_Retourne_protection(My_DataGridView_Liste_Element("Column_Nom", i).Value)
                DataGridView_Departs("TYPE_PROTECTION", Int_Row).Value = Classe_BD_Schema.Str_Retourne_type_protection(My_DataGridView_Liste_Element("Column_Nom", i).Value)

                'Protection
                Bloc_PROTECTION_Read_Attribut(db, DataGridView_Departs, Int_Row, DataGridView_Departs("HANDLE_PROTECTION", Int_Row).Value)

            End If

        End Using

    End Sub
    ''' <summary>
    ''' Same handle search as Bloc_Depart_Read_Attribut, but it writes the protection columns of row
    ''' Int_Row. Unlike the départ reader it does not skip empty attribute text, so an empty
    ''' attribute clears its column.
    ''' </summary>
    Private Sub Bloc_PROTECTION_Read_Attribut(ByVal db As Database, ByRef DataGridView_Departs As DataGridView, ByVal Int_Row As Integer, ByVal Str_Handle As String)

        Dim Tr_trans As Transaction

        ' A fresh transaction, ended either by Commit at the end or by disposal after the early
        ' exit.
        Tr_trans = db.TransactionManager.StartTransaction()

        Using Tr_trans

            'get the blocktable
            Dim blTable As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
            ' The Finally disposes the block table on every exit path, including the early Exit
            ' Sub.
            Try
                Using blrec As BlockTableRecord = Tr_trans.GetObject(blTable(BlockTableRecord.ModelSpace), OpenMode.ForRead)

                    ' loop over all entities in modelspace
                    Using recEnum As BlockTableRecordEnumerator = blrec.GetEnumerator()
                        ' Scanning stops at the first handle match, or after the whole of model
                        ' space has been visited.
                        While recEnum.MoveNext()
                            ' Per-entity errors are swallowed so one unreadable entity does not
                            ' abort the search.
                            Try
                                Dim objId As ObjectId = recEnum.Current
                                'open dbobject
                                Using obj As DBObject = Tr_trans.GetObject(objId, OpenMode.ForRead, False, True)
                                    'look for database resident blockreference
                                    Dim Str_type As String = ""

                                    ' A Nothing object makes GetType throw; the exception is
                                    ' caught and the entity skipped because Str_type stays "".
                                    Try
                                        Str_type = obj.GetType().Name
                                    Catch
                                    End Try

                                    ' Only objects whose runtime type name is exactly
                                    ' BlockReference can match the handle.
                                    If Str_type = "BlockReference" Then

                                        Using blRef As BlockReference = obj
                                            ' The same handle string format written in the block
                                            ' list is compared here.
                                            If blRef.Handle.ToString = Str_Handle Then

                                                Dim blkname As String = ""
                                                If blRef.IsDynamicBlock = False Then
                                                    blkname = blRef.Name
                                                Else
                                                    Using Cls_Dranero_Teigha As New Class_DRANERO_Teigha
                                                        blkname = Cls_Dranero_Teigha.Str_True_Name_Bloc_Dynamique(Tr_trans, blRef)
                                                    End Using
                                                End If

                                                'Block DRANERO
                                                Using blRef_NEW As BlockReference = objId.GetObject(OpenMode.ForRead, False, True)

                                                    Dim Classe_Fichier_Ini As New Class_Fichier_Ini

                                                    'lecture des attributs

                                                    Dim i As Integer

                                                    ' Every attribute of the matched reference is
                                                    ' checked against the four protection tags; other
                                                    ' tags are ignored.
                                                    For i = 0 To blRef_NEW.AttributeCollection.Count - 1
                                                        Using Attbr As AttributeReference = blRef_NEW.AttributeCollection(i).GetObject(OpenMode.ForRead, False, True)

                                                            'attribut protection

                                                            Using Classe_BD_Schema As New Class_BD_Schema

                                                                '***************
                                                                '*  REPERE PROTECTION
                                                                '***************
                                                                If Attbr.Tag = Classe_BD_Schema.Str_Attributs_BLOC_PROTECTION_REPERE Then
                                                                    ' Each protection column is overwritten, so a
                                                                    ' repeated tag leaves the value of the last
                                                                    ' attribute read.
                                                                    DataGridView_Departs("REPERE", Int_Row).Value = Attbr.TextString
                                                                    '***************
                                                                    '*  INTENSITE
                                                                    '***************
                                                                ElseIf Attbr.Tag = Classe_BD_Schema.Str_Attributs_BLOC_PROTECTION_INTENSITE Then
                                                                    ' INTENSITE is copied as text, with no numeric
                                                                    ' check.
                                                                    DataGridView_Departs("INTENSITE", Int_Row).Value = Attbr.TextString
                                                                    '***************
                                                                    '*  DIFFERENTIEL
                                                                    '***************
                                                                ElseIf Attbr.Tag = Classe_BD_Schema.Str_Attributs_BLOC_PROTECTION_DIFFERENTIEL Then
                                                                    ' DIFFERENTIEL is copied as text as well.
                                                                    DataGridView_Departs("DIFFERENTIEL", Int_Row).Value = Attbr.TextString
                                                                    '***************
                                                                    '*  TYPE
                                                                    '***************
                                                                ElseIf Attbr.Tag = Classe_BD_Schema.Str_Attributs_BLOC_PROTECTION_TYPE Then
                                                                    ' Fills TYPE, a column separate from
                                                                    ' TYPE_PROTECTION, which is set from the block name.
                                                                    DataGridView_Departs("TYPE", Int_Row).Value = Attbr.TextString
                                                                End If

                                                            End Using
                                                        End Using
                                                    Next

                                                End Using

                                                ' Stops after the single matching block; the Using
                                                ' blocks and the Finally still run, but Commit is
                                                ' skipped.
                                                Exit Sub

                                            End If
                                        End Using
                                    End If
                                End Using
                            Catch
                            End Try
                        End While
                    End Using
                End Using
            Finally
                If blTable IsNot Nothing Then
                    blTable.Dispose()
                End If
            End Try

            ' Reached only when no block reference had the requested handle.
            Tr_trans.Commit()

        End Using
    End Sub


End Class
