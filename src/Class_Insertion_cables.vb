Imports System.Windows.Forms
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports System.Runtime.CompilerServices
Imports Teigha.Colors
Imports System.ComponentModel
Imports Teigha.GraphicsInterface
Imports Teigha.Runtime
''' <summary>
''' Groups the operations for cable labels, sub-labels and cable segments, plus the length and power
''' calculations fed from the grids. Most lookups take an entity handle as text and find it by
''' walking every entity of the current space. Each call therefore costs one full scan, and a handle
''' outside the current space is never found.
''' </summary>
Public Class Class_Insertion_cables
    Implements IDisposable
    Private disposed As Boolean = False
    ' Use SafeHandle in VB.NET
    Private handle As Runtime.InteropServices.SafeHandle = New Microsoft.Win32.SafeHandles.SafeFileHandle(IntPtr.Zero, True)
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' The disposed flag makes every call after the first do nothing, so the handle is released
    ''' once.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If disposed = False Then
            If disposing Then
                handle.Dispose()
                ' dispose-only, i.e. non-finalizable logic
            End If

            ' shared (dispose and finalizable) cleanup logic

            disposed = True
        End If
    End Sub
    ''' <summary>
    ''' Returns the length of the path that visits the rows in their current order, as straight
    ''' segments between consecutive positions. Each segment is stored in the LONG cell of its first
    ''' row, and the last row's LONG cell is not written. Example: (0,0), (3,4), (3,10) gives 5 + 6
    ''' = 11. With zero or one row the result is 0.
    ''' </summary>
    Private Function calcul_longueur_datagridview_bloc(ByRef DataGridView_Blocs As DataGridView) As Double
        Dim Double_distance_totale As Double = 0
        Dim i As Integer
        Dim x_avant As Double
        Dim y_avant As Double
        Dim x_suivant As Double
        Dim y_suivant As Double
        Dim diff_x As Double
        Dim diff_y As Double
        Dim [long] As Double

        ' Stops at Count − 2 so that row i + 1 always exists.
        For i = 0 To DataGridView_Blocs.Rows.Count - 2
            'recupere les elements avant
            x_avant = CType(DataGridView_Blocs.Item("Column_Position_X", i).Value, Double)
            y_avant = CType(DataGridView_Blocs.Item("Column_Position_Y", i).Value, Double)
            'recupere les elements suivant
            x_suivant = CType(DataGridView_Blocs.Item("Column_Position_X", i + 1).Value, Double)
            y_suivant = CType(DataGridView_Blocs.Item("Column_Position_Y", i + 1).Value, Double)
            'calcul le different
            diff_x = x_avant - x_suivant
            diff_y = y_avant - y_suivant
            'effectue le pytagore
            [long] = Math.Sqrt(diff_x ^ 2 + diff_y ^ 2)
            'ajouter le caclule au datagridview

            DataGridView_Blocs.Item("Column_LONG", i).Value = [long]

        Next
        ' Sums only the cells written by the loop above.
        For i = 0 To DataGridView_Blocs.Rows.Count - 2
            Double_distance_totale = CType(DataGridView_Blocs.Item("Column_LONG", i).Value + Double_distance_totale, Double)

        Next
        Return Double_distance_totale
    End Function
    ''' <summary>
    ''' True when Str_Handle names at least two second-level nodes, since a single match is the node
    ''' itself. Root nodes are not compared.
    ''' </summary>
    Public Function Verifier_doublon_bloc_dans_treeview(ByRef TreeView_Liste As TreeView, Str_Handle As String) As Boolean
        Dim bool_doublon As Boolean = False
        Dim int_compteur As Integer = 0
        For i = 0 To TreeView_Liste.Nodes.Count - 1
            For ii = 0 To TreeView_Liste.Nodes(i).Nodes.Count - 1
                'VERIFIE LE HANDEL
                If TreeView_Liste.Nodes(i).Nodes(ii).Name = Str_Handle Then
                    int_compteur += 1
                    ' Returns as soon as the second match is seen.
                    If int_compteur = 2 Then
                        bool_doublon = True
                        Return bool_doublon
                    End If
                End If
            Next
        Next
        Return bool_doublon
    End Function
    ''' <summary>
    ''' Rebuilds DataGridView_Blocs with the positions of the blocks flagged for cables and measures
    ''' the path through them in two orders. It returns the shorter length, rounded up and divided
    ''' by the scale text. When the nomenclature has no DRANERO_INSERER_CABLES column it returns
    ''' the text "Erreur calcul" instead of a number, so callers must accept either type.
    ''' </summary>
    Public Function Calcul_longueur_cables(ByRef db As Database, ByRef DataGridView_Blocs As DataGridView, ByRef TreeView_Node_bloc As TreeNodeCollection, DataGridView_Nomenclature As DataGridView) As Object
        Dim longueur As Object = 0
        Dim x, y As Double

        ' The grid serves as both work area and output. It is emptied here and left sorted in the
        ' order that gave the returned length.
        DataGridView_Blocs.Rows.Clear()
        Dim bool_Traiter As Boolean = False
        Dim i As Integer
        For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
            If DataGridView_Nomenclature.Columns(i).Name = "DRANERO_INSERER_CABLES" Then
                bool_Traiter = True
                Exit For
            End If
        Next
        If bool_Traiter = False Then
            longueur = "Erreur calcul"
        Else
            ' Only nodes whose text carries "BLOC : " are candidates. The tool's own DRANERO
            ' blocks and the circuit label block set in the parameters are excluded.
            For i = 0 To TreeView_Node_bloc.Count - 1
                If TreeView_Node_bloc(i).Text.Contains("BLOC : ") Then
                    If Not TreeView_Node_bloc(i).Text.Contains("DRANERO") Then
                        If Not TreeView_Node_bloc(i).Text.Contains(Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Nom_bloc_etiquette.Text) Then


                            Dim bool_inserer_cables As Boolean = False
                            Dim str_nom_bloc = Replace(TreeView_Node_bloc(i).Text, "BLOC : ", "")
                            'boucle dans datagridview
                            For ii = 0 To DataGridView_Nomenclature.Rows.Count - 1
                                'verifie si la row est lié au bloc
                                If DataGridView_Nomenclature.Item("Column_Nom_Bloc", ii).Value = str_nom_bloc Then
                                    'verfie si insere cables = oui ou non
                                    If Not DataGridView_Nomenclature.Item("DRANERO_INSERER_CABLES", ii).Value Is Nothing Then
                                        If DataGridView_Nomenclature.Item("DRANERO_INSERER_CABLES", ii).Value.ToString.ToUpper = "OUI" Then
                                            bool_inserer_cables = True
                                        End If
                                    End If
                                End If
                            Next
                            If bool_inserer_cables = True Then
                                Dim str_handle As String = TreeView_Node_bloc(i).Name
                                Dim point As Point3d = Position_bloc_suviant_handle(db, str_handle)
                                Dim int_row As Integer = DataGridView_Blocs.Rows.Add
                                DataGridView_Blocs.Item("Column_Position_X", int_row).Value = point.X
                                DataGridView_Blocs.Item("Column_Position_Y", int_row).Value = point.Y
                                DataGridView_Blocs.Item("Column_BLOC_HANDLE", int_row).Value = str_handle
                             End If
                        End If
                    End If
                End If
            Next


            Dim Double_longueurX, Double_longueurY As Double

            ' Two candidate orders are tried: top to bottom, then right to left, and the shorter
            ' path wins. Example: a vertical run of blocks gives a short path in Y order and a
            ' zigzag in X order.
            DataGridView_Blocs.Sort(DataGridView_Blocs.Columns("Column_Position_Y"), ListSortDirection.Descending)
            Double_longueurY = calcul_longueur_datagridview_bloc(DataGridView_Blocs)
            DataGridView_Blocs.Sort(DataGridView_Blocs.Columns("Column_Position_X"), ListSortDirection.Descending)
            Double_longueurX = calcul_longueur_datagridview_bloc(DataGridView_Blocs)
            ' Re-sorting by Y leaves the grid in the order whose length is returned. When X is
            ' shorter, or on a tie, the X sort above already stands.
            If Double_longueurY < Double_longueurX Then
                DataGridView_Blocs.Sort(DataGridView_Blocs.Columns("Column_Position_Y"), ListSortDirection.Descending)
            End If

            If Double_longueurY < Double_longueurX Then
                ' Example: a Y path of 12.3 and an X path of 15 give Ceiling(12.3) = 13, which a
                ' scale text of "2" turns into 6.5. Rounding up happens before the division, so
                ' the result can still carry a fraction.
                longueur = Math.Ceiling(Double_longueurY)
            Else
                longueur = Math.Ceiling(Double_longueurX)
            End If
            ' The scale text is converted to a number here. It must parse in the current culture,
            ' or the conversion throws.
            longueur = longueur / Form_DRANERO_BrasaNix.TextBox_Echelle.Text
        End If
        Calcul_longueur_cables = longueur
    End Function
    ''' <summary>
    ''' Estimates a group's cable length as the half-perimeter of the bounding box of all its
    ''' blocks, divided by the scale. It then adds the shortest marker detour found from any of
    ''' those blocks. The distance attribute of the marker that gave that detour is returned through
    ''' Double_long_balise.
    ''' </summary>
    Public Function Calcul_longueur_groupe(ByRef db As Database, bool_avec_tenant As Boolean, ByRef DataGridView_Blocs As DataGridView, ByRef TreeView_Node_bloc As TreeNodeCollection, DataGridView_Nomenclature As DataGridView, DataGridView_Balise As DataGridView, ByRef Double_long_balise As String, Str_nom_tenant As String, Str_handle_bloc_cable As String) As Object
        Dim longueur As Object = 0
        Dim x, y As Double
        DataGridView_Blocs.Rows.Clear()

        Dim Double_long_x As Double = 0
        Dim Double_long_y As Double = 0

        'OBTENIR LA POSITION DU BLOC A PARTIR DE HANDLE
        Dim point As Point3d = Position_bloc_DYNAMIQUE_suviant_handle(db, Str_handle_bloc_cable)
        Double_long_x = point.X
        Double_long_y = point.Y
        'AJOUTER AU DATAGIRDVIEW_BLOC

        For i = 0 To TreeView_Node_bloc.Count - 1
            If TreeView_Node_bloc(i).Text.Contains("BLOC : ") Then
                If Not TreeView_Node_bloc(i).Text.Contains("DRANERO") Then
                    If Not TreeView_Node_bloc(i).Text.Contains(Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Nom_bloc_etiquette.Text) Then

                        Dim str_handle As String = TreeView_Node_bloc(i).Name
                        Dim point2 As Point3d = Position_bloc_suviant_handle(db, str_handle)
                        Dim int_row As Integer = DataGridView_Blocs.Rows.Add
                        DataGridView_Blocs.Item("Column_Position_X", int_row).Value = point2.X
                        DataGridView_Blocs.Item("Column_Position_Y", int_row).Value = point2.Y
                        DataGridView_Blocs.Item("Column_BLOC_HANDLE", int_row).Value = str_handle
                    End If
                End If
            End If
        Next
        Dim Double_minX As Double = 0
        Dim Double_maxX As Double = 0
        Dim Double_minY As Double = 0
        Dim Double_maxY As Double = 0
        Dim int_longueur_max As Integer = longueur
        ' The box needs at least two blocks. With one block or none, both spans stay 0.
        If (DataGridView_Blocs.Rows.Count - 1 > 0) Then

            ' Sorting ascending puts the minimum in the first row and the maximum in the last. The
            ' grid is left sorted by Y.
            DataGridView_Blocs.Sort(DataGridView_Blocs.Columns("Column_Position_X"), ListSortDirection.Ascending)

            Double_minX = CType(DataGridView_Blocs.Item("Column_Position_X", 0).Value, Double)
            Double_maxX = CType(DataGridView_Blocs.Item("Column_Position_X", DataGridView_Blocs.Rows.Count - 1).Value, Double)

            DataGridView_Blocs.Sort(DataGridView_Blocs.Columns("Column_Position_Y"), ListSortDirection.Ascending)
            Double_minY = CType(DataGridView_Blocs.Item("Column_Position_Y", 0).Value, Double)
            Double_maxY = CType(DataGridView_Blocs.Item("Column_Position_Y", DataGridView_Blocs.Rows.Count - 1).Value, Double)


        End If
        ' Example: blocks at (0,0), (40,10) and (10,30) give spans of 40 and 30, so 70 in total.
        ' With a scale text of "10" this is 7.
        longueur = (Double_maxX - Double_minX + (Double_maxY - Double_minY))/ Form_DRANERO_BrasaNix.TextBox_Echelle.Text
        ' Assigning to an Integer rounds to the nearest whole number, with halves going to the
        ' even number: 7.5 becomes 8 and 6.5 becomes 6.
        int_longueur_max = longueur

        '3EME étape CALCUL SUIVANT LA BALISE
        Dim Double_long_a_ajouter As Double = 0

        ' Keeps the smallest detour over all blocks, together with the marker distance from the
        ' same call. The first row seeds both, so on a tie the earlier block is kept.
        For i = 0 To DataGridView_Blocs.Rows.Count - 1
            Dim Double_long_balise_ici As Double = 0
            ' Each call re-sorts DataGridView_Balise, and its result arrives already rounded to a
            ' whole number.
            Dim int_longueurs As Double = calcul_longueur_avec_la_balise(bool_avec_tenant, DataGridView_Balise, DataGridView_Blocs.Item("Column_Position_X", i).Value, DataGridView_Blocs.Item("Column_Position_Y", i).Value, Str_nom_tenant, Double_long_balise_ici)
            If i = 0 Then
                Double_long_a_ajouter = int_longueurs
                Double_long_balise = Double_long_balise_ici
            Else
                If int_longueurs < Double_long_a_ajouter Then
                    Double_long_a_ajouter = int_longueurs
                    Double_long_balise = Double_long_balise_ici
                End If
            End If

        Next
        ' With no block rows, the cable block's own dynamic position is used instead. This happens
        ' only when both coordinates are non-zero, so a block lying exactly on either axis is
        ' handled as not found.
        If DataGridView_Blocs.Rows.Count - 1 < 0 Then
            If Double_long_x <> 0 Then
                If Double_long_y <> 0 Then
                    Dim double_long_balise_LOCAL As Double = 0
                    Double_long_a_ajouter = calcul_longueur_avec_la_balise(bool_avec_tenant, DataGridView_Balise, Double_long_x, Double_long_y, Str_nom_tenant, double_long_balise_LOCAL)

                    Double_long_balise = double_long_balise_LOCAL

                End If

            End If
        End If

        ' The sum of two whole numbers, returned as Object.
        longueur = int_longueur_max + Double_long_a_ajouter

            Calcul_longueur_groupe = longueur


    End Function
    Public Sub Importer_Datagrdiview_Carnet_cable(db As Database)
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                Using BTR As BlockTableRecord = Trans.GetObject(BT_TR(BlockTableRecord.ModelSpace), OpenMode.ForRead) 'BTR : Block Table Record is an object that contains all objects (Circle, Pline,...) which are placed in Block. Every Layout, both model space and paper space, has its own BlockTableRecord.
                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        While BTR_Itr.MoveNext
                            Form_DRANERO_BrasaNix.Progress_Bar_UP()
                            Try
                                Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)
                                    Dim str As String = ""
                                    Try
                                        str = Ent.GetType.Name ' Récupération du type d'objet en cours de récupération.
                                    Catch
                                    End Try

                                    If str = "BlockReference" Then
                                        Using Bloc As BlockReference = Ent
                                            Dim str_NOM As String = ""
                                            If Not Bloc.IsDynamicBlock Then
                                                str_NOM = Bloc.Name
                                            Else
                                                Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha

                                                    str_NOM = Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(Trans, Bloc)
                                                End Using
                                            End If


                                            If str_NOM = Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Nom_bloc_etiquette.Text Then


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
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using
    End Sub
    ''' <summary>
    ''' Inserts the block chosen in the form at every block of the named group whose definition
    ''' accepts a sub-label. Before that, the layer and color of the group's main block are copied
    ''' into the form. Requires a circuit label already in the group and none of these blocks yet,
    ''' so a group receives its sub-labels once. Always returns True.
    ''' </summary>
    Public Function Inserer_les_sous_etiquettes(ByRef db As Database, ByRef DataGridView_Axe As DataGridView, ByRef str_Nom_groupe As String, ByRef My_fomr_inserer_bloc As Form_Inserer_Bloc, Bool_afficher_message As Boolean) As Boolean
        Dim bool_groupe_present As Boolean = True

        If Bool_verifier_si_etiquette_dans_groupe(db, str_Nom_groupe) = False Then
            If Bool_afficher_message Then
                MsgBox("Merci d'insérer une etiquette principal avant d'insérer une sous-etiquette")
            End If
        ElseIf Bool_verifier_si_sous_etiquette_dans_groupe(db, str_Nom_groupe, My_fomr_inserer_bloc.ComboBox_Bloc.Text) = True Then
            If Bool_afficher_message Then
                MsgBox("Sous-etiquettes déja présentes dans ce groupe")
            End If
        Else
            Dim str_handle_bloc As String = ""
            ' The layer and color come from the block chosen by Handle_bloc_dans_groupe. They are
            ' copied into the form so every sub-label inserted below uses them.
            str_handle_bloc = Handle_bloc_dans_groupe(db, str_Nom_groupe)

            'recupere le layer suivatn le handle de la boite de derivation
            Dim str_layer As String = layer_bloc_suviant_handle(db, str_handle_bloc)

            'ajouter ça dans combobox layer
            My_fomr_inserer_bloc.ComboBox_Layer.Text = str_layer

            'recupére la couleur suivant le handle de la boite de derivation
            Dim str_color As String = Color_bloc_suviant_handle(db, str_handle_bloc)

            'ajouter ça dans My_fomr_inserer_bloc.TextBox_Color
            My_fomr_inserer_bloc.TextBox_Color.Text = str_color
            'récupérer le nom du groupe
            'inserer les sous eetiquette


            'BLOCK dictionnary
            Using Group As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)

                'boucle dictionnary
                For Each gr As DBDictionaryEntry In Group

                    Dim objid As ObjectId = gr.Value
                    Using transactionManager As TransactionManager = db.TransactionManager
                        Using blockTableRecordTrans As Transaction = transactionManager.StartTransaction()
                            Using block As DBObject = blockTableRecordTrans.GetObject(objid, OpenMode.ForWrite, False, True)
                                Dim objgroup As Group = CType(block, Group)
                                If objgroup.Name = str_Nom_groupe Then
                                    Dim My_objid_list = objgroup.GetAllEntityIds()
                                    For z = 0 To UBound(My_objid_list)
                                        'boucle dans les blocs du groupe
                                        Dim str_handle_bloc_dans_groupe As String = My_objid_list(z).handle.ToString

                                        'verifie si le bloc est un bloc


                                        Dim bool_bloc As Boolean = Verifier_si_bloc_suviant_handle(db, My_objid_list(z).handle.ToString)


                                        'SI OUI VERIFIE SI l'ETIQUETTE PEUT ACCEPTER UNE SOUS-ETIQUETTE
                                        If bool_bloc Then
                                            If (Vérifier_si_le_bloc_accepte_linsertion_dun_element(db, My_objid_list(z).handle.ToString, "DRANERO_SOUS_REPERE#OUI")) = True Then
                                                'insere le bloc
                                                Dim point As Point3d = Position_bloc_suviant_handle(db, My_objid_list(z).handle.ToString)
                                                ' My_objid_list was taken before the loop, so the
                                                ' sub-labels this call adds to the group are not
                                                ' visited again.
                                                Insertion_Bloc_DYNAMIQUE_Model_Space(db, My_fomr_inserer_bloc, point, str_Nom_groupe, DataGridView_Axe)

                                            End If
                                        End If

                                    Next

                                End If

                            End Using
                            blockTableRecordTrans.Commit()
                        End Using
                    End Using
                Next

            End Using

        End If

        Return bool_groupe_present
    End Function
    ''' <summary>
    ''' Case-insensitive search of the block table by definition name; anonymous names are compared
    ''' as they are.
    ''' </summary>
    Public Function Verifie_si_bloc_present(ByRef db As Database, Str_nom_bloc As String) As Boolean
        Dim bool_trouver As Boolean = False
        Using tr As Transaction = db.TransactionManager.StartTransaction()
            Using bt As BlockTable = CType(tr.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)

                For Each btr_id As ObjectId In bt
                    Using btr As BlockTableRecord = CType(tr.GetObject(btr_id, OpenMode.ForRead), BlockTableRecord)
                        Dim buf As String = btr.Name
                        If buf.ToUpper = Str_nom_bloc.ToUpper Then
                            bool_trouver = True
                            Exit For
                        End If

                    End Using
                Next
            End Using
        End Using
        Verifie_si_bloc_present = bool_trouver
    End Function
    ''' <summary>
    ''' Inserts the circuit label block chosen in the form into a group, at the position of its
    ''' junction box or, failing that, its last block. The group is the optional name if given,
    ''' otherwise the selected node's Name. If the group already holds a label it refuses, showing a
    ''' message when asked. Always returns True.
    ''' </summary>
    Public Function Inserer_etiquette_circuit_depuis_treeview(ByRef db As Database, ByRef DataGridView_Blocs As DataGridView, ByRef DataGridView_Balise As DataGridView, ByRef DataGridView_Axe As DataGridView, ByRef TreeView_Liste As TreeView, ByRef My_fomr_inserer_bloc As Form_Inserer_Bloc, Bool_afficher_message As Boolean, Optional Str_Nom_groupe As String = "") As Boolean
        Dim bool_groupe_present As Boolean = True

        If TreeView_Liste.SelectedNode IsNot Nothing Or Str_Nom_groupe <> "" Then


            If Str_Nom_groupe = "" Then
                ' An explicit group name takes precedence over the tree selection.
                Str_Nom_groupe = TreeView_Liste.SelectedNode.Name
            End If
            Dim str_handle_bloc As String = ""
            If Bool_verifier_si_etiquette_dans_groupe(db, Str_Nom_groupe) = True Then
                If Bool_afficher_message Then
                    MsgBox("Etiquette de circuit déja présent dans ce groupe")
                End If

            Else
                str_handle_bloc = Handle_bloc_dans_groupe(db, Str_Nom_groupe)
                If str_handle_bloc <> "" Then


                    'recupere le layer suivatn le handle de la boite de derivation
                    Dim str_layer As String = layer_bloc_suviant_handle(db, str_handle_bloc)

                    'ajouter ça dans combobox layer
                    My_fomr_inserer_bloc.ComboBox_Layer.Text = str_layer

                    'recupére la couleur suivant le handle de la boite de derivation
                    Dim str_color As String = Color_bloc_suviant_handle(db, str_handle_bloc)

                    'ajouter ça dans My_fomr_inserer_bloc.TextBox_Color
                    My_fomr_inserer_bloc.TextBox_Color.Text = str_color
                    'récupérer la position de la boite de derivation
                    Insertion_Bloc_DYNAMIQUE_Model_Space(db, My_fomr_inserer_bloc, Position_bloc_suviant_handle(db, str_handle_bloc), Str_Nom_groupe, DataGridView_Axe)
                Else
                    MsgBox("Impossible d'insérer l'etiquette. Nous n'avons trouvé aucune boite de dérivation ou bloc dans le groupe " & Str_Nom_groupe)
                End If
            End If
        Else
            MsgBox("Merci de sélectionner un circuit ")
        End If
        Return bool_groupe_present
    End Function
    ''' <summary>
    ''' Returns the scaled distance from the given point to the nearest marker row whose tenant
    ''' matches, as a whole number. Returns 0 when no row matches or the grid is empty. The marker's
    ''' own distance value is written to Double_long_balise only when a match exists. The marker
    ''' grid is left sorted by distance.
    ''' </summary>
    Public Function calcul_longueur_avec_la_balise(Bool_avec_tenant As Boolean, ByRef DataGridView_Balise As DataGridView, Position_bloc_x As Double, Position_bloc_y As Double, Str_Tenant As String, ByRef Double_long_balise As Double) As Integer

        'Calcule la longeur de toutes les balises
        For i = 0 To DataGridView_Balise.Rows.Count - 1
            DataGridView_Balise.Item("Column_Balise_Long", i).Value = 123456789.0
        Next

        Dim int_longueur As Integer = 0
        If DataGridView_Balise.Rows.Count > 0 Then
            For i = 0 To DataGridView_Balise.Rows.Count - 1
                ' With the tenant filter on, rows with an empty or missing tenant are skipped
                ' entirely. With it off, every row is measured.
                If Not DataGridView_Balise.Item("Column_Balise_Tenant", i).Value = "" Or Bool_avec_tenant = False Then
                    ' A missing tenant becomes an empty string so the ToString call below can run.
                    If (DataGridView_Balise.Item("Column_Balise_Tenant", i).Value = Nothing) Then DataGridView_Balise.Item("Column_Balise_Tenant", i).Value = ""

                    'cherche le nom du tenant a comparer
                    Dim bool_tenant_meme_nom As Boolean = False
                    If Bool_avec_tenant = False Then
                        bool_tenant_meme_nom = True
                    End If
                    'si correspond caclcul la disatnce
                    If Replace(DataGridView_Balise.Item("Column_Balise_Tenant", i).Value.ToString.ToUpper, " ", "") = Replace(Str_Tenant.ToString.ToUpper, " ", "") Then
                        bool_tenant_meme_nom = True
                    End If
                    If bool_tenant_meme_nom = True Then
                        'calcul la position de la balise
                        'x1 et Y1 position du bloc
                        Dim int_x1, int_y1, int_xp, int_yp As Double
                        int_x1 = DataGridView_Balise.Item("Column_Balise_Position_X", i).Value
                        int_y1 = DataGridView_Balise.Item("Column_Balise_Position_Y", i).Value
                        'X'et Y de la position du bloc
                        int_xp = Position_bloc_x
                        int_yp = Position_bloc_y
                        'x'-x
                        Dim int_xpx As Double = int_x1 - int_xp
                        Dim int_ypy As Double = int_y1 - int_yp
                        ' caclul et ajouter la ongueur
                        DataGridView_Balise.Item("Column_Balise_Long", i).Value = Math.Abs(int_xpx) + Math.Abs(int_ypy)
                    Else
                        DataGridView_Balise.Item("Column_Balise_Long", i).Value = 123456789.0
                    End If
                End If


            Next
            Try
                DataGridView_Balise.Sort(DataGridView_Balise.Columns("Column_Balise_Long"), ListSortDirection.Ascending)

            Catch runEx As Exception
                Return int_longueur
            End Try

            'treie les distamces dans ordre ascendant

            If Not DataGridView_Balise.Item("Column_Balise_Long", 0).Value = "123456789" Then
                ' The distance is scaled, then rounded to a whole number by the Integer
                ' assignment. Example: 90 with a scale text of "20" gives 4.5, stored as 4 (halves
                ' round to even).
                int_longueur = DataGridView_Balise.Item("Column_Balise_Long", 0).Value / Form_DRANERO_BrasaNix.TextBox_Echelle.Text
                Double_long_balise = CType(DataGridView_Balise.Item("Column_Balise_Distance", 0).Value, Double)
            End If
        End If


        Return int_longueur
    End Function
    ''' <summary>
    ''' Returns the TENANT attribute text of the block with this handle. Returns an empty string
    ''' when the handle is not found, is not a block reference, or has no TENANT attribute.
    ''' </summary>
    Public Function Attributs_TENANT_bloc_suviant_handle(ByRef db As Database, str_handle_Bloc As String) As String
        Dim Str As String = ""
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                'obtenir blockreference de l'id

                Dim objectid As ObjectId = db.CurrentSpaceId
                Using BTR As BlockTableRecord = objectid.GetObject(OpenMode.ForWrite, False, True)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        Try
                            While BTR_Itr.MoveNext
                                Try
                                    Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                    Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)


                                        If Ent.Handle.ToString = str_handle_Bloc Then
                                            Using Bloc As BlockReference = Ent
                                                For i = 0 To Bloc.AttributeCollection.Count - 1
                                                    Using att_ref As AttributeReference = Bloc.AttributeCollection.Item(i).GetObject(OpenMode.ForWrite, False, True)
                                                        If att_ref.Tag = "TENANT" Then
                                                            Str = att_ref.TextString
                                                            ' Leaves the scan at the first TENANT tag; any later
                                                            ' tag with the same name is ignored.
                                                            Exit While
                                                        End If

                                                    End Using
                                                Next
                                            End Using
                                        End If
                                    End Using
                                Catch
                                End Try
                            End While
                        Catch
                        End Try
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using
        Return Str


    End Function
    'Affiche le bloc dynamique suivant en plan
    Public Sub Insertion_Bloc_DYNAMIQUE_Model_Space(ByRef DB As Database, My_Form_Insere_bloc As Form_Inserer_Bloc, ptIns As Point3d, Str_nom_groupe As String, ByRef DataGridView_Axe As DataGridView)
        Dim Str_Nom_Block As String = My_Form_Insere_bloc.ComboBox_Bloc.Text

        'Charge l'Application "GripPoints"

        SystemObjects.DynamicLinker.LoadApp("GripPoints", False, False)

        Dim BR_ID, BR_ID2 As ObjectId
        Try
            Using Trans As Transaction = DB.TransactionManager.StartTransaction
                Using BT_TR As BlockTable = DB.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.

                    '
                    'GENERER IMAGE ET DYNAMIC BLOC
                    '
                    Using BT As BlockTable = DB.BlockTableId.GetObject(OpenMode.ForRead)
                        ' The block name comes from the form's combo box and must already exist in
                        ' the block table.
                        BR_ID = BT(Str_Nom_Block)

                        Using BT.Database

                            'Obtention de la BTR du bloc de destination
                            Using BTR As BlockTableRecord = Trans.GetObject(BT_TR(BlockTableRecord.ModelSpace), OpenMode.ForWrite, False, True)
                                Using Ref_Bloc As New BlockReference(ptIns, BR_ID)

                                    'Constrution de la référence de bloc de destination

                                    BR_ID2 = BTR.AppendEntity(Ref_Bloc)
                                    Ref_Bloc.Layer = My_Form_Insere_bloc.ComboBox_Layer.Text
                                    ' The color text must convert to an ACI index number.
                                    Ref_Bloc.Color = Color.FromColorIndex(ColorMethod.ByAci, My_Form_Insere_bloc.TextBox_Color.Text)

                                    Using dBRef As BlockReference = BR_ID2.GetObject(OpenMode.ForWrite, False, True)

                                        Dim Echelle As Double = 0
                                        Try

                                            ' The scale of the first DRANERO_LIGNE_PTS reference:
                                            ' 1 when the drawing has none, and 0 only if the
                                            ' lookup throws.
                                            Echelle = Trouver_Scalle_Ligne_PTS(DB)
                                        Catch

                                        End Try

                                        Try

                                            dBRef.ScaleFactors = New Scale3d(Echelle, Echelle, Echelle)


                                        Catch runEx As Exception
                                            'Cette Exception apparait lorsqu'on applique de façon directe le Scale sur un Bloc Dynamique qui contient déjà,  dans ses paramètres de base, un Scale.
                                            'Source de l'erreur : ...  \ObjectARX\2017\samples\dotNet\src\dotNetTeigha\GripPoints\GripPointsApplication.vb L. 205-209"

                                            MsgBox(runEx.Message)
                                        End Try
                                        Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                            ' Runs after the scale is set, while the new reference
                                            ' is still open.
                                            Class_DRANERO_Teigha.Actualisation_attribut(BR_ID2)
                                        End Using


                                        Dim objet_a_deplacer As Integer = 0
                                    End Using
                                End Using
                            End Using

                        End Using
                    End Using
                    'FIN DE GENERER L'IMAGE ET DYNAMIC BLOC
                End Using
                Trans.Commit()
            End Using
        Catch runEx As Exception
            ' The insertion failure, such as a block missing from the drawing, is shown.
            MsgBox(runEx.Message)
        End Try

      
        'ajouter un bloc a un groupe


        Try
            ' Grouping happens after the commit, in its own transaction, so the group receives an
            ' id that already exists in the drawing. If insertion failed, BR_ID2 is still null and
            ' the failure here is swallowed.
            Ajouter_bloc_a_un_groupe(DB, Str_nom_groupe, BR_ID2)
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Fills DataGridView_Axe with the Y of every non-dynamic DRANERO_LIGNE_PTS reference in model
    ''' space, in ascending order.
    ''' </summary>
    Public Sub Trouver_ligne_position_bloc_dynamique(ByRef db As Database, ByRef DataGridView_Axe As DataGridView)

        DataGridView_Axe.Rows.Clear()
        'ouvre l'objet bloc
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                Using BTR As BlockTableRecord = Trans.GetObject(BT_TR(BlockTableRecord.ModelSpace), OpenMode.ForRead) 'BTR : Block Table Record is an object that contains all objects (Circle, Pline,...) which are placed in Block. Every Layout, both model space and paper space, has its own BlockTableRecord.
                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        While BTR_Itr.MoveNext
                            Form_DRANERO_BrasaNix.Progress_Bar_UP()
                            Try
                                Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead)
                                    Dim str As String = ""
                                    Try
                                        str = Ent.GetType.Name ' Récupération du type d'objet en cours de récupération.
                                    Catch
                                    End Try

                                    If str = "BlockReference" Then
                                        Using Bloc As BlockReference = Ent
                                            Dim str_NOM As String = ""
                                            If Not Bloc.IsDynamicBlock Then
                                                str_NOM = Bloc.Name
                                                If str_NOM = "DRANERO_LIGNE_PTS" Then
                                                    Dim int_row As Integer = DataGridView_Axe.Rows.Add
                                                    DataGridView_Axe.Item("Column_Axe_Point", int_row).Value = Bloc.Position.Y
                                                End If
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
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try
            Trans.Commit()
        End Using
        DataGridView_Axe.Sort(DataGridView_Axe.Columns("Column_Axe_Point"), ListSortDirection.Ascending)
    End Sub
    ''' <summary>
    ''' Joins the text children, each followed by " /// ". It reads the children of
    ''' TreeView_Liste.SelectedNode but counts those of My_Nodes, so both must be the same node.
    ''' </summary>
    Public Function Completer_les_informations_par_defaut_TEXTE(ByRef TreeView_Liste As TreeView, My_Nodes As TreeNode) As String

        Dim Str_Info As String = ""
        For i = 0 To My_Nodes.Nodes.Count - 1
            Dim Str_info_Node As String = TreeView_Liste.SelectedNode.Nodes.Item(i).Text
            If Str_info_Node.Contains("Texte :") Then
                Str_Info = Str_Info & Str_info_Node & " /// "

            End If
        Next
        Completer_les_informations_par_defaut_TEXTE = Str_Info
    End Function
    ''' <summary>
    ''' Lists each distinct child that is neither text nor DRANERO once, with its count: children
    ''' A, A, B give "2 X A /// 1 X B /// ". A name already contained in the text built so far is
    ''' not listed again.
    ''' </summary>
    Private Function Completer_les_informations_par_defaut_BLOCS(My_Nodes As TreeNode) As String
        Dim Str_Info As String = ""
        For i = 0 To My_Nodes.Nodes.Count - 1
            Dim Str_info_Node As String = My_Nodes.Nodes.Item(i).Text
            If Not Str_info_Node.Contains("Texte :") Then
                If Not Str_info_Node.Contains("DRANERO") Then
                    If Not Str_Info.Contains(Str_info_Node) Then
                        Dim int_compteur As Integer = 0
                        For j = 0 To My_Nodes.Nodes.Count - 1
                            If My_Nodes.Nodes.Item(j).Text = Str_info_Node Then
                                int_compteur = int_compteur + 1
                            End If
                        Next
                        Str_Info = Str_Info & int_compteur & " X " & Str_info_Node & " /// "
                    End If
                End If
            End If
        Next
        Completer_les_informations_par_defaut_BLOCS = Str_Info
    End Function
    ''' <summary>
    ''' Returns the description of the layer whose name matches exactly (case counts), or an empty
    ''' string.
    ''' </summary>
    Public Function Lettre_layer(ByRef db As Database, Str_layer As String) As String
        Dim Str As String = ""

        Using T As Transaction = db.TransactionManager.StartTransaction()
            Using tr As LayerTable = T.GetObject(db.LayerTableId, OpenMode.ForWrite, False, True)

                For Each lay_id As ObjectId In tr
                    Using TblRec As LayerTableRecord = T.GetObject(lay_id, OpenMode.ForWrite, False, True)
                        Dim buf As Integer = InStr(TblRec.Name.ToUpper, "XREF")
                        If TblRec.Name = Str_layer Then
                            Str = TblRec.Description
                            Return Str

                        End If
                    End Using
                Next
            End Using
            T.Commit()
        End Using
        Lettre_layer = Str
    End Function

    ''' <summary>
    ''' Returns the layer of the entity with this handle, or "0" when the handle is not found in the
    ''' current space.
    ''' </summary>
    Public Function layer_bloc_suviant_handle(ByRef db As Database, str_handle_Bloc As String) As String
        Dim Str As String = "0"
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                'obtenir blockreference de l'id


                Using BTR As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        Try
                            While BTR_Itr.MoveNext
                                Try
                                    Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                    Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)
                                        Dim Str_type_objet As String = ""
                                        Try
                                            Str_type_objet = Ent.GetType.Name ' Récupération du type d'objet en cours de récupération.
                                        Catch
                                        End Try

                                        If Ent.Handle.ToString = str_handle_Bloc Then
                                            Using Bloc As BlockReference = Ent
                                                Str = Bloc.Layer
                                                Exit While
                                            End Using


                                        End If
                                    End Using
                                Catch
                                End Try
                            End While
                        Catch
                        End Try
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using
        layer_bloc_suviant_handle = Str
    End Function
    ''' <summary>
    ''' Returns the ACI color index as text, or an empty string when not found. The result reaches
    ''' Color.FromColorIndex through the form's color box.
    ''' </summary>
    Public Function Color_bloc_suviant_handle(ByRef db As Database, str_handle_Bloc As String) As String
        Dim Str As String = ""
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                'obtenir blockreference de l'id
                Using BTR As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        Try
                            While BTR_Itr.MoveNext
                                Try
                                    Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                    Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)
                                        Dim Str_type_objet As String = ""
                                        Try
                                            Str_type_objet = Ent.GetType.Name ' Récupération du type d'objet en cours de récupération.
                                        Catch
                                        End Try

                                        If Ent.Handle.ToString = str_handle_Bloc Then
                                            Using Bloc As BlockReference = Ent
                                                Str = Bloc.ColorIndex
                                                Exit While
                                            End Using


                                        End If
                                    End Using
                                Catch
                                End Try
                            End While
                        Catch
                        End Try
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using
        Color_bloc_suviant_handle = Str
    End Function

    ''' <summary>
    ''' Returns the X scale factor of the first non-dynamic DRANERO_LIGNE_PTS reference in model
    ''' space, or 1 when there is none. Returning from inside the transaction skips the commit;
    ''' nothing here is modified, so only the read is discarded.
    ''' </summary>
    Public Function Trouver_Scalle_Ligne_PTS(ByRef db As Database) As Double
        Dim Echelle As Double = 1
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            ' à partir du BlockTableId de l'objet Database en cours, on ouvre la table des blocks de Modele et de Feuilles du document.
            Dim BT_Doc As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.

            Using BTR_Mod As BlockTableRecord = Trans.GetObject(BT_Doc(BlockTableRecord.ModelSpace), OpenMode.ForWrite)

                Using BTR_Itr As BlockTableRecordEnumerator = BTR_Mod.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.

                    While BTR_Itr.MoveNext
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()
                        Try
                            Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                            Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead)
                                Dim str As String = ""
                                Try
                                    str = Ent.GetType.Name ' Récupération du type d'objet en cours de récupération.
                                Catch
                                End Try

                                If str = "BlockReference" Then
                                    Using Bloc As BlockReference = Ent
                                        Dim str_NOM As String = ""
                                        If Not Bloc.IsDynamicBlock Then
                                            str_NOM = Bloc.Name
                                            If str_NOM = "DRANERO_LIGNE_PTS" Then
                                                Echelle = Bloc.ScaleFactors.X
                                               
                                                Return Echelle
                                            End If
                                        End If

                                    End Using


                                End If
                            End Using
                        Catch

                        End Try

                    End While
                End Using
            End Using
            Trans.Commit()
        End Using
        Return Echelle
    End Function
    ''' <summary>
    ''' Works like Trouver_Scalle_Ligne_PTS for the DRANERO_ECHELLE reference, and also reads its
    ''' HAUTEUR attribute into Int_hauteur_batiment. Bool_trouver tells a found scale of 1 apart
    ''' from the default of 1. Int_hauteur_batiment is left unchanged when the block or the
    ''' attribute is missing.
    ''' </summary>
    Public Function Trouver_Scalle_DRANERO_ECHELLE(ByRef db As Database, ByRef Bool_trouver As Boolean, ByRef Int_hauteur_batiment As Integer) As Double
        Bool_trouver = False
        Dim Echelle As Double = 1
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            ' à partir du BlockTableId de l'objet Database en cours, on ouvre la table des blocks de Modele et de Feuilles du document.
            Dim BT_Doc As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.

            Using BTR_Mod As BlockTableRecord = Trans.GetObject(BT_Doc(BlockTableRecord.ModelSpace), OpenMode.ForWrite)

                Using BTR_Itr As BlockTableRecordEnumerator = BTR_Mod.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.

                    While BTR_Itr.MoveNext
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()
                        Try
                            Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                            Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead)
                                Dim str As String = ""
                                Try
                                    str = Ent.GetType.Name ' Récupération du type d'objet en cours de récupération.
                                Catch
                                End Try

                                If str = "BlockReference" Then
                                    Using Bloc As BlockReference = Ent
                                        Dim str_NOM As String = ""
                                        If Not Bloc.IsDynamicBlock Then
                                            str_NOM = Bloc.Name
                                            If str_NOM = "DRANERO_ECHELLE" Then
                                                Echelle = Bloc.ScaleFactors.X
                                                Bool_trouver = True

                                          
                                                For i = 0 To Bloc.AttributeCollection.Count - 1

                                                    Using att_ref As AttributeReference = Bloc.AttributeCollection.Item(i).GetObject(OpenMode.ForWrite)
                                                        If att_ref.Tag = "HAUTEUR" Then
                                                            Dim str_hauteur As String = att_ref.TextString
                                                            ' Points become commas, and spaces and unit letters
                                                            ' are stripped, before the text goes to an Integer.
                                                            ' That conversion uses the current culture and
                                                            ' rounds. Example: "3.5 m" becomes "3,5", which
                                                            ' under a comma-decimal culture gives 4.
                                                            str_hauteur = Replace(str_hauteur, ".", ",")
                                                            str_hauteur = Replace(str_hauteur, " ", "")
                                                            str_hauteur = Replace(str_hauteur, "cm", "")
                                                            str_hauteur = Replace(str_hauteur, "CM", "")
                                                            str_hauteur = Replace(str_hauteur, "m", "")
                                                            str_hauteur = Replace(str_hauteur, "M", "")
                                                            Int_hauteur_batiment = str_hauteur

                                                        End If
                                                    End Using
                                                Next

                                                Return Echelle
                                            End If
                                        End If

                                    End Using


                                End If
                            End Using
                        Catch

                        End Try

                    End While
                End Using
            End Using
            Trans.Commit()
        End Using
        Return Echelle
    End Function
    ''' <summary>
    ''' Adds one child under the root node "ATTRIBUTS" for each attribute of the block with this
    ''' handle, keyed handle-tag and shown as "tag - value". Without that root node the exception is
    ''' swallowed and nothing is added. Calling this twice for the same handle adds the children
    ''' twice.
    ''' </summary>
    Public Sub Ajouter_les_infos_attributs_dans_le_treeview(ByRef db As Database, ByRef TreeView_Liste As TreeView, Str_Handle As String)
        'acces au bloc ATTRIBUTS A PARTIR DE SON Handle
        Using Trans As Transaction = db.TransactionManager.StartTransaction

            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                Using BTR As BlockTableRecord = Trans.GetObject(BT_TR(BlockTableRecord.ModelSpace), OpenMode.ForWrite) 'BTR : Block Table Record is an object that contains all objects (Circle, Pline,...) which are placed in Block. Every Layout, both model space and paper space, has its own BlockTableRecord.
                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.

                        While BTR_Itr.MoveNext
                            Form_DRANERO_BrasaNix.Progress_Bar_UP()
                            Try
                                Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForWrite, False, True)

                                    Dim str As String = ""

                                    Try
                                        str = Ent.GetType.Name ' Récupération du type d'objet en cours de récupération.

                                    Catch
                                    End Try

                                    'RECUPERER TOUTES LES VALEURS ET CONSTANTES

                                    '
                                    If objId.Handle.ToString = Str_Handle Then

                                        If str = "BlockReference" Then
                                            Using Bloc As BlockReference = Ent
                                                Dim str_nom As String = ""
                                                For i = 0 To Bloc.AttributeCollection.Count - 1

                                                    Using att_ref As AttributeReference = Bloc.AttributeCollection.Item(i).GetObject(OpenMode.ForWrite, False, True)
                                                        TreeView_Liste.Nodes.Item("ATTRIBUTS").Nodes.Add(objId.Handle.ToString & "-" & att_ref.Tag, att_ref.Tag & " - " & att_ref.TextString)
                                                    End Using
                                                Next


                                            End Using
                                        End If
                                    End If
                                End Using
                            Catch

                            End Try

                        End While
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try
            Trans.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' Draws a cable segment from ptIns_DEBUT to ptIns_FIN. It inserts DRANERO_CABLE at the start,
    ''' scales it to the segment length, rotates it toward the end point and explodes it. The
    ''' resulting polyline is then colored and added to the named group. Str_layer applies to the
    ''' reference before explosion, and Str_color must convert to an ACI index.
    ''' </summary>
    Public Sub Insertion_Cable_etiquette(ByRef DB As Database, ptIns_DEBUT As Point3d, ptIns_FIN As Point3d, Str_nom_groupe As String, Str_layer As String, Str_color As String)
        'Charge l'Application "GripPoints"

        SystemObjects.DynamicLinker.LoadApp("GripPoints", False, False)

        Dim BR_ID, BR_ID2 As ObjectId
        Dim Bool_cable_explose As Boolean = False


        'AJOUTER LE BLOC BLOC COPIER ET FAIRE LA ROTATION 

        Try
            Using Trans As Transaction = DB.TransactionManager.StartTransaction
                Using BT_TR As BlockTable = DB.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.

                    '
                    'GENERER IMAGE ET DYNAMIC BLOC
                    '
                    Using BT As BlockTable = DB.BlockTableId.GetObject(OpenMode.ForRead)
                        ' Requires a DRANERO_CABLE definition in the drawing's block table.
                        BR_ID = BT("DRANERO_CABLE")

                        Using BTR_SOURCE As Database = BT.Database


                            'Obtention de la BTR du bloc de destination
                            Using BTR As BlockTableRecord = Trans.GetObject(BT_TR(BlockTableRecord.ModelSpace), OpenMode.ForWrite, False, True)
                                ' The reference is appended before its scale and rotation are set,
                                ' then reopened by id below. All of it commits in one transaction.
                                Using Ref_Bloc As New BlockReference(ptIns_DEBUT, BR_ID)

                                    'Constrution de la référence de bloc de destination

                                    BR_ID2 = BTR.AppendEntity(Ref_Bloc)
                                    Ref_Bloc.Layer = Str_layer
                                    'Création de la référence de bloc

                                    Using dBRef As BlockReference = BR_ID2.GetObject(OpenMode.ForWrite, False, True)

                                        Dim x1, y1, x2, y2 As Double

                                        'x1 et Y1 position du bloc
                                        x1 = ptIns_DEBUT.X
                                        y1 = ptIns_DEBUT.Y
                                        'X'et Y de la position du bloc
                                        x2 = ptIns_FIN.X
                                        y2 = ptIns_FIN.Y
                                        'x'-x
                                        Dim x1x2 As Double = x1 - x2
                                        Dim y1y2 As Double = y1 - y2
                                        ' A zero-length segment skips scaling, color, rotation and
                                        ' explosion. The reference stays in model space at the
                                        ' start point, unscaled and not exploded.
                                        If x1x2 <> 0 Or y1y2 <> 0 Then

                                            'Obtient la longueur avec point a point avec pythagore
                                            Dim DOUBLE_longueur As Double = Math.Sqrt(x1x2 ^ 2 + y1y2 ^ 2)
                                            'Formule echelle
                                            Dim Echelle_Currrent As Double = DOUBLE_longueur / 1000  '1 mètre
                                            'Appliquer échelle
                                            Try

                                                dBRef.ScaleFactors = New Scale3d(Echelle_Currrent, Echelle_Currrent, Echelle_Currrent)


                                            Catch runEx As Exception
                                                'Cette Exception apparait lorsqu'on applique de façon directe le Scale sur un Bloc Dynamique qui contient déjà,  dans ses paramètres de base, un Scale.
                                                'Source de l'erreur : ...  \ObjectARX\2017\samples\dotNet\src\dotNetTeigha\GripPoints\GripPointsApplication.vb L. 205-209"

                                                MsgBox(runEx.Message)
                                            End Try
                                            dBRef.Color = Color.FromColorIndex(ColorMethod.ByAci, Str_color)
                                            '
                                            'ROTATON ANGLE DU CABLE
                                            '

                                            Dim ang As Double
                                            Dim angbase As Double = 0
                                            Dim diffx, diffy As Double
                                            '180 SI X SUP A X' ET Y SUP A Y'
                                            If x1 >= x2 And y2 <= y1 Then
                                                diffy = y1 - y2
                                                ang = Math.Abs(diffy) / DOUBLE_longueur

                                                'acos()
                                                ang = Math.Acos(ang)
                                                'CONVERTIR EN DEGRE
                                                ang = 270 - (ang * 180 / Math.PI)
                                            End If

                                            '270 SI X INF A X' ET Y SUP A Y'
                                            If x1 <= x2 And y2 <= y1 Then
                                                diffx = x1 - x2
                                                ang = Math.Abs(diffx) / DOUBLE_longueur

                                                'acos()
                                                ang = Math.Acos(ang)
                                                'CONVERTIR EN DEGRE
                                                ang = 360 - (ang * 180 / Math.PI)
                                            End If
                                            '90 SI X SUP A X' ET Y INF A Y'
                                            If x1 >= x2 And y2 >= y1 Then
                                                diffx = x1 - x2
                                                ang = Math.Abs(diffx) / DOUBLE_longueur

                                                'acos()
                                                ang = Math.Acos(ang)
                                                'CONVERTIR EN DEGRE
                                                ang = 90 - (ang * 180 / Math.PI) + 90
                                            End If

                                            '360 SI X INF A X' ET Y INF A Y'
                                            If x1 <= x2 And y2 >= y1 Then
                                                diffx = x1 - x2
                                                ang = Math.Abs(diffx) / DOUBLE_longueur

                                                'acos()
                                                ang = Math.Acos(ang)
                                                ang = (ang) * 180 / Math.PI
                                            End If
                                            Try

                                                ' Rotation takes radians; the degrees computed above
                                                ' are converted here.
                                                dBRef.Rotation = (ang) * (Math.PI / 180)


                                            Catch runEx As Exception
                                                'Cette Exception apparait lorsqu'on applique de façon directe le Scale sur un Bloc Dynamique qui contient déjà,  dans ses paramètres de base, un Scale.
                                                'Source de l'erreur : ...  \ObjectARX\2017\samples\dotNet\src\dotNetTeigha\GripPoints\GripPointsApplication.vb L. 205-209"

                                                MsgBox(runEx.Message)
                                            End Try
                                            'FIN DE LA ROTATION
                                            '
                                            'OBTENIR LONGUEUBR DU BLOC SUIVANT DIM
                                            Dim Xmax, Xmin, Ymax, Ymin As Double
                                            Xmax = Math.Ceiling(dBRef.Bounds.Value.MaxPoint.X)
                                            Ymax = Math.Ceiling(dBRef.Bounds.Value.MaxPoint.Y)
                                            Xmin = Math.Ceiling(dBRef.Bounds.Value.MinPoint.X)
                                            Ymin = Math.Ceiling(dBRef.Bounds.Value.MinPoint.Y)
                                            ' The reference is exploded into model space and then
                                            ' erased, so only its component geometry remains. The
                                            ' second pass below looks for that geometry.
                                            dBRef.ExplodeGeometryToOwnerSpace()
                                            dBRef.Erase()
                                        End If
                                    End Using
                                End Using
                            End Using

                        End Using
                    End Using
                    'FIN DE GENERER L'IMAGE ET DYNAMIC BLOC

                End Using
                Trans.Commit()
                Bool_cable_explose = True
            End Using
        Catch
        End Try

        ' Without an exploded cable, the last entity of model space is not this cable's polyline.
        If Not Bool_cable_explose Then Exit Sub

        'predre le polyline
        'ajouter lelayer 
        Dim objId_dernier As ObjectId
        Using Trans As Transaction = DB.TransactionManager.StartTransaction
            Using BT_TR As BlockTable = DB.BlockTableId.GetObject(OpenMode.ForWrite)  'Récupération de la caste à utiliser dans le parcours des objets du document.


                Using BTR As BlockTableRecord = Trans.GetObject(BT_TR(BlockTableRecord.ModelSpace), OpenMode.ForWrite) 'BTR : Block Table Record is an object that contains all objects (Circle, Pline,...) which are placed in Block. Every Layout, both model space and paper space, has its own BlockTableRecord.
                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        While BTR_Itr.MoveNext
                            Form_DRANERO_BrasaNix.Progress_Bar_UP()
                            Try
                                ' After this loop objId_dernier holds the last entity enumerated in
                                ' model space. The step below relies on the exploded geometry
                                ' being the most recently appended entity.
                                objId_dernier = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                Using Ent As DBObject = Trans.GetObject(objId_dernier, OpenMode.ForWrite, False, True)


                                End Using
                            Catch

                            End Try

                        End While
                        '
                        'OBtent le Polyline avec son Handle
                        '
                        Using Ent As DBObject = Trans.GetObject(objId_dernier, OpenMode.ForWrite, False, True)
                            'SI C'EST UN POLYLINE ON MODIFIE
                            Dim str As String = ""
                            Try
                                str = Ent.GetType.Name ' Récupération du type d'objet en cours de récupération.
                            Catch
                            End Try

                            ' Only a Polyline is colored and grouped. Any other last entity, such
                            ' as a reference that was not exploded, is left untouched.
                            If str = "Polyline" Then
                                Dim Pline As Polyline = Ent
                                Pline.Color = Color.FromColorIndex(ColorMethod.ByAci, Str_color)

                                Try
                                    Ajouter_bloc_a_un_groupe(DB, Str_nom_groupe, objId_dernier)

                                Catch
                                End Try


                            End If

                        End Using
                    End Using
                End Using
            End Using
            Trans.Commit()

        End Using
    End Sub

    ''' <summary>
    ''' Appends the object to the first group with this exact name. Each group is opened in its own
    ''' transaction, which is committed whether or not it matched. If no group has the name, the
    ''' object stays ungrouped without error.
    ''' </summary>
    Private Sub Ajouter_bloc_a_un_groupe(ByRef db As Database, Str_Name_groupe As String, ByRef My_Object_id As ObjectId)
        Using Group As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite, False, True)
            For Each gr As DBDictionaryEntry In Group

                Dim objid As ObjectId = gr.Value
                Using transactionManager As TransactionManager = db.TransactionManager
                    Using blockTableRecordTrans As Transaction = transactionManager.StartTransaction()
                        Using block As DBObject = blockTableRecordTrans.GetObject(objid, OpenMode.ForWrite, False, True)
                            Dim objgroup As Group = CType(block, Group)
                            If objgroup.Name = Str_Name_groupe Then

                                objgroup.Append(My_Object_id)
                                blockTableRecordTrans.Commit()
                                Exit Sub
                            End If
                        End Using
                        blockTableRecordTrans.Commit()
                    End Using
                End Using
            Next
        End Using
    End Sub
    Private Sub addTextEnts()

    End Sub

    ''' <summary>
    ''' Copies the cable row's values into the sub-label attributes of every group that contains the
    ''' row's handle. Maj_Repere_Sous_etiquette ignores members that are not sub-label blocks, so
    ''' every member can be passed.
    ''' </summary>
    Public Sub Propoger_etiquette_au_sous_repere(ByRef db As Database, ByVal Int_Row As Integer, ByVal DataGridView_Cables As DataGridView)
        Dim str_handel As String = DataGridView_Cables.Item("Column_Handel", Int_Row).Value
        Using Group As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)
            For Each gr As DBDictionaryEntry In Group

                Dim objid As ObjectId = gr.Value
                Using transactionManager As TransactionManager = db.TransactionManager
                    Using blockTableRecordTrans As Transaction = transactionManager.StartTransaction()
                        Using block As DBObject = blockTableRecordTrans.GetObject(objid, OpenMode.ForWrite, False, True)
                            Dim objgroup As Group = CType(block, Group)
                            Dim My_objid_list = objgroup.GetAllEntityIds()
                            'VERIFIER SI C'EST LE BON BLOC
                            For i = 0 To UBound(My_objid_list)
                                Dim str_handle_bloc_dans_groupe As String = My_objid_list(i).handle.ToString
                                If str_handel = str_handle_bloc_dans_groupe Then
                                    'si c'est le bon bloc actualise tout les sous repères
                                    For z = 0 To UBound(My_objid_list)
                                        Maj_Repere_Sous_etiquette(db, Int_Row, DataGridView_Cables, My_objid_list(z).handle.ToString)

                                    Next

                                End If

                            Next

                        End Using
                        blockTableRecordTrans.Commit()
                    End Using
                End Using
            Next

        End Using
    End Sub
    ''' <summary>
    ''' True when the named group contains a block whose resolved name equals Str_Name_etiquette;
    ''' False when the group does not exist. The early Return leaves its transaction uncommitted,
    ''' and the group is only read.
    ''' </summary>
    Public Function Bool_verifier_si_sous_etiquette_dans_groupe(ByRef db As Database, Str_Name_groupe As String, Str_Name_etiquette As String) As Boolean
        Bool_verifier_si_sous_etiquette_dans_groupe = False
        Using Group As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)
            For Each gr As DBDictionaryEntry In Group

                Dim objid As ObjectId = gr.Value
                Using transactionManager As TransactionManager = db.TransactionManager
                    Using blockTableRecordTrans As Transaction = transactionManager.StartTransaction()
                        Using block As DBObject = blockTableRecordTrans.GetObject(objid, OpenMode.ForWrite, False, True)
                            Dim objgroup As Group = CType(block, Group)
                            If objgroup.Name = Str_Name_groupe Then
                                Dim My_objid_list = objgroup.GetAllEntityIds()
                                'VERIFIER SI C'EST LE BON BLOC
                                For i = 0 To UBound(My_objid_list)
                                    'Vérifier si le bloc a une etiquette de repére 
                                    If Verifier_si_bloc_sous_etiquette(db, My_objid_list(i).handle.ToString, Str_Name_etiquette) Then
                                        Return True

                                    End If
                                Next

                            End If

                        End Using
                        blockTableRecordTrans.Commit()
                    End Using
                End Using
            Next

        End Using


    End Function
    ''' <summary>
    ''' True when the named group contains the circuit label block set in the parameters. The early
    ''' Return skips the commit of a transaction that only reads.
    ''' </summary>
    Public Function Bool_verifier_si_etiquette_dans_groupe(ByRef db As Database, Str_Name_groupe As String) As Boolean
        Bool_verifier_si_etiquette_dans_groupe = False
        Using Group As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)
            For Each gr As DBDictionaryEntry In Group

                Dim objid As ObjectId = gr.Value
                Using transactionManager As TransactionManager = db.TransactionManager
                    Using blockTableRecordTrans As Transaction = transactionManager.StartTransaction()
                        Using block As DBObject = blockTableRecordTrans.GetObject(objid, OpenMode.ForWrite, False, True)
                            Dim objgroup As Group = CType(block, Group)
                            If objgroup.Name = Str_Name_groupe Then
                                Dim My_objid_list = objgroup.GetAllEntityIds()
                                'VERIFIER SI C'EST LE BON BLOC
                                For i = 0 To UBound(My_objid_list)
                                    'Vérifier si le bloc a une etiquette de repére 
                                    If Verifier_si_bloc_etiquette(db, My_objid_list(i).handle.ToString) Then
                                        Return True

                                    End If
                                Next

                            End If

                        End Using
                        blockTableRecordTrans.Commit()
                    End Using
                End Using
            Next

        End Using


    End Function
    ''' <summary>
    ''' True when the named group contains a DRANERO_CABLE reference or a polyline, the form an
    ''' inserted cable takes once exploded.
    ''' </summary>
    Public Function Bool_verifier_si_cable_dans_groupe(ByRef db As Database, Str_Name_groupe As String) As Boolean
        Bool_verifier_si_cable_dans_groupe = False
        Using Group As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)
            For Each gr As DBDictionaryEntry In Group

                Dim objid As ObjectId = gr.Value
                Using transactionManager As TransactionManager = db.TransactionManager
                    Using blockTableRecordTrans As Transaction = transactionManager.StartTransaction()
                        Using block As DBObject = blockTableRecordTrans.GetObject(objid, OpenMode.ForWrite, False, True)
                            Dim objgroup As Group = CType(block, Group)
                            If objgroup.Name = Str_Name_groupe Then
                                Dim My_objid_list = objgroup.GetAllEntityIds()
                                'VERIFIER SI C'EST LE BON BLOC
                                For i = 0 To UBound(My_objid_list)
                                    'Vérifier si le bloc est un cable
                                    If Verifier_si_bloc_CABLE(db, My_objid_list(i).handle.ToString) Then
                                        Return True

                                    End If
                                Next

                            End If

                        End Using
                        blockTableRecordTrans.Commit()
                    End Using
                End Using
            Next

        End Using


    End Function
    ''' <summary>
    ''' Erases every member whose resolved block name equals the block chosen in the form, in each
    ''' group that contains the row's handle.
    ''' </summary>
    Public Sub Effacer_etiquette_au_sous_repere(ByRef db As Database, ByVal Int_Row As Integer, ByVal DataGridView_Cables As DataGridView, My_form_inserer_bloc As Form_Inserer_Bloc)
        Dim str_handel As String = DataGridView_Cables.Item("Column_Handel", Int_Row).Value
        Using Group As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)
            For Each gr As DBDictionaryEntry In Group

                Dim objid As ObjectId = gr.Value
                Using transactionManager As TransactionManager = db.TransactionManager
                    Using blockTableRecordTrans As Transaction = transactionManager.StartTransaction()
                        Using block As DBObject = blockTableRecordTrans.GetObject(objid, OpenMode.ForWrite, False, True)
                            Dim objgroup As Group = CType(block, Group)
                            Dim My_objid_list = objgroup.GetAllEntityIds()
                            'VERIFIER SI C'EST LE BON BLOC
                            For i = 0 To UBound(My_objid_list)
                                Dim str_handle_bloc_dans_groupe As String = My_objid_list(i).handle.ToString
                                If str_handel = str_handle_bloc_dans_groupe Then
                                    'si c'est le bon bloc actualise tout les sous repères
                                    For z = 0 To UBound(My_objid_list)
                                        'VERIFIE SI C'EST BIEN UN BLOCK ET SI C'EST LA SOUS ETIQUETTE A SUPPRIMERR
                                        'si biennn la sous etiquette la supprimer
                                        If Verifier_si_bloc_sous_etiquette(db, My_objid_list(z).handle.ToString, My_form_inserer_bloc.ComboBox_Bloc.Text) Then
                                            Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                Class_DRANERO_Teigha.Effacer_espace_object_DB_element_suivant_Handle(db, My_objid_list(z).handle.ToString)


                                            End Using
                                        End If

                                    Next

                                End If

                            Next

                        End Using
                        blockTableRecordTrans.Commit()
                    End Using
                End Using
            Next

        End Using

    End Sub
    ''' <summary>
    ''' True when the entity with this handle is a block reference whose resolved name equals
    ''' Str_Nom_sous_etiquette. Dynamic references are compared by the name of their definition, not
    ''' by their anonymous name.
    ''' </summary>
    Private Function Verifier_si_bloc_sous_etiquette(ByRef db As Database, Str_Handle_bloc_dans_groupe As String, Str_Nom_sous_etiquette As String) As Boolean
        Dim bool_reussie As Boolean = False
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                Using BTR As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        Try
                            While BTR_Itr.MoveNext
                                Try
                                    Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                    Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)
                                        'VERIFIER SI LE BLOC EST CELUI DANS LE GROUPE
                                        If Ent.Handle.ToString = Str_Handle_bloc_dans_groupe Then
                                            'VERIFIER SI LE BLOC EST UN BLOC REFERENCE
                                            If Ent.GetType.ToString = "Teigha.DatabaseServices.BlockReference" Then
                                                'VERIFIER SI NON DYNAMIQUE

                                                'VERIFIER SI DYNAMIQUE TARGET GETNAME

                                                Using Bloc As BlockReference = Ent
                                                    Dim str As String = ""
                                                    If Bloc.IsDynamicBlock = False Then
                                                        str = Bloc.Name
                                                    Else
                                                        Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                            str = Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(Trans, Bloc)
                                                        End Using
                                                    End If
                                                    'SI LE BLOC EST IDB LE RETURN TRUE
                                                    If str = Str_Nom_sous_etiquette Then
                                                        bool_reussie = True
                                                        Exit While
                                                    End If

                                                End Using


                                            End If
                                            ' The first entity carrying the handle ends the scan,
                                            ' whatever its type.
                                            Exit While
                                        End If
                                    End Using
                                Catch
                                End Try
                            End While
                        Catch
                        End Try
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using

        Return bool_reussie
    End Function
    ''' <summary>
    ''' Same test as Verifier_si_bloc_sous_etiquette, against the circuit label block name set in
    ''' the parameters.
    ''' </summary>
    Private Function Verifier_si_bloc_etiquette(ByRef db As Database, Str_Handle_bloc_dans_groupe As String) As Boolean
        Dim bool_reussie As Boolean = False
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                Using BTR As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        Try
                            While BTR_Itr.MoveNext
                                Try
                                    Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                    Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)
                                        'VERIFIER SI LE BLOC EST CELUI DANS LE GROUPE
                                        If Ent.Handle.ToString = Str_Handle_bloc_dans_groupe Then
                                            'VERIFIER SI LE BLOC EST UN BLOC REFERENCE
                                            If Ent.GetType.ToString = "Teigha.DatabaseServices.BlockReference" Then
                                                'VERIFIER SI NON DYNAMIQUE

                                                'VERIFIER SI DYNAMIQUE TARGET GETNAME

                                                Using Bloc As BlockReference = Ent
                                                    Dim str As String = ""
                                                    If Bloc.IsDynamicBlock = False Then
                                                        str = Bloc.Name
                                                    Else
                                                        Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                            str = Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(Trans, Bloc)
                                                        End Using
                                                    End If
                                                    'SI LE BLOC EST IDB LE RETURN TRUE
                                                    If str = Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Nom_bloc_etiquette.Text Then
                                                        bool_reussie = True
                                                        Exit While
                                                    End If

                                                End Using


                                            End If
                                            Exit While
                                        End If
                                    End Using
                                Catch
                                End Try
                            End While
                        Catch
                        End Try
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using

        Return bool_reussie
    End Function
    ''' <summary>
    ''' Same test as Verifier_si_bloc_sous_etiquette, against DRANERO_CABLE; a polyline also counts.
    ''' </summary>
    Private Function Verifier_si_bloc_CABLE(ByRef db As Database, Str_Handle_bloc_dans_groupe As String) As Boolean
        Dim bool_reussie As Boolean = False
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                Using BTR As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        Try
                            While BTR_Itr.MoveNext
                                Try
                                    Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                    Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)
                                        'VERIFIER SI LE BLOC EST CELUI DANS LE GROUPE
                                        If Ent.Handle.ToString = Str_Handle_bloc_dans_groupe Then
                                            If Ent.GetType.ToString = "Teigha.DatabaseServices.Polyline" Then bool_reussie = True
                                            'VERIFIER SI LE BLOC EST UN BLOC REFERENCE
                                            If Ent.GetType.ToString = "Teigha.DatabaseServices.BlockReference" Then
                                                'VERIFIER SI NON DYNAMIQUE

                                                'VERIFIER SI DYNAMIQUE TARGET GETNAME

                                                Using Bloc As BlockReference = Ent
                                                    Dim str As String = ""
                                                    If Bloc.IsDynamicBlock = False Then
                                                        str = Bloc.Name
                                                    Else
                                                        Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                            str = Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(Trans, Bloc)
                                                        End Using
                                                    End If
                                                    'SI LE BLOC EST IDB LE RETURN TRUE
                                                    If str = "DRANERO_CABLE" Then
                                                        bool_reussie = True
                                                        Exit While
                                                    End If

                                                End Using


                                            End If
                                            Exit While
                                        End If
                                    End Using
                                Catch
                                End Try
                            End While
                        Catch
                        End Try
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using

        Return bool_reussie
    End Function
    ''' <summary>
    ''' Writes five cable-row columns into the sub-label's attributes: reference, section, cable
    ''' type, breaker reference and cabinet. Each tag is matched by the name set in the parameter
    ''' form. Commits only when the handle belongs to a sub-label block; any other member returns
    ''' without writing anything.
    ''' </summary>
    Private Sub Maj_Repere_Sous_etiquette(ByRef db As Database, ByVal Int_Row As Integer, ByVal DataGridView_Cables As DataGridView, Str_Handle_bloc_dans_groupe As String)
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                Dim objectid As ObjectId = db.CurrentSpaceId

                Using BTR As BlockTableRecord = objectid.GetObject(OpenMode.ForWrite, False, True)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        Try
                            While BTR_Itr.MoveNext
                                Try
                                    Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                    Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)
                                        'VERIFIER SI LE BLOC EST CELUI DANS LE GROUPE
                                        If Ent.Handle.ToString = Str_Handle_bloc_dans_groupe Then
                                            'VERIFIER SI LE BLOC EST UN BLOC REFERENCE
                                            If Ent.GetType.ToString = "Teigha.DatabaseServices.BlockReference" Then
                                                'VERIFIER SI NON DYNAMIQUE

                                                'VERIFIER SI DYNAMIQUE TARGET GETNAME

                                                Using Bloc As BlockReference = Ent
                                                    Dim str As String = ""
                                                    If Bloc.IsDynamicBlock = False Then
                                                        str = Bloc.Name
                                                    Else
                                                        Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                            str = Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(Trans, Bloc)
                                                        End Using
                                                    End If
                                                    'SI LE BLOC EST IDB LE RETURN TRUE
                                                    If str = Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Bloc_Sous_Repere.Text Then
                                                        For i = 0 To Bloc.AttributeCollection.Count - 1

                                                            Using att_ref As AttributeReference = Bloc.AttributeCollection.Item(i).GetObject(OpenMode.ForWrite, False, True)
                                                                If att_ref.Tag = Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Sous_Etiquette_Repere.Text Then
                                                                    att_ref.TextString = DataGridView_Cables.Item("Column_Reperer", Int_Row).Value

                                                                End If
                                                                If att_ref.Tag = Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Sous_Etiquette_Section.Text Then
                                                                    att_ref.TextString = DataGridView_Cables.Item("Column_Section", Int_Row).Value

                                                                End If
                                                                If att_ref.Tag = Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Sous_Etiquette_Type_cable.Text Then
                                                                    att_ref.TextString = DataGridView_Cables.Item("Column_Type", Int_Row).Value

                                                                End If
                                                                If att_ref.Tag = Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Sous_Etiquette_Disjoncteur.Text Then
                                                                    att_ref.TextString = DataGridView_Cables.Item("Column_Repere_disjoncteur", Int_Row).Value

                                                                End If
                                                                If att_ref.Tag = Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Sous_Etiquette_Tenant.Text Then
                                                                    att_ref.TextString = DataGridView_Cables.Item("Column_Armoire", Int_Row).Value

                                                                End If
                                                            End Using
                                                        Next
                                                        Trans.Commit()
                                                        Exit Sub
                                                    End If

                                                End Using


                                            End If
                                            Exit Sub
                                        End If
                                    End Using
                                Catch

                                End Try

                            End While
                        Catch
                        End Try
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using

    End Sub
    ''' <summary>
    ''' Removes the entity with this handle from the first group that contains it. If the handle is
    ''' not in the current space, the id stays null and no group matches.
    ''' </summary>
    Public Sub Enlever_bloc_a_un_groupe(ByRef db As Database, Str_Handle_bloc As String)
        Dim my_obj_id As ObjectId
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                Using BTR As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        Try
                            While BTR_Itr.MoveNext
                                Try
                                    Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                    Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)
                                        Dim str As String = ""
                                        Try
                                            str = Ent.GetType.Name ' Récupération du type d'objet en cours de récupération.

                                        Catch
                                        End Try
                                        If Ent.Handle.ToString = Str_Handle_bloc Then
                                            my_obj_id = objId
                                        End If
                                    End Using
                                Catch

                                End Try

                            End While
                        Catch
                        End Try
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using

        Supprimer_bloc_groupe(db, my_obj_id)


    End Sub
    ''' <summary>
    ''' Removes the object from the first group that lists it, then stops. If it belongs to several
    ''' groups, the others keep it.
    ''' </summary>
    Private Sub Supprimer_bloc_groupe(ByRef db As Database, ByRef My_Object_id As ObjectId)


        'BLOCK dictionnary
        Using Group As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)

            'boucle dictionnary
            For Each gr As DBDictionaryEntry In Group

                Dim objid As ObjectId = gr.Value
                Using transactionManager As TransactionManager = db.TransactionManager
                    Using blockTableRecordTrans As Transaction = transactionManager.StartTransaction()
                        Using block As DBObject = blockTableRecordTrans.GetObject(objid, OpenMode.ForWrite, False, True)
                            Dim objgroup As Group = CType(block, Group)

                            Dim My_objid_list = objgroup.GetAllEntityIds()
                            'verifer si le bloc appartient au groupe
                            For z = 0 To UBound(My_objid_list)
                                If My_Object_id.Handle.ToString = My_objid_list(z).handle.ToString Then
                                    objgroup.Remove(My_Object_id)
                                    blockTableRecordTrans.Commit()
                                    Exit Sub
                                End If

                            Next

                        End Using
                    End Using
                End Using
            Next

        End Using

    End Sub

    ''' <summary>
    ''' Erases the first group whose name matches the parameter. The member entities stay in the
    ''' drawing.
    ''' </summary>
    Public Sub Supprimer_groupe(ByRef db As Database, Str_handel_groupe As String)


        'BLOCK dictionnary
        Using Group As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)

            'boucle dictionnary
            For Each gr As DBDictionaryEntry In Group

                Dim objid As ObjectId = gr.Value
                Using transactionManager As TransactionManager = db.TransactionManager
                    Using blockTableRecordTrans As Transaction = transactionManager.StartTransaction()
                        Using block As DBObject = blockTableRecordTrans.GetObject(objid, OpenMode.ForWrite, False, True)
                            Dim objgroup As Group = CType(block, Group)
                            If objgroup.Name = Str_handel_groupe Then


                                'FAIRE DISPARAITRE LE GROUPPE 
                                objgroup.Erase()
                                blockTableRecordTrans.Commit()
                                Exit Sub
                            End If

                        End Using
                    End Using
                End Using
            Next

        End Using

    End Sub
    ''' <summary>
    ''' Creates one new group for each reference of the named block in the current space. Each group
    ''' is named after the reference's handle and receives a circuit label.
    ''' </summary>
    Public Sub A_partir_dun_nom_bloc_crer_un_nouveau_groupe_pour_chaque_bloc(ByRef db As Database, My_form_inserer_bloc As Form_Inserer_Bloc, Str_Nom_bloc_a_creer_un_groupe As String)


        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                Dim objectid As ObjectId = db.CurrentSpaceId

                Using BTR As BlockTableRecord = objectid.GetObject(OpenMode.ForWrite, False, True)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        Try
                            While BTR_Itr.MoveNext
                                Try
                                    Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                    Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)
                                        Dim str As String = ""
                                        Try
                                            str = Ent.GetType.Name ' Récupération du type d'objet en cours de récupération.

                                        Catch
                                        End Try
                                        'VERIFIER SI LE BLOC EST UN BLOC REFERENCE
                                        If Ent.GetType.ToString = "Teigha.DatabaseServices.BlockReference" Then
                                            Dim str_nom As String = ""
                                            Using Bloc As BlockReference = Ent
                                                Dim bool_OK As Boolean = True

                                                'SI BLOC EST UN BLOC IL TROUVE LE NOM
                                                If bool_OK Then
                                                    str_nom = ""
                                                    If Bloc.IsDynamicBlock = False Then
                                                        str_nom = Bloc.Name
                                                    Else
                                                        Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                            str_nom = Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(Trans, Bloc)
                                                        End Using
                                                    End If

                                                    If str_nom = Str_Nom_bloc_a_creer_un_groupe Then
                                                        Dim Nom_du_group As String = Ent.Handle.ToString
                                                        Dim i As Integer = 0
                                                        ' While the name is taken, the number after the handle
                                                        ' grows: handle 3F becomes 3F1, then 3F2.
                                                        While Verifier_presence_groupe(db, Nom_du_group) = True
                                                            i += 1
                                                            Nom_du_group = Ent.Handle.ToString & i
                                                        End While

                                                        '
                                                        'AJOUTER NOUVEAU GROUPE
                                                        '
                                                        Dim bt2 As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                                                        Dim oidBlock As ObjectId = bt2(BlockTableRecord.ModelSpace)
                                                        Dim btr2 As BlockTableRecord = oidBlock.GetObject(OpenMode.ForWrite)
                                                        Dim oidDict As ObjectId = oidBlock.Database.GroupDictionaryId
                                                        Dim dict As DBDictionary = oidDict.GetObject(OpenMode.ForWrite)

                                                        'AJOUT DU GROUP + QUELQUES ENTITES
                                                        Dim grp As New Group

                                                        ' The group is stored under its own name, the key that
                                                        ' Group.Name gives back.
                                                        dict.SetAt(Nom_du_group, grp)


                                                        grp.Name = Nom_du_group
                                                        grp.Selectable = True
                                                        ' The reference is the group's only member until the
                                                        ' label is added below.
                                                        grp.Append(Bloc.ObjectId)

                                                        grp.Dispose()


                                                        ' The new group name is passed, so the label goes
                                                        ' into this group rather than the tree selection.
                                                        Inserer_etiquette_circuit_depuis_treeview(db, Form_DRANERO_BrasaNix.DataGridView_Blocs, Form_DRANERO_BrasaNix.DataGridView_Balise, Form_DRANERO_BrasaNix.DataGridView_Axe, Form_DRANERO_BrasaNix.TreeView_Liste, My_form_inserer_bloc, True, Nom_du_group)

                                                    End If
                                                End If

                                            End Using


                                        End If
                                    End Using
                                Catch

                                End Try

                            End While
                        Catch
                        End Try
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try
            Trans.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' True when a group with this exact name exists.
    ''' </summary>
    Public Function Verifier_presence_groupe(ByRef db As Database, Str_nom_groupe As String) As Boolean
        Verifier_presence_groupe = False
        Using Group As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)
            For Each gr As DBDictionaryEntry In Group

                Dim objid As ObjectId = gr.Value
                Using transactionManager As TransactionManager = db.TransactionManager
                    Using blockTableRecordTrans As Transaction = transactionManager.StartTransaction()
                        Using block As DBObject = blockTableRecordTrans.GetObject(objid, OpenMode.ForWrite, False, True)
                            Dim objgroup As Group = CType(block, Group)
                            If objgroup.Name = Str_nom_groupe Then
                                Return True
                            End If
                        End Using
                    End Using
                End Using
            Next

        End Using
    End Function
    Public Sub Ajouter_bloc_a_un_nouveau_groupe(ByRef db As Database, Str_Handle As String)


        'BLOCK dictionnary
        Using Group As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)

            'boucle dictionnary
            For Each gr As DBDictionaryEntry In Group

                Dim objid As ObjectId = gr.Value
                Using transactionManager As TransactionManager = db.TransactionManager
                    Using blockTableRecordTrans As Transaction = transactionManager.StartTransaction()
                        Using block As DBObject = blockTableRecordTrans.GetObject(objid, OpenMode.ForWrite, False, True)
                            Dim objgroup As Group = CType(block, Group)

                            MsgBox(objgroup.Name)

                            Dim My_objid_list = objgroup.GetAllEntityIds()
                            For z = 0 To UBound(My_objid_list)

                            Next
                        End Using
                    End Using
                End Using
            Next

        End Using

    End Sub

    ''' <summary>
    ''' Returns the insertion point of the block reference with this handle. If the handle is not
    ''' found, or the entity is not a block reference, the function returns the default point
    ''' (0,0,0).
    ''' </summary>
    Public Function Position_bloc_suviant_handle(ByRef db As Database, str_handle_Bloc As String) As Point3d
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                'obtenir blockreference de l'id
                Using BTR As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        Try
                            While BTR_Itr.MoveNext
                                Try
                                    Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                    Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)
                                        If Ent.Handle.ToString = str_handle_Bloc Then
                                            Using Bloc As BlockReference = Ent
                                                Position_bloc_suviant_handle = Bloc.Position()
                                                Exit Function
                                            End Using
                                        End If
                                    End Using
                                Catch
                                End Try
                            End While
                        Catch
                        End Try
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using

    End Function
    ''' <summary>
    ''' Returns the insertion point shifted by the dynamic properties PositionCircuit X and
    ''' PositionCircuit Y, or the origin when the handle is not found. The offsets are added as they
    ''' are, without the reference's rotation or scale. Example: insertion (100,200) with X 30 and Y
    ''' −15 gives (130,185).
    ''' </summary>
    Public Function Position_bloc_DYNAMIQUE_suviant_handle(ByRef db As Database, str_handle_Bloc As String) As Point3d
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                'obtenir blockreference de l'id
                Dim objectid As ObjectId = db.CurrentSpaceId
                Using BTR As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        While BTR_Itr.MoveNext()
                            Try
                                Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead)
                                    If Ent.Handle.ToString = str_handle_Bloc Then

                                        Using Bloc As BlockReference = Ent

                                            Dim point_dynamique As Point3d = Bloc.Position()
                                            Dim Double_x As Double = point_dynamique.X
                                            Dim Double_y As Double = point_dynamique.Y
                                            Dim Double_z As Double = point_dynamique.Z

                                            'OBTENIR COORDONNNEES A PARTIR DES ACTIONS DYNAMIQUES
                                            Using daction As DynamicBlockReferencePropertyCollection = Bloc.DynamicBlockReferencePropertyCollection
                                                For Each prop As DynamicBlockReferenceProperty In daction

                                                    If prop.PropertyName = "PositionCircuit X" Then
                                                        Double_x += prop.Value
                                                    End If
                                                    If prop.PropertyName = "PositionCircuit Y" Then
                                                        Double_y += prop.Value
                                                    End If

                                                Next

                                            End Using

                                            Position_bloc_DYNAMIQUE_suviant_handle = New Point3d(Double_x, Double_y, Double_z)
                                            Exit Function
                                        End Using
                                    End If
                                End Using
                            Catch
                            End Try
                        End While
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using

    End Function
    ''' <summary>
    ''' Picks the member of the named group that a label attaches to. It takes the first
    ''' DRANERO_Boite_Derivation block, otherwise the last block reference in member order,
    ''' otherwise an empty string.
    ''' </summary>
    Private Function Handle_bloc_dans_groupe(ByRef db As Database, BD_GROUPE_Name As String) As String
        Dim Str_handle As String = ""

        'BLOCK dictionnary
        Using Group As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)

            'boucle dictionnary
            For Each gr As DBDictionaryEntry In Group

                Dim objid As ObjectId = gr.Value
                Using transactionManager As TransactionManager = db.TransactionManager
                    Using blockTableRecordTrans As Transaction = transactionManager.StartTransaction()
                        Using block As DBObject = blockTableRecordTrans.GetObject(objid, OpenMode.ForWrite, False, True)
                            Dim objgroup As Group = CType(block, Group)
                            If objgroup.Name = BD_GROUPE_Name Then

                                Dim My_objid_list = objgroup.GetAllEntityIds()
                                'verifier si c'est un bloc et sur un layer pas bloqué
                                For z = 0 To UBound(My_objid_list)
                                    Dim str_handle_bloc As String = My_objid_list(z).handle.ToString

                                    Dim bool_bloc As Boolean = Verifier_si_bloc_suviant_handle(db, My_objid_list(z).handle.ToString)


                                    'commencer par bloc et verifier si le NOM EST bloc  DRANERO_Boite_Derivation et adur=ger si bloc present sisson le suviant
                                    Dim str_nom As String = Description_bloc_suviant_handle(db, My_objid_list(z).handle.ToString)

                                    If bool_bloc = True Then
                                        Str_handle = My_objid_list(z).handle.ToString
                                    End If
                                    ' Returns at once, so a junction box wins over any block seen
                                    ' before or after it.
                                    If str_nom = "BLOC : DRANERO_Boite_Derivation" Then
                                        Str_handle = My_objid_list(z).handle.ToString
                                        Return Str_handle

                                    End If
                                Next

                            End If

                        End Using
                        blockTableRecordTrans.Commit()
                    End Using
                End Using
            Next

        End Using
        Return Str_handle

    End Function

    ''' <summary>
    ''' Handles each group that contains Str_Handle, or with Bool_nom_groupe each group named
    ''' Str_Handle. It lists the group's blocks under the root node "BLOCS" and its texts under
    ''' "TEXTES", and counts every newly listed block into the power grid. With Bool_only_puissance,
    ''' only the block list and the power grid are filled.
    ''' </summary>
    Public Sub Liste_les_blocs_et_les_textes_dans_nodes(ByRef db As Database, ByRef TreeView_Liste As TreeView, Str_Handle As String, ByRef Datagridivew_Puissance As DataGridView, Optional Bool_only_puissance As Boolean = False, Optional Bool_nom_groupe As Boolean = False)

        'BLOCK dictionnary

        Using Group As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)

            'boucle dictionnary
            For Each gr As DBDictionaryEntry In Group

                Dim objid As ObjectId = gr.Value
                Using transactionManager As TransactionManager = db.TransactionManager
                    Using blockTableRecordTrans As Transaction = transactionManager.StartTransaction()
                        Using block As DBObject = blockTableRecordTrans.GetObject(objid, OpenMode.ForWrite, False, True)
                            Dim objgroup As Group = CType(block, Group)

                            Dim My_objid_list = objgroup.GetAllEntityIds()

                            Dim bool_traiter As Boolean = False
                            'VERIFIER SI LhANDEL EST DANS LE GROUPE
                            For i = 0 To UBound(My_objid_list)
                                Dim str_handle_bloc As String = My_objid_list(i).handle.ToString
                                If Str_Handle = str_handle_bloc Then
                                    bool_traiter = True
                                    Exit For
                                End If

                            Next
                            If Bool_nom_groupe = True Then
                                If objgroup.Name = Str_Handle Then
                                    bool_traiter = True

                                End If
                            End If
                            'SI LE HANDEL EST DANS LE GROUPE
                            If bool_traiter = True Then
                                'SI CC'EST LE BON GROUPE
                                'RECUPERER TOUTES LES VALEURS ET CONSTANTES
                                For z = 0 To UBound(My_objid_list)
                                    Dim str_handle_bloc As String = My_objid_list(z).handle.ToString
                                    Dim str_nom As String = Description_bloc_suviant_handle(db, str_handle_bloc)


                                    ' Description_bloc_suviant_handle returns the handle itself
                                    ' for members that are neither blocks nor texts, so those are
                                    ' skipped here.
                                    If Not str_nom = My_objid_list(z).handle.ToString Then
                                        If Not str_nom = "" Then
                                            If str_nom.Contains("BLOC :") Then
                                                Dim bool_handle_bloc_existe As Boolean = False
                                                For i = 0 To TreeView_Liste.Nodes("BLOCS").Nodes.Count - 1
                                                    If TreeView_Liste.Nodes("BLOCS").Nodes.Item(i).Name = My_objid_list(z).handle.ToString Then
                                                        bool_handle_bloc_existe = True
                                                        Exit For
                                                    End If
                                                Next
                                                ' A block already listed under this handle is
                                                ' neither listed nor counted again. Calling this for
                                                ' several groups therefore does not double the power
                                                ' quantities. Texts are not checked and can repeat.
                                                If bool_handle_bloc_existe = False Then

                                                    TreeView_Liste.Nodes("BLOCS").Nodes.Add(My_objid_list(z).handle.ToString, str_nom)
                                                    'AJOUTE LE NOM DE BLOC DANS LE CALCUL DE PUISSSANCE
                                                    Ajouter_Bloc_dans_datagirdview_puissance(Datagridivew_Puissance, Replace(str_nom, "BLOC : ", ""), My_objid_list(z).handle.ToString)
                                                    'AJOUTE LES ATTRIBUTS
                                                    If Bool_only_puissance = False Then
                                                        ' The tool's own DRANERO blocks get no attribute
                                                        ' nodes.
                                                        If str_nom.ToString.Contains("DRANERO") = False Then
                                                            Ajouter_les_infos_attributs_dans_le_treeview(db, TreeView_Liste, My_objid_list(z).handle.ToString)
                                                        End If

                                                    End If
                                                End If
                                            Else
                                                If Bool_only_puissance = False Then
                                                    TreeView_Liste.Nodes("TEXTES").Nodes.Add(My_objid_list(z).handle.ToString, str_nom)
                                                End If

                                            End If
                                        End If
                                    End If


                                Next

                            End If

                        End Using
                        blockTableRecordTrans.Commit()
                    End Using
                End Using
            Next

        End Using

    End Sub
    ''' <summary>
    ''' Name of the first group that lists this handle, or an empty string.
    ''' </summary>
    Public Function Nom_du_groupe_de_letiquette(ByRef db As Database, Str_Handle_etiquette As String) As String
        Dim Str_nom_groupe As String = ""

        'BLOCK dictionnary
        Using Group As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)

            'boucle dictionnary
            For Each gr As DBDictionaryEntry In Group

                Dim objid As ObjectId = gr.Value
                Using transactionManager As TransactionManager = db.TransactionManager
                    Using blockTableRecordTrans As Transaction = transactionManager.StartTransaction()
                        Using block As DBObject = blockTableRecordTrans.GetObject(objid, OpenMode.ForWrite, False, True)
                            Dim objgroup As Group = CType(block, Group)

                            Dim My_objid_list = objgroup.GetAllEntityIds()


                            Dim bool_traiter As Boolean = False
                            'VERIFIER SI LhANDEL EST DANS LE GROUPE
                            For z = 0 To UBound(My_objid_list)
                                Dim str_handle_bloc As String = My_objid_list(z).handle.ToString
                                If Str_Handle_etiquette = str_handle_bloc Then
                                    Str_nom_groupe = objgroup.Name

                                    Return Str_nom_groupe
                                End If

                            Next

                        End Using
                    End Using
                End Using
            Next

        End Using

        Nom_du_groupe_de_letiquette = Str_nom_groupe

    End Function
    ''' <summary>
    ''' One row per block name. A repeated name adds 1 to its quantity and keeps the handle of the
    ''' first occurrence.
    ''' </summary>
    Private Sub Ajouter_Bloc_dans_datagirdview_puissance(ByRef Datagridivew_Puissance As DataGridView, Str_texte As String, Str_handle As String)
        Dim bool_doublons As Boolean = False
        For i = 0 To Datagridivew_Puissance.Rows.Count - 1
            If Datagridivew_Puissance.Item("Column_Nom_Bloc", i).Value = Str_texte Then
                Datagridivew_Puissance.Item("Column_Quantité", i).Value = Datagridivew_Puissance.Item("Column_Quantité", i).Value + 1
                bool_doublons = True
                Exit Sub
            End If

        Next
        If bool_doublons = False Then
            Dim int_ligne As Integer = Datagridivew_Puissance.Rows.Add
            Datagridivew_Puissance.Item("Column_HANDLE", int_ligne).Value = Str_handle
            Datagridivew_Puissance.Item("Column_Nom_Bloc", int_ligne).Value = Str_texte
            Datagridivew_Puissance.Item("Column_Quantité", int_ligne).Value = 1
        End If
    End Sub
    ''' <summary>
    ''' Sums power × quantity over rows whose DRANERO_CALCUL_PUISSANCE flag contains OUI. Returns
    ''' "Erreur calcul" when either column is missing or a flagged power is not numeric, "Aucune
    ''' info." when the total is 0, and the number otherwise. Cell colors record each row's outcome:
    ''' coral when an empty power was set to 0, light green when read, light coral when rejected.
    ''' </summary>
    Public Function Calculer_les_puissances_suivant_datagridview_avec_mise_en_forme_en_W(ByRef DataGridView_Nomenclature As DataGridView) As Object
        Dim Total_puissance As Object
        Dim bool_traiter As Boolean = False
        For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
            If DataGridView_Nomenclature.Columns(i).Name = "PUISSANCE" Then
                bool_traiter = True
                Exit For
            End If
        Next
        If bool_traiter = False Then
            Total_puissance = "Erreur calcul"
            Return Total_puissance
        End If
        bool_traiter = False
        'Vérifier si la colonne A à traiter existe
        For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
            If DataGridView_Nomenclature.Columns(i).Name = "DRANERO_CALCUL_PUISSANCE" Then
                bool_traiter = True
                Exit For
            End If
        Next
        If bool_traiter = False Then
            Total_puissance = "Erreur calcul"
            Return Total_puissance
        End If
        Total_puissance = 0
        'calcul 
        For i = 0 To DataGridView_Nomenclature.RowCount - 1
            If Not DataGridView_Nomenclature.Item("DRANERO_CALCUL_PUISSANCE", i).Value = Nothing Then
                ' The flag is searched with Contains, and case counts here, unlike the upper-cased
                ' flag checks for cables.
                If DataGridView_Nomenclature.Item("DRANERO_CALCUL_PUISSANCE", i).Value.ToString.Contains("OUI") Then
                    'From datagridview
                    Dim str_texte As String = ""
                    str_texte = DataGridView_Nomenclature.Item("PUISSANCE", i).Value

                    ' An empty power counts as 0 and is colored coral. The coral check below keeps
                    ' that mark from being replaced by green.
                    If str_texte = "" Then
                        str_texte = 0
                        DataGridView_Nomenclature.Item("PUISSANCE", i).Value = 0
                        DataGridView_Nomenclature.Item("PUISSANCE", i).Style.BackColor = Drawing.Color.Coral
                    End If

                    ' The text is reshaped for a comma decimal separator and the unit W is
                    ' dropped: "1.5 W" becomes "1,5".
                    str_texte = Replace(str_texte, ".", ",")
                    str_texte = Replace(str_texte, " ", "")
                    str_texte = Replace(str_texte, "W", "")
                    Try
                        If IsNumeric(str_texte) Then
                            Dim Double_Value As Double = Convert.ToDouble(str_texte)
                            'si la cellule n'est pas en orange la mettre en vert
                            If Not DataGridView_Nomenclature.Item("PUISSANCE", i).Style.BackColor = Drawing.Color.Coral Then
                                DataGridView_Nomenclature.Item("PUISSANCE", i).Style.BackColor = Drawing.Color.LightGreen
                            End If

                            'ajotue la quantité et mutiplie quantité et puissance 
                            Total_puissance += Double_Value * DataGridView_Nomenclature.Item("Column_Quantité", i).Value

                        Else
                            ' Stops at the first bad row; later rows keep their previous colors.
                            Total_puissance = "Erreur calcul"
                            'SI PAS NUMERIQUE ROUGE
                            DataGridView_Nomenclature.Item("PUISSANCE", i).Style.BackColor = Drawing.Color.LightCoral
                            Return Total_puissance
                        End If
                    Catch runEx As Exception
                        Total_puissance = "Erreur calcul"
                        'SI PAS NUMERIQUE
                        DataGridView_Nomenclature.Item("PUISSANCE", i).Style.BackColor = Drawing.Color.LightCoral
                        Return Total_puissance
                    End Try
                End If
            End If
        Next
        If Total_puissance = 0 Then
            Total_puissance = "Aucune info."

        End If
        Return Total_puissance

    End Function
    ''' <summary>
    ''' Over rows flagged DRANERO_INSERER_CABLES, sums the vertical drop from the building height
    ''' to each block's installation height, times its quantity. DRANERO blocks and the circuit
    ''' label block are skipped. Returns "Erreur calcul" for a missing column or a non-numeric
    ''' height. A negative total is returned as 0.
    ''' </summary>
    Public Function Calculer_les_longueurs_suivant_datagridview_nomenclature(ByRef DataGridView_Nomenclature As DataGridView, Double_hauteur_bat As Double) As Object
        Dim Total_puissance As Object
        Dim bool_traiter As Boolean = False
        For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
            If DataGridView_Nomenclature.Columns(i).Name = "HAUTEUR" Then
                bool_traiter = True
                Exit For
            End If
        Next
        If bool_traiter = False Then
            Total_puissance = "Erreur calcul"
            Return Total_puissance
        End If
        bool_traiter = False
        'Vérifier si la colonne A à traiter existe
        For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
            If DataGridView_Nomenclature.Columns(i).Name = "DRANERO_INSERER_CABLES" Then
                bool_traiter = True
                Exit For
            End If
        Next
        If bool_traiter = False Then
            Total_puissance = "Erreur calcul"
            Return Total_puissance
        End If
        Total_puissance = 0
        'calcul 
        For i = 0 To DataGridView_Nomenclature.RowCount - 1
            ' Column_Nom_Bloc must hold a string in every row, because Contains is called on it
            ' directly.
            If Not DataGridView_Nomenclature.Item("Column_Nom_Bloc", i).Value.Contains("DRANERO") Then

                If Not DataGridView_Nomenclature.Item("Column_Nom_Bloc", i).Value.Contains(Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Nom_bloc_etiquette.Text) Then
                    If Not DataGridView_Nomenclature.Item("DRANERO_INSERER_CABLES", i).Value = Nothing Then
                        If DataGridView_Nomenclature.Item("DRANERO_INSERER_CABLES", i).Value.ToString.ToUpper.Contains("OUI") Then
                            'From datagridview
                            Dim str_texte As String = ""
                            str_texte = DataGridView_Nomenclature.Item("HAUTEUR", i).Value

                            If str_texte = "" Then
                                str_texte = 0
                                DataGridView_Nomenclature.Item("HAUTEUR", i).Value = 0
                                DataGridView_Nomenclature.Item("HAUTEUR", i).Style.BackColor = Drawing.Color.Coral

                            End If

                            str_texte = Replace(str_texte, ".", ",")
                            str_texte = Replace(str_texte, " ", "")
                            str_texte = Replace(str_texte, "M", "")
                            str_texte = Replace(str_texte, "m", "")
                            Try
                                If IsNumeric(str_texte) Then
                                    Dim Double_Value As Double = Convert.ToDouble(str_texte)
                                    'si la cellule n'est pas en orange la mettre en vert
                                    If Not DataGridView_Nomenclature.Item("HAUTEUR", i).Style.BackColor = Drawing.Color.Coral Then
                                        DataGridView_Nomenclature.Item("HAUTEUR", i).Style.BackColor = Drawing.Color.LightGreen
                                    End If

                                    'ajoute la quantité et mutiplie quantité et hauteur
                                    Total_puissance += (Double_hauteur_bat - Double_Value) * DataGridView_Nomenclature.Item("Column_Quantité", i).Value

                                Else
                                    Total_puissance = "Erreur calcul"
                                    'SI PAS NUMERIQUE ROUGE
                                    DataGridView_Nomenclature.Item("HAUTEUR", i).Style.BackColor = Drawing.Color.LightCoral
                                    Return Total_puissance
                                End If
                            Catch runEx As Exception
                                Total_puissance = "Erreur calcul"
                                'SI PAS NUMERIQUE
                                DataGridView_Nomenclature.Item("HAUTEUR", i).Style.BackColor = Drawing.Color.LightCoral
                                Return Total_puissance
                            End Try
                        End If
                    End If
                End If
            End If

        Next
        If Total_puissance < 0 Then
            Total_puissance = 0
        End If
        Calculer_les_longueurs_suivant_datagridview_nomenclature = Total_puissance

    End Function

    ''' <summary>
    ''' Rebuilds the columns generated from block descriptions. It drops everything after the first
    ''' 14 columns, then re-adds a column for each key found in a #DRANERO# description and fills
    ''' in that row's value.
    ''' </summary>
    Public Sub Analyser_les_descriptions_pour_creer_les_colonnes(ByRef DataGridView_Nomenclature As DataGridView)

        Try  'Vide  les colonnes crée dans le datagridview
            ' The upper bound is evaluated once, so this removes the last column Count − 14 times.
            ' Example: with 17 columns, 3 are removed and the first 14 remain.
            For i = 14 To DataGridView_Nomenclature.Columns.Count - 1
                DataGridView_Nomenclature.Columns.RemoveAt(DataGridView_Nomenclature.Columns.Count - 1)
            Next
            For i = 0 To DataGridView_Nomenclature.RowCount - 1
                Dim Str_Description As String = DataGridView_Nomenclature.Item("Column_Nomenclature_Description", i).Value
                If Not Str_Description = Nothing Then
                    If Str_Description.Contains("#DRANERO#") Then
                        Ajouter_colonne_et_valeur_au_tableau_suivant_description_bloc(DataGridView_Nomenclature, Str_Description, i)
                    Else 'MODIFIER LE DESCRIPTION A LA DEFINITION VISIBLE
                        ' A description without the marker is shown unchanged.
                        DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", i).Value = DataGridView_Nomenclature.Item("Column_Nomenclature_Description", i).Value

                    End If
                End If


            Next

            'MODIFIE LE texte pour la colonne puissance

            For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
                ' Headers and editability are set after all rows are parsed, because these columns
                ' exist only once a description has created them.
                If DataGridView_Nomenclature.Columns(i).Name = "PUISSANCE" Then
                    DataGridView_Nomenclature.Columns(i).HeaderText = "Puissance en W"
                    DataGridView_Nomenclature.Columns(i).ReadOnly = False

                End If
            Next
            For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
                If DataGridView_Nomenclature.Columns(i).Name = "HAUTEUR" Then
                    DataGridView_Nomenclature.Columns(i).HeaderText = "Hauteur d'installation ( en m )"
                    DataGridView_Nomenclature.Columns(i).ReadOnly = False

                End If
            Next


        Catch runEx As Exception
            MsgBox(runEx.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills each power row's description from the comments of the block definition with the same
    ''' name, with line breaks turned into spaces. Every row scans the whole block table, so the
    ''' progress bar advances rows × definitions times.
    ''' </summary>
    Public Sub Ajouter_description_au_datagridview_puissance(ByRef db As Database, ByRef Datagridivew_Puissance As DataGridView)

        'parcours la datagridview
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Using BT_TR As BlockTable = Trans.GetObject(db.BlockTableId, OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.


                For i = 0 To Datagridivew_Puissance.Rows.Count - 1
                    Dim str_bloc_name_datagridview As String = Datagridivew_Puissance.Item("Column_Nom_Bloc", i).Value

                    For Each btr_id As ObjectId In BT_TR

                        Using btr As BlockTableRecord = Trans.GetObject(btr_id, OpenMode.ForRead)
                            Form_DRANERO_BrasaNix.Progress_Bar_UP()
                            Dim Str_nom As String = btr.Name

                            ' Anonymous definition names contain "*". Their real name is the XData
                            ' value that follows the "AcDbDynamicBlockTrueName" entry. Without
                            ' that entry the anonymous name is kept.
                            If InStr(Str_nom, "*") Then
                                Dim rbuf As Teigha.DatabaseServices.ResultBuffer = btr.XData
                                If Not rbuf Is Nothing Then
                                    'start an infinite loop and exit when found
                                    Dim rbEnum As Teigha.DatabaseServices.ResultBufferEnumerator = rbuf.GetEnumerator()
                                    While rbEnum.MoveNext()
                                        'si le nom est du bloc dynamique cherche le nom True
                                        If rbEnum.Current.Value.ToString = "AcDbDynamicBlockTrueName" Then
                                            Try
                                                rbEnum.MoveNext()
                                                Str_nom = rbEnum.Current.Value.ToString
                                                Exit While
                                            Catch

                                            End Try

                                        End If

                                    End While
                                End If
                            End If
                            If Str_nom = str_bloc_name_datagridview Then
                                Datagridivew_Puissance.Item("Column_Nomenclature_Description", i).Value = Replace(btr.Comments, vbNewLine, " ")
                            End If

                        End Using

                    Next
                Next
            End Using
        End Using

    End Sub
    ''' <summary>
    ''' Parses one encoded description into columns. First "#FIN#" becomes a line break and
    ''' "#DRANERO#" is removed; each line then reads #NAME#VALUE. Example:
    ''' "#DRANERO##PUISSANCE#1500#FIN##DESC#Lampe" gives the lines "#PUISSANCE#1500" and
    ''' "#DESC#Lampe". Column PUISSANCE gets 1500 and the visible description becomes "Lampe".
    ''' </summary>
    Private Sub Ajouter_colonne_et_valeur_au_tableau_suivant_description_bloc(ByRef DataGridView_Nomenclature As DataGridView, Str_description As String, Int_Row As Integer)
        ', COMMENTER par # et le texte
        Str_description = Str_description.Replace("#FIN#", vbNewLine)
        Str_description = Str_description.Replace("#DRANERO#", "")
        Dim byteStr() As Byte = System.Text.Encoding.UTF8.GetBytes(Str_description)
        Using streamString As New System.IO.MemoryStream(byteStr)
            Using cardsReader As New System.IO.StreamReader(streamString)
                'SEPARER AVANT ET APRES SUIVANT SI collone ou row
                Dim myLine As String
                'Pour chaque ligne
                Do
                    myLine = cardsReader.ReadLine
                    Dim bool_valeur As Boolean = False
                    Dim Str_nom_clolonne As String = ""
                    Dim Str_TEXTE_clolonne As String = ""
                    ' Empty lines also compare equal to Nothing and are skipped.
                    If myLine <> Nothing Then


                        'boucle dans carctère par carctère
                        For i = 1 To myLine.Count - 1

                            If myLine(i) <> "#" Then
                                'si valeur est false ajoue une lettre au texte 'si valeur est TRUE ajouter lettre à la valeur
                                If bool_valeur = False Then
                                    Str_nom_clolonne = Str_nom_clolonne & myLine(i)
                                Else
                                    Str_TEXTE_clolonne = Str_TEXTE_clolonne & myLine(i)

                                End If
                            Else
                                '"#" passe à la valeur
                                bool_valeur = True
                            End If
                        Next
                        'Si c'est la valeur description alors ajouter a la datagridvview autrement ajouter une colonne si elle existe pas et ajouter la valeur

                        If Str_nom_clolonne = "DESC" Then
                            DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", Int_Row).Value = Str_TEXTE_clolonne
                        Else
                            ' A key with an empty value creates no column.
                            If Not Str_TEXTE_clolonne = "" Then
                                If Ajouter_colonne(DataGridView_Nomenclature, Str_nom_clolonne) = True Then
                                    DataGridView_Nomenclature.Item(Str_nom_clolonne, Int_Row).Value = Str_TEXTE_clolonne
                                End If
                            End If
                        End If


                    End If
                Loop While Not myLine Is Nothing

            End Using ' End Dispose cardsReader
        End Using ' End Dispose streamString
    End Sub
    ''' <summary>
    ''' Makes sure a nomenclature column with this name exists. The three DRANERO flag columns
    ''' become OUI/NON drop-downs; any other name becomes a text column titled with that name.
    ''' Returns False for an empty name or when adding fails, True otherwise.
    ''' </summary>
    Private Function Ajouter_colonne(ByRef DataGridView_Nomenclature As DataGridView, STR_NAME_CLONNE As String) As Boolean
        Ajouter_colonne = False
        If STR_NAME_CLONNE = "" Then
            Exit Function
        End If
        Try
            'verifie si la colonne existe
            For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
                If DataGridView_Nomenclature.Columns(i).Name = STR_NAME_CLONNE Then
                    Ajouter_colonne = True
                    Exit Function
                End If

            Next
            If STR_NAME_CLONNE = "DRANERO_SOUS_REPERE" Then
                Dim DataGridViewComboBoxColumn As New DataGridViewComboBoxColumn
                DataGridViewComboBoxColumn.Items.Add("OUI")
                DataGridViewComboBoxColumn.Items.Add("NON")
                DataGridViewComboBoxColumn.HeaderText = "Insérer des sous repéres"
                DataGridViewComboBoxColumn.Name = STR_NAME_CLONNE
                DataGridView_Nomenclature.Columns.Add(DataGridViewComboBoxColumn)
                Ajouter_colonne = True

            Else
                If STR_NAME_CLONNE = "DRANERO_INSERER_CABLES" Then
                    Dim DataGridViewComboBoxColumn As New DataGridViewComboBoxColumn
                    DataGridViewComboBoxColumn.Items.Add("OUI")
                    DataGridViewComboBoxColumn.Items.Add("NON")
                    DataGridViewComboBoxColumn.HeaderText = "Insérer un câbles"
                    DataGridViewComboBoxColumn.Name = STR_NAME_CLONNE
                    DataGridView_Nomenclature.Columns.Add(DataGridViewComboBoxColumn)
                    Ajouter_colonne = True
                Else
                    If STR_NAME_CLONNE = "DRANERO_CALCUL_PUISSANCE" Then
                        Dim DataGridViewComboBoxColumn As New DataGridViewComboBoxColumn
                        DataGridViewComboBoxColumn.Items.Add("OUI")
                        DataGridViewComboBoxColumn.Items.Add("NON")
                        DataGridViewComboBoxColumn.HeaderText = "Calculer la puissance"
                        DataGridViewComboBoxColumn.Name = STR_NAME_CLONNE
                        DataGridView_Nomenclature.Columns.Add(DataGridViewComboBoxColumn)
                        Ajouter_colonne = True

                    Else

                        DataGridView_Nomenclature.Columns.Add(STR_NAME_CLONNE, STR_NAME_CLONNE)
                        Ajouter_colonne = True
                    End If
                End If
            End If
        Catch

        End Try


    End Function
    ''' <summary>
    ''' Copies the definition named Str_nom_bloc from the template drawing at Path_MES_MODELS,
    ''' unless a definition with that exact name (case counts) is already present. Errors are
    ''' swallowed, so a missing template or name leaves the drawing unchanged without notice.
    ''' </summary>
    Public Sub Importations_Bloc(ByRef DB As Database, Str_nom_bloc As String)

        ' Verification si le bloc est importé dans la base de donnée
        Using T As Transaction = DB.TransactionManager.StartTransaction()

            Using BlockTable As BlockTable = T.GetObject(DB.BlockTableId, OpenMode.ForRead)
                For Each BlockTableRecordId As ObjectId In BlockTable

                    Using BlockTableRecord As BlockTableRecord = T.GetObject(BlockTableRecordId, OpenMode.ForRead)

                        Dim str As String = BlockTableRecord.Name
                        If str = Str_nom_bloc Then

                            ' Leaving here ends a transaction that only read, without a commit.
                            Exit Sub
                        End If
                    End Using

                Next
            End Using
        End Using
       
        Try
            Dim Class_Logiciel_DRANERO_Brasanix As New Class_Logiciel_DRANERO_Brasanix
            Using MyDb As New Database(False, False)
                MyDb.ReadDwgFile(Class_Logiciel_DRANERO_Brasanix.Path_MES_MODELS, FileOpenMode.OpenForReadAndAllShare, False, Nothing)
                DB.Insert(Str_nom_bloc, Str_nom_bloc, MyDb, True)
            End Using
        Catch

        End Try

      
    End Sub
    ''' <summary>
    ''' Rebuilds the tree with one node per group, keyed by the group name. When a member handle of
    ''' a group appears in the cable grid, the group's node text takes that row's reference and
    ''' description, and the node gets an "ETIQUETTE CABLE" child for each such member. When several
    ''' rows match, the last one sets the text.
    ''' </summary>
    Public Sub Actualiser_liste_etiquette_cables_dans_treeview(ByRef db As Database, ByRef TreeView_Liste As TreeView, ByRef DataGridView_Cables As DataGridView)
        'Actualise datagridview
        Form_DRANERO_BrasaNix.Actualiser_Datagridview_cables()
        ' The tree is hidden and suspended while every node is rebuilt, then shown again at the
        ' end.
        TreeView_Liste.Visible = False

        TreeView_Liste.SuspendLayout()


        TreeView_Liste.Nodes.Clear()

        Using Group As DBDictionary = db.GroupDictionaryId.GetObject(OpenMode.ForWrite)
            For Each gr As DBDictionaryEntry In Group

                Dim objid As ObjectId = gr.Value
                Using transactionManager As TransactionManager = db.TransactionManager
                    Using blockTableRecordTrans As Transaction = transactionManager.StartTransaction()
                        Using block As DBObject = blockTableRecordTrans.GetObject(objid, OpenMode.ForWrite, False, True)
                            Dim objgroup As Group = CType(block, Group)
                            Dim My_Node As TreeNode = TreeView_Liste.Nodes.Add(objgroup.Name, "Groupe - " & objgroup.Name & " - AUCUN Repère de cable ")
                            Dim My_objid_list = objgroup.GetAllEntityIds()
                            For i = 0 To UBound(My_objid_list)
                                Dim str_handle As String = My_objid_list(i).handle.ToString
                                For ii = 0 To DataGridView_Cables.Rows.Count - 1
                                    If DataGridView_Cables.Item("Column_Handel", ii).Value = str_handle Then
                                        My_Node.Text = "Groupe - " & objgroup.Name & " - Repère cable : " & DataGridView_Cables.Item("Column_Reperer", ii).Value & " - Description : " & DataGridView_Cables.Item("Column_Description", ii).Value
                                        My_Node.Nodes.Add(My_objid_list(i).handle.ToString, "ETIQUETTE CABLE")

                                    End If
                                Next

                            Next

                        End Using
                        blockTableRecordTrans.Commit()
                    End Using
                End Using
            Next

        End Using
        TreeView_Liste.Visible = True
        TreeView_Liste.ResumeLayout()

    End Sub
    ''' <summary>
    ''' Reloads the marker grid from every DRANERO_BALISE reference in the current space: position,
    ''' handle, and the DISTANCE and TENANT attributes. Bloc.Name is compared directly, so only the
    ''' reference's own name is matched.
    ''' </summary>
    Public Sub Completer_les_balises_dans_tableau(ByRef Db As Database, ByRef DataGridView_Balise As DataGridView)
        DataGridView_Balise.Rows.Clear()
        Using Trans As Transaction = Db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = Db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                'obtenir blockreference de l'id
                Dim objectid As ObjectId = Db.CurrentSpaceId
                Using BTR As BlockTableRecord = Db.CurrentSpaceId.GetObject(OpenMode.ForWrite)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        While BTR_Itr.MoveNext
                            Try
                                Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead)
                                    Dim str As String = ""
                                    Try
                                        str = Ent.GetType.Name ' Récupération du type d'objet en cours de récupération.
                                    Catch
                                    End Try

                                    If str = "BlockReference" Then
                                        Using Bloc As BlockReference = Ent
                                            If Bloc.Name = "DRANERO_BALISE" Then
                                                Dim row As Integer = DataGridView_Balise.Rows.Add
                                                DataGridView_Balise.Item("Column_Balise_Position_X", row).Value = Bloc.Position.X
                                                DataGridView_Balise.Item("Column_Balise_Position_Y", row).Value = Bloc.Position.Y
                                                DataGridView_Balise.Item("Column_Balise_Handle", row).Value = Bloc.Handle.ToString
                                                For i = 0 To Bloc.AttributeCollection.Count - 1
                                                    Using att_ref As AttributeReference = Bloc.AttributeCollection.Item(i).GetObject(OpenMode.ForRead)
                                                        If att_ref.Tag = "DISTANCE" Then
                                                            Dim Str_dist = att_ref.TextString
                                                            ' Same clean-up as for the building height: "2.5 m"
                                                            ' becomes "2,5" before conversion.
                                                            Str_dist = Replace(Str_dist, ".", ",")
                                                            Str_dist = Replace(Str_dist, " ", "")
                                                            Str_dist = Replace(Str_dist, "cm", "")
                                                            Str_dist = Replace(Str_dist, "CM", "")
                                                            Str_dist = Replace(Str_dist, "m", "")
                                                            Str_dist = Replace(Str_dist, "M", "")
                                                            Dim Double_distance As Double = 0

                                                            Try
                                                                ' A value that does not convert shows a message and
                                                                ' keeps 0, so the marker still takes part in the
                                                                ' distance search.
                                                                Double_distance = Convert.ToDouble(Str_dist)
                                                            Catch runEx As Exception
                                                                MsgBox("La balise avec la distance  " & att_ref.Tag & " ne peut etre convervti en valeur numérique merci de modifier la valeur")
                                                            End Try


                                                            DataGridView_Balise.Item("Column_Balise_Distance", row).Value = Double_distance
                                                            If DataGridView_Balise.Item("Column_Balise_Distance", row).Value Is Nothing Then
                                                                DataGridView_Balise.Item("Column_Balise_Distance", row).Value = 0
                                                            End If
                                                        Else
                                                            If att_ref.Tag = "TENANT" Then
                                                                DataGridView_Balise.Item("Column_Balise_Tenant", row).Value = att_ref.TextString
                                                                If DataGridView_Balise.Item("Column_Balise_Tenant", row).Value Is Nothing Then
                                                                    DataGridView_Balise.Item("Column_Balise_Tenant", row).Value = ""
                                                                End If
                                                            End If
                                                        End If
                                                    End Using
                                                Next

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
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using
    End Sub

    ''' <summary>
    ''' Returns the REPERE attribute text of the block with this handle, or an empty string.
    ''' </summary>
    Public Function Rechercher_Valeur_repere_dans_etiquette(ByRef db As Database, str_handle_Bloc As String) As String
        Dim Str As String = ""
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                'obtenir blockreference de l'id
                Dim objectid As ObjectId = db.CurrentSpaceId
                Using BTR As BlockTableRecord = objectid.GetObject(OpenMode.ForWrite, False, True)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        Try
                            While BTR_Itr.MoveNext
                                Try
                                    Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                    Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)
                                        If Ent.Handle.ToString = str_handle_Bloc Then
                                            If Ent.GetType.ToString = "Teigha.DatabaseServices.BlockReference" Then
                                                Using Bloc As BlockReference = Ent

                                                    For i = 0 To Bloc.AttributeCollection.Count - 1
                                                        Using att_ref As AttributeReference = Bloc.AttributeCollection.Item(i).GetObject(OpenMode.ForWrite, False, True)
                                                            If att_ref.Tag = "REPERE" Then
                                                                Str = att_ref.TextString
                                                                Exit While
                                                            End If
                                                        End Using
                                                    Next
                                                End Using
                                            End If
                                        End If
                                    End Using
                                Catch
                                End Try
                            End While
                        Catch
                        End Try
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using
        Return Str
    End Function
    ''' <summary>
    ''' Adds the reference to the alignment grid when two conditions hold. Its axis point (insertion
    ''' Y plus the PositionAxe Y property) must lie within 5% of Double_Position, and its layer must
    ''' be checked in CheckedListBox_Layer.
    ''' </summary>
    Private Sub Importation_bloc_pour_etre_aligner(Bloc_en_cours As BlockReference, Double_Position As Double, ByRef DataGridView_Aligner_etiquette As DataGridView, CheckedListBox_Layer As CheckedListBox)

        'si le bloc a une action Axe x
        Using dynBlocks As DynamicBlockReferencePropertyCollection = Bloc_en_cours.DynamicBlockReferencePropertyCollection
            For Each prop As DynamicBlockReferenceProperty In dynBlocks
                If prop.PropertyName = "PositionAxe Y" Then
                    'verfie si la poisiton est identqiue
                    Dim Double_position_bloc_axe_y As Double = Bloc_en_cours.Position.Y + prop.Value
                    Dim bool_traite As Boolean = False
                    ' For a negative axis the bounds swap: −1000 accepts −950 down to −1050. A
                    ' positive axis of 1000 accepts 950 to 1050. An axis at exactly 0 accepts only
                    ' 0.
                    If Double_position_bloc_axe_y < 0 Then
                        If Double_position_bloc_axe_y * 0.95 >= Double_Position Then
                            If Double_Position >= Double_position_bloc_axe_y * 1.05 Then
                                bool_traite = True
                            End If
                        End If

                    Else
                        If Double_position_bloc_axe_y * 0.95 <= Double_Position Then
                            If Double_Position <= Double_position_bloc_axe_y * 1.05 Then
                                bool_traite = True
                            End If
                        End If
                    End If
                    If bool_traite = True Then
                        ' ajoute si position identique a maximum 5%
                        bool_traite = False

                        For i = 0 To CheckedListBox_Layer.CheckedItems.Count - 1

                            If Bloc_en_cours.Layer = CheckedListBox_Layer.CheckedItems.Item(i).ToString Then
                                bool_traite = True
                                Exit For
                            End If
                        Next
                        If bool_traite = True Then


                            Dim row As Integer = DataGridView_Aligner_etiquette.Rows.Add
                            ' Stores the Handle value itself, not its text. The move routine
                            ' compares against it as a Handle.
                            DataGridView_Aligner_etiquette.Item("Column_Aligner_Handle", row).Value = Bloc_en_cours.Handle
                            DataGridView_Aligner_etiquette.Item("Column_Aligner_Position_Bloc_X", row).Value = Bloc_en_cours.Position.X
                            DataGridView_Aligner_etiquette.Item("Column_Aligner_Position_Bloc_Y", row).Value = Bloc_en_cours.Position.Y

                            'ajoute position axe X
                            'PositionAxe X
                            Using daction2 As DynamicBlockReferencePropertyCollection = Bloc_en_cours.DynamicBlockReferencePropertyCollection
                                For Each prop2 As DynamicBlockReferenceProperty In daction2

                                    If prop2.PropertyName = "PositionAxe X" Then
                                        ' Column_Aligner_Position_X holds the property value,
                                        ' which the move routine writes back.
                                        ' Column_Aligner_Point_sur_laxe holds the absolute X:
                                        ' insertion X plus that value.
                                        DataGridView_Aligner_etiquette.Item("Column_Aligner_Position_X", row).Value = prop2.Value

                                        DataGridView_Aligner_etiquette.Item("Column_Aligner_Point_sur_laxe", row).Value = Bloc_en_cours.Position.X + prop2.Value
                                        Exit For
                                    End If

                                Next

                            End Using

                        End If
                        Exit For
                    End If

                End If

            Next

        End Using
    End Sub
    ''' <summary>
    ''' Fills the alignment grid from model space. A reference is a candidate when its resolved name
    ''' contains any variable name from the "CARNET-CABLES-MYBLOC" list plus the fixed additions.
    ''' With Bool_importer_suivant_selection, its handle must also belong to a selected row of the
    ''' cable grid.
    ''' </summary>
    Public Sub Rechercher_etiquette_a_aligner_et_ajouter_a_datagridview(ByRef db As Database, Double_Position As Double, ByRef DataGridView_Aligner_etiquette As DataGridView, CheckedListBox_Layer As CheckedListBox, Bool_importer_suivant_selection As Boolean, DataGridView_Carnet_Cables As DataGridView)

        '
        'ROUTINE IMPORT VARIABLE
        'CHARGER DATAGIRDVIEW A PARTIR DE INI XML
        Dim Form_mes_parametre_de_cartelle_bloc As New Form_Parametre_Carnet_cables()
        Dim My_Class_Fichier_Ini As New Class_Fichier_Ini
        My_Class_Fichier_Ini.Function_Open_DATAGRDIVEIW_Fichier_INI_XML("CARNET-CABLES-MYBLOC", Form_mes_parametre_de_cartelle_bloc.DataGridView_Liste_variable)

        'AJOUTE VARIABLE EST VALEUR DE BLOC CARNET CABLES
        Using Class_Outils_Carnet_Cables As New Class_Outils_Carnet_Cables
            Class_Outils_Carnet_Cables.Ajouter_datagridview_varible_bloc_DRANERO_Carnet_cables(Form_mes_parametre_de_cartelle_bloc.DataGridView_Liste_variable)
            Class_Outils_Carnet_Cables.Ajouter_datagridview_varible_bloc_DRANERO_SCHEMA(Form_mes_parametre_de_cartelle_bloc.DataGridView_Liste_variable)
        End Using
        '
        'FIN ROUTINE IMPORT VARIABLE
        '
        'ROUTINE AJOUTE DANS TABELAU
        '
        DataGridView_Aligner_etiquette.Rows.Clear()
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                Using BTR As BlockTableRecord = Trans.GetObject(BT_TR(BlockTableRecord.ModelSpace), OpenMode.ForWrite) 'BTR : Block Table Record is an object that contains all objects (Circle, Pline,...) which are placed in Block. Every Layout, both model space and paper space, has its own BlockTableRecord.
                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        While BTR_Itr.MoveNext
                            Form_DRANERO_BrasaNix.Progress_Bar_UP()
                            Try
                                Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForWrite, False, True)
                                    Dim str As String = ""
                                    Try
                                        str = Ent.GetType.Name ' Récupération du type d'objet en cours de récupération.
                                    Catch
                                    End Try

                                    If str = "BlockReference" Then
                                        Using Bloc As BlockReference = Ent
                                            Dim BOOL_VALEUR As Boolean = True
                                            'SI Bool_importer_suivant_selection EST A true VERIFIE SI LE BLOC EST SELECTIONNE DANS LE DATAGRIDVIEW

                                            If Bool_importer_suivant_selection Then
                                                BOOL_VALEUR = False
                                                For i = 0 To DataGridView_Carnet_Cables.SelectedCells.Count - 1
                                                    Dim int_row As Integer = DataGridView_Carnet_Cables.SelectedCells.Item(i).RowIndex
                                                    If Bloc.Handle.ToString = DataGridView_Carnet_Cables.Item("Column_Handel", int_row).Value Then
                                                        BOOL_VALEUR = True
                                                        Exit For
                                                    End If

                                                Next
                                            End If

                                            'POUR CHAQUE LIGNE DE FORM_parametre_cable REPONDRE A LA QUESTION EST CE QUE CE BLOC EST CELUI ?

                                            If BOOL_VALEUR Then
                                                Dim str_bloc_name As String = ""
                                                If Not Bloc.IsDynamicBlock Then
                                                    str_bloc_name = Bloc.Name
                                                Else
                                                    Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                        str_bloc_name = Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(Trans, Bloc)

                                                    End Using
                                                End If

                                                For i = 0 To Form_mes_parametre_de_cartelle_bloc.DataGridView_Liste_variable.RowCount - 1
                                                    Dim str_variable As String = Form_mes_parametre_de_cartelle_bloc.DataGridView_Liste_variable.Item("Column_Name", i).Value
                                                    ' A substring match: a variable name found anywhere
                                                    ' in the block name counts.
                                                    Dim int_compteur As Integer = InStr(str_bloc_name, str_variable)
                                                    If int_compteur > 0 Then

                                                        'BLOC SELECTIONNE
                                                        Importation_bloc_pour_etre_aligner(Bloc, Double_Position, DataGridView_Aligner_etiquette, CheckedListBox_Layer)
                                                        ' Stops at the first matching variable so the same
                                                        ' reference is not added twice.
                                                        Exit For
                                                    End If

                                                Next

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
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using
    End Sub
    ''' <summary>
    ''' Writes the PositionAxe X values held in the alignment grid back to the matching references.
    ''' PositionAngle X is shifted by the same change so that point moves with the axis.
    ''' </summary>
    Public Sub Rechercher_etiquette_a_aligner_et_les_deplacer(ByRef db As Database, Double_Position As Double, ByRef DataGridView_Aligner_etiquette As DataGridView)
        '
        'ROUTINE IMPORT VARIABLE
        'CHARGER DATAGIRDVIEW A PARTIR DE INI XML
        Dim Form_mes_parametre_de_cartelle_bloc As New Form_Parametre_Carnet_cables()
        Dim My_Class_Fichier_Ini As New Class_Fichier_Ini
        My_Class_Fichier_Ini.Function_Open_DATAGRDIVEIW_Fichier_INI_XML("CARNET-CABLES-MYBLOC", Form_mes_parametre_de_cartelle_bloc.DataGridView_Liste_variable)

        'AJOUTE VARIABLE EST VALEUR DE BLOC CARNET CABLES
        Using Class_Outils_Carnet_Cables As New Class_Outils_Carnet_Cables
            Class_Outils_Carnet_Cables.Ajouter_datagridview_varible_bloc_DRANERO_Carnet_cables(Form_mes_parametre_de_cartelle_bloc.DataGridView_Liste_variable)
            Class_Outils_Carnet_Cables.Ajouter_datagridview_varible_bloc_DRANERO_SCHEMA(Form_mes_parametre_de_cartelle_bloc.DataGridView_Liste_variable)
        End Using
        'Charge l'Application "GripPoints"

        SystemObjects.DynamicLinker.LoadApp("GripPoints", False, False)

        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                'PRENDRE TOUS LES BLOCS DANS LE MODEL SPACE
                'VERIFFIER SI BLOC PRESENT DANS LE DATAGIRDVIEW ET SI LE HANDEL EST PRESENT DANS LE datagridview

                Using BTR As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        Try
                            While BTR_Itr.MoveNext
                                Try
                                    Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                    Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)
                                        Dim str As String = ""
                                        Try
                                            str = Ent.GetType.Name ' Récupération du type d'objet en cours de récupération.
                                        Catch
                                        End Try

                                        If Ent.GetType.ToString = "Teigha.DatabaseServices.BlockReference" Then
                                            Using Bloc As BlockReference = Ent
                                                'VERIFIE SI C'EST BIEN UN  BLOC DYNAMIQUE
                                                'SI DYNAMIQUE CHERCHE LE NOM DU VRAI BLOC

                                                Dim str_bloc_name As String = ""
                                                If Not Bloc.IsDynamicBlock Then
                                                    str_bloc_name = Bloc.Name
                                                Else
                                                    Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                        str_bloc_name = Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(Trans, Bloc)

                                                    End Using
                                                End If


                                                'verifier si le nom contient la variable existante 
                                                'str_bloc_name
                                                For i = 0 To Form_mes_parametre_de_cartelle_bloc.DataGridView_Liste_variable.RowCount - 1
                                                    Dim str_variable As String = Form_mes_parametre_de_cartelle_bloc.DataGridView_Liste_variable.Item("Column_Name", i).Value
                                                    Dim int_compteur As Integer = InStr(str_bloc_name, str_variable)
                                                    If int_compteur > 0 Then

                                                        'BLOC SELECTIONNE
                                                        'rechercher le handel dans le datagridview
                                                        'BON BLOC
                                                        'VERIFIE SI C'EST LE BON HANDEL
                                                        For ii = 0 To DataGridView_Aligner_etiquette.Rows.Count - 1
                                                            ' The grid holds the Handle value itself, so the
                                                            ' comparison is Handle to Handle, not text.
                                                            If Bloc.Handle = DataGridView_Aligner_etiquette.Item("Column_Aligner_Handle", ii).Value Then
                                                                Using daction As DynamicBlockReferencePropertyCollection = Bloc.DynamicBlockReferencePropertyCollection
                                                                    For Each prop As DynamicBlockReferenceProperty In daction

                                                                        If prop.PropertyName = "PositionAxe X" Then
                                                                            'retire old value
                                                                            Dim Double_old As Double = prop.Value - DataGridView_Aligner_etiquette.Item("Column_Aligner_Position_X", ii).Value
                                                                            'ajoute new value
                                                                            prop.Value = DataGridView_Aligner_etiquette.Item("Column_Aligner_Position_X", ii).Value

                                                                            For Each prop2 As DynamicBlockReferenceProperty In daction

                                                                                If prop2.PropertyName = "PositionAngle X" Then
                                                                                    prop2.Value = prop2.Value - Double_old
                                                                                End If
                                                                            Next
                                                                            Exit For

                                                                        End If
                                                                    Next
                                                                End Using
                                                                Exit For
                                                            End If
                                                        Next


                                                    End If

                                                Next

                                            End Using


                                        End If
                                    End Using
                                Catch
                                End Try

                            End While
                        Catch
                        End Try
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try
            Trans.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Describes the entity with this handle. MText or DBText gives "Texte : …" and a block
    ''' reference gives "BLOC : name", using the definition name for dynamic references. Any other
    ''' type, or a handle that is not found, returns the handle itself; callers test for that to
    ''' skip the entity.
    ''' </summary>
    Public Function Description_bloc_suviant_handle(ByRef db As Database, str_handle_Bloc As String) As String
        Dim Str As String = str_handle_Bloc
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                'obtenir blockreference de l'id
                Using BTR As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        Try
                            While BTR_Itr.MoveNext
                                Try
                                    Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                    Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)
                                        If Ent.Handle.ToString = str_handle_Bloc Then
                                            ' MText.Text is the content without formatting codes.
                                            If Ent.GetType.ToString = "Teigha.DatabaseServices.MText" Then

                                                Using Bloc As MText = Ent
                                                    Str = "Texte : " & Bloc.Text
                                                    Exit While
                                                End Using

                                            End If
                                            If Ent.GetType.ToString = "Teigha.DatabaseServices.BlockReference" Then

                                                Using Bloc As BlockReference = Ent
                                                    Str = "BLOC : " & Bloc.Name()
                                                    Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                        If Bloc.IsDynamicBlock = True Then

                                                            Str = "BLOC : " & Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(Trans, Bloc)

                                                        End If

                                                    End Using
                                                    Exit While
                                                End Using
                                            End If

                                            If Ent.GetType.ToString = "Teigha.DatabaseServices.DBText" Then

                                                Using Bloc As DBText = Ent
                                                    Str = "Texte : " & Bloc.TextString
                                                    Exit While
                                                End Using


                                            End If

                                        End If
                                    End Using
                                Catch
                                End Try
                            End While
                        Catch
                        End Try
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using
        Return Str
    End Function
    ''' <summary>
    ''' True only when the handle belongs to an entity whose exact type is BlockReference; derived
    ''' types do not pass.
    ''' </summary>
    Public Function Verifier_si_bloc_suviant_handle(ByRef db As Database, str_handle_Bloc As String) As Boolean
        Dim bool_realise As Boolean = False
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                'obtenir blockreference de l'id
                Using BTR As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        Try
                            While BTR_Itr.MoveNext
                                Try
                                    Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                    Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)
                                        If Ent.Handle.ToString = str_handle_Bloc Then
                                            If Ent.GetType.ToString = "Teigha.DatabaseServices.BlockReference" Then


                                                bool_realise = True
                                                Exit While


                                            End If
                                        End If
                                    End Using
                                Catch
                                End Try
                            End While
                        Catch
                        End Try
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using
        Verifier_si_bloc_suviant_handle = bool_realise
    End Function
    ''' <summary>
    ''' True when the block reference with this handle has a definition whose comments contain
    ''' Str_texte_a_rechercher, for example "DRANERO_SOUS_REPERE#OUI". False when the handle does
    ''' not belong to a block reference.
    ''' </summary>
    Public Function Vérifier_si_le_bloc_accepte_linsertion_dun_element(ByRef db As Database, str_handle_Bloc As String, Str_texte_a_rechercher As String) As Boolean
        Dim bool_reussi As Boolean = False
        Using Trans As Transaction = db.TransactionManager.StartTransaction
            Dim BT_TR As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)  'Récupération de la caste à utiliser dans le parcours des objets du document.
            Try
                'obtenir blockreference de l'id
                Using BTR As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True)

                    Using BTR_Itr As BlockTableRecordEnumerator = BTR.GetEnumerator  'BTR_Itr : Block Table Record Iterator is an iterator that is used to traverse objects in the given BlockTableRecord.
                        Try
                            While BTR_Itr.MoveNext
                                Try
                                    Dim objId As ObjectId = BTR_Itr.Current 'objId : Object Identifier each object has its own ObjectId ( container).
                                    Using Ent As DBObject = Trans.GetObject(objId, OpenMode.ForRead, False, True)

                                        If Ent.Handle.ToString = str_handle_Bloc Then
                                            If Ent.GetType.ToString = "Teigha.DatabaseServices.BlockReference" Then
                                                ' Provisional; replaced by the description check
                                                ' below.
                                                bool_reussi = True
                                                Using Bloc As BlockReference = Ent
                                                    'bloc trouver VERIFIER SI BLOC DANS DRANERO DESCRIPTION
                                                    'vérifie si le bloc comporte dans la colonne description le texte recherché dans le tableau DRANERO_DESCRIPTION
                                                    'SI LE BLOC EST DYNAMIQUE VERIFIE SON NOM

                                                    ' A dynamic reference is named after its dynamic
                                                    ' definition, not its anonymous name.
                                                    Dim str_nom As String
                                                    Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                        str_nom = Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(Trans, Bloc)
                                                    End Using
                                                    If InStr(str_nom, "*") Then

                                                        Dim rbuf As Teigha.DatabaseServices.ResultBuffer = Bloc.XData
                                                        If Not rbuf Is Nothing Then
                                                            'start an infinite loop and exit when found
                                                            Dim rbEnum As Teigha.DatabaseServices.ResultBufferEnumerator = rbuf.GetEnumerator()
                                                            While rbEnum.MoveNext()
                                                                'si le nom est du bloc dynamique cherche le nom True
                                                                If rbEnum.Current.Value.ToString = "AcDbDynamicBlockTrueName" Then
                                                                    Try
                                                                        rbEnum.MoveNext()
                                                                        str_nom = rbEnum.Current.Value.ToString
                                                                        Exit While
                                                                    Catch

                                                                    End Try

                                                                End If
                                                            End While
                                                        End If
                                                    End If
                                                    bool_reussi = Vérifier_si_description_bloc_oui_dans_inserer_sous_etiquette(db, str_nom, Str_texte_a_rechercher)

                                                    Exit While

                                                End Using
                                            End If
                                        End If
                                    End Using
                                Catch
                                End Try
                            End While
                        Catch
                        End Try
                    End Using
                End Using
            Finally
                If BT_TR IsNot Nothing Then BT_TR.Dispose() 'Permet de disposer la variable du bloc BlockTable quel que soit la façon dont cette dernière a été quittée.
            End Try

        End Using

        Return bool_reussi
    End Function

    ''' <summary>
    ''' Finds the first definition whose resolved name equals Str_name_bloc and reports whether its
    ''' comments contain the text. Returns False when no definition matches. The name comparison is
    ''' case-sensitive.
    ''' </summary>
    Private Function Vérifier_si_description_bloc_oui_dans_inserer_sous_etiquette(ByRef db As Database, Str_name_bloc As String, Str_texte_a_rechercher As String) As Boolean
        Vérifier_si_description_bloc_oui_dans_inserer_sous_etiquette = False
        Using Trans As Transaction = db.TransactionManager.StartTransaction()
            Using bt As BlockTable = CType(Trans.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)
                For Each btr_id As ObjectId In bt
                    Using btr As BlockTableRecord = CType(Trans.GetObject(btr_id, OpenMode.ForRead), BlockTableRecord)
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()
                        Dim Str_nom As String = btr.Name
                        If InStr(Str_nom, "*") Then
                            Dim rbuf As Teigha.DatabaseServices.ResultBuffer = btr.XData
                            If Not rbuf Is Nothing Then
                                'start an infinite loop and exit when found
                                Dim rbEnum As Teigha.DatabaseServices.ResultBufferEnumerator = rbuf.GetEnumerator()
                                While rbEnum.MoveNext()
                                    'si le nom est du bloc dynamique cherche le nom True
                                    If rbEnum.Current.Value.ToString = "AcDbDynamicBlockTrueName" Then
                                        Try
                                            rbEnum.MoveNext()
                                            Str_nom = rbEnum.Current.Value.ToString
                                            Exit While
                                        Catch

                                        End Try

                                    End If
                                End While
                            End If

                        End If
                        If Str_nom = Str_name_bloc Then
                            Vérifier_si_description_bloc_oui_dans_inserer_sous_etiquette = btr.Comments.Contains(Str_texte_a_rechercher)
                            Exit Function
                        End If

                    End Using
                Next

            End Using
        End Using

    End Function

End Class
