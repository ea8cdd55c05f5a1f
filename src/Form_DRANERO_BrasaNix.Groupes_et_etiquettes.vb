' Runs the group, label and layer commands of the main form against the open drawing database
' `db`. It keeps the circuit tree `TreeView_Liste` and the cable schedule grid
' `DataGridView_Carnet_Cables` in step with the drawing. The drawing commands first check
' `Bool_Open_dwg`, then ask for parameters through `Form_Select_Layer` or `Form_Inserer_Bloc`.
' They hand the drawing work to short-lived `Class_Insertion_cables` instances that are disposed
' by `Using`, and those that change the drawing set `Bool_modification_du_dwg`. Label alignment
' fills `DataGridView_Aligner_Etiquette` for one axis, rewrites its positions in place to remove
' overlaps, and only then asks for the labels to be moved.
Imports Teigha.DatabaseServices
Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For a selected node whose text contains "Groupe", selects every schedule row whose
    ''' `Column_Handel` equals the `Name` of the node's first child and deselects the others. A
    ''' group node without children, or a node without "Groupe" in its text, only switches the tab.
    ''' </summary>
    Private Sub InformationGroupeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InformationGroupeToolStripMenuItem.Click
        If TreeView_Liste.SelectedNode IsNot Nothing Then
            Dim Name_treeview As String = TreeView_Liste.SelectedNode.Name
            ' The tab is shown first: a grid shown for the first time resets its current cell.
            TabControl_Applications.SelectedTab = TabPage_Carnet_Cables
            ' The test is a case-sensitive substring match on the displayed text, not on the
            ' node's `Name`.
            If TreeView_Liste.SelectedNode.Text.Contains("Groupe") Then

                If TreeView_Liste.SelectedNode.Nodes.Count > 0 Then
                    ' The first child's `Name` is used as the handle to look up in the grid; other
                    ' children of the group are not checked.
                    Dim _ID As String = TreeView_Liste.SelectedNode.Nodes(0).Name
                    For i As Integer = 0 To DataGridView_Carnet_Cables.Rows.Count - 1
                        ' The comparison uses the cell's `Value` object against the string, so it
                        ' relies on VB's loose comparison rather than a typed string comparison.
                        If DataGridView_Carnet_Cables.Item("Column_Handel", i).Value = _ID Then
                            DataGridView_Carnet_Cables.Rows(i).Selected = True
                            ' Moving the current cell to `Column_Reperer` of the matching row
                            ' brings that row into view. If several rows match, the last one ends
                            ' up current.
                            DataGridView_Carnet_Cables.CurrentCell = DataGridView_Carnet_Cables("Column_Reperer", i)
                        Else : DataGridView_Carnet_Cables.Rows(i).Selected = False
                        End If
                    Next
                End If
            End If
        Else : MsgBox("Merci de sélectionner un circuit ")
        End If
    End Sub
    '=======================================================================
    '=======================================================================
    '=======================================================================
    Private Sub ToolStripMenuItem_Créer_groupe_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Créer_groupe.Click
        ' With no drawing open the command ends without any message.
        If Bool_Open_dwg = False Then Exit Sub
        Dim My_Form_Select_Layer As New Form_Select_Layer
        ' The block list is loaded from `db` before the dialog is shown, so its checked items are
        ' block names from the current drawing.
        My_Form_Select_Layer.Load_DB_bloc(db)

        My_Form_Select_Layer.Text = "Créer des groupes et poser des etiquettes en fonction d'un bloc ( un groupe par bloc )"
        My_Form_Select_Layer.Label_Texte_haut.Text = "Sélectionner un bloc, pour créer autant de nouveaux groupes et insérer des etiquetttes "
        My_Form_Select_Layer.Label_texte_bas.Text = "Outils : Cocher ou Décocher les blocs comportant le texte suivant :"
        If My_Form_Select_Layer.ShowDialog = DialogResult.OK Then

            Dim My_Form_Inserer_Bloc As New Form_Inserer_Bloc
            ' The second dialog collects the label insertion settings, and the same form instance
            ' is passed unchanged to every per-block call below.
            Paramétrer_form_inserer_bloc_pour_etiquettes_Principale(My_Form_Inserer_Bloc)
            If My_Form_Inserer_Bloc.ShowDialog = DialogResult.OK Then
                ' Each checked block name is processed with its own `Class_Insertion_cables`
                ' instance, disposed before the next name. With nothing checked the loop does
                ' nothing, but the refresh and the end message still run.
                For i As Integer = 0 To My_Form_Select_Layer.CheckedListBox1.CheckedItems.Count - 1
                    Dim String_nom_bloc As String = My_Form_Select_Layer.CheckedListBox1.CheckedItems(i).ToString
                    Using Class_Insertion_cables As New Class_Insertion_cables
                        Class_Insertion_cables.A_partir_dun_nom_bloc_crer_un_nouveau_groupe_pour_chaque_bloc(db, My_Form_Inserer_Bloc, String_nom_bloc)
                    End Using
                Next
                ' The tree and the grid are rebuilt once, after all groups are created, so they
                ' show every new group together.
                Using Class_Insertion_cables As New Class_Insertion_cables
                    Class_Insertion_cables.Actualiser_liste_etiquette_cables_dans_treeview(db, TreeView_Liste, DataGridView_Carnet_Cables)
                End Using
                ' Marks the drawing as changed. Other code reads this flag, and without it the new
                ' groups could go unnoticed as unsaved work.
                Bool_modification_du_dwg = True
                MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO-BRASANIX")
            End If
        End If

    End Sub

    '=======================================================================
    Sub Verifier_doublon_treeview(ByRef bool_doublon As Boolean)
        ' Walks the second level of the tree and sends the `Name` of each "BLOC : " node to
        ' `Verifier_doublon_bloc_dans_treeview`. Nodes it reports are painted red and
        ' `bool_doublon` is set to True. The method never sets the flag back to False, so the
        ' caller must start it at False.
        Using Class_Insertion_cables As New Class_Insertion_cables

            For i = 0 To TreeView_Liste.Nodes.Count - 1
                For o = 0 To TreeView_Liste.Nodes(i).Nodes.Count - 1
                    ' Only nodes whose text contains "BLOC : " are checked; other child nodes are
                    ' skipped.
                    If TreeView_Liste.Nodes(i).Nodes(o).Text.Contains("BLOC : ") Then
                        If Class_Insertion_cables.Verifier_doublon_bloc_dans_treeview(TreeView_Liste, TreeView_Liste.Nodes(i).Nodes(o).Name) Then
                            TreeView_Liste.Nodes(i).Nodes(o).BackColor = Color.Red
                            bool_doublon = True
                        End If
                    End If
                Next
            Next
        End Using
    End Sub
    '    =======================================================================
    '    =======================================================================
    '    =======================================================================
    Private Sub ToolStripMenuItem_verifier_doublons_blocs_Click(sender As Object, e As EventArgs)
        Dim bool_doublon_trouver As Boolean = False
        If bool_doublon_trouver = True Then
            MsgBox("Doublon Trouvé", MsgBoxStyle.Information, "DRANERO BRASANIX")
        End If
    End Sub
    '    =======================================================================
    '    =======================================================================
    '    =======================================================================
    Private Sub ToolStripMenuItem_open_all_nodes_Click(sender As Object, e As EventArgs)
        ' Expands every level of the tree, not only the root circuits.
        TreeView_Liste.ExpandAll()
    End Sub
    '    =======================================================================
    '    =======================================================================
    '    =======================================================================
    Private Sub ToolStripMenuItem_close_all_name_Click(sender As Object, e As EventArgs)
        ' Collapses every level of the tree.
        TreeView_Liste.CollapseAll()
    End Sub
    '    =======================================================================
    '    =======================================================================
    '    =======================================================================
    Private Sub EnleverDuGroupeToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' The progress bar is started before the drawing check and stopped at the end, so it is
        ' stopped on every path that does not raise an exception.
        Active_Progress_bar()
        If Bool_Open_dwg = True Then
            If TreeView_Liste.SelectedNode IsNot Nothing Then

                Dim Name_treeview As String = TreeView_Liste.SelectedNode.Name
                ' Root nodes are circuits. Only a child node, which has a parent, names a block
                ' that can be taken out of its group.
                If TreeView_Liste.SelectedNode.Parent IsNot Nothing Then
                    Using Class_Insertion_cables As New Class_Insertion_cables
                        ' The selected node's `Name` is passed as the identifier of the block to
                        ' remove from its group.
                        Class_Insertion_cables.Enlever_bloc_a_un_groupe(db, TreeView_Liste.SelectedNode.Name.ToString)
                    End Using

                Else
                    MsgBox("Merci de ne pas sélectionner un circuit")
                End If

            End If
            ' The refresh and the end message run even when no node was selected or a circuit was
            ' refused, so the tree is rebuilt in every case.
            Using Class_Insertion_cables As New Class_Insertion_cables
                Class_Insertion_cables.Actualiser_liste_etiquette_cables_dans_treeview(db, TreeView_Liste, DataGridView_Carnet_Cables)
            End Using
            MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO-BrasaNix")

        End If
        Arret_Progress_bar()
    End Sub

    ''' <summary>
    ''' Spaces labels evenly along the axis. It sorts by axis point, then by block Y and X, and
    ''' keeps row 0's axis point as the origin. Each row `i` from 1 to `Rows.Count - 2` gets `origin
    ''' + w*i + 0.2w`. For example, with `w` = 10 and origin 0, row 1 gets 12 and row 2 gets 22. The
    ''' last grid row is left untouched, so True needs at least three rows.
    ''' </summary>
    Private Function Nouveau_point_alignement_etiquettef() As Boolean

        Dim Scall As Double = 1.0
        Using Class_Insertion_cables As New Class_Insertion_cables
            ' The scale found in the drawing multiplies the label width from the parameters, so
            ' spacing is in drawing units.
            Scall = Class_Insertion_cables.Trouver_Scalle_Ligne_PTS(db)
        End Using
        Dim bool_alignement As Boolean = False
        Dim loop_alignement As Boolean = True
        loop_alignement = False
        If DataGridView_Aligner_Etiquette.Rows.Count > 1 Then
            DataGridView_Aligner_Etiquette.Sort(DataGridView_Aligner_Etiquette.Columns("Column_Aligner_Point_sur_laxe"), System.ComponentModel.ListSortDirection.Ascending)
            Dim Class_Outils As New Class_Outils
            ' This second sort, on block Y then X, runs after the axis sort, so the row order used
            ' below comes from `Trier_Datagridview_Deux_Colonnes`.
            Class_Outils.Trier_Datagridview_Deux_Colonnes(DataGridView_Aligner_Etiquette, "Column_Aligner_Position_Bloc_Y", "Column_Aligner_Position_Bloc_X")
            Dim Largeur_etiquette As Double = My.Forms.Form_DRANERO_BrasaNix.My_Form_Parametre.NumericUpDown_Largeur_etiquette.Value * Scall
            Dim point_zero_axe As Double = DataGridView_Aligner_Etiquette.Item("Column_Aligner_Point_sur_laxe", 0).Value
            For i As Integer = 1 To DataGridView_Aligner_Etiquette.Rows.Count - 2
                DataGridView_Aligner_Etiquette.Item("Column_Aligner_Point_sur_laxe", i).Value = point_zero_axe + Largeur_etiquette * i + Largeur_etiquette * 0.2
                ' `Column_Aligner_Position_X` holds the label's offset from its block: the new
                ' axis point minus the block's X.
                DataGridView_Aligner_Etiquette.Item("Column_Aligner_Position_X", i).Value = DataGridView_Aligner_Etiquette.Item("Column_Aligner_Point_sur_laxe", i).Value - DataGridView_Aligner_Etiquette.Item("Column_Aligner_Position_Bloc_X", i).Value

                bool_alignement = True
                loop_alignement = True
            Next
        End If
        Return bool_alignement
    End Function
    '    =======================================================================
    '    =======================================================================
    '    =======================================================================
    Private Function Nouveau_point_alignement_etiquette() As Boolean
        Dim Scall As Double = 1.0
        Using Class_Insertion_cables As New Class_Insertion_cables
            Scall = Class_Insertion_cables.Trouver_Scalle_Ligne_PTS(db)
        End Using
        Dim bool_alignement As Boolean = False
        Dim loop_alignement As Boolean = True
        Dim add_etiquette As Integer = 0
        ' Sorting happens once, before any move. A moved point is pushed past its predecessor, and
        ' any later point it now crowds is pushed on a later pass. When the loop ends, each
        ' neighbouring pair is more than `w` apart.
        DataGridView_Aligner_Etiquette.Sort(DataGridView_Aligner_Etiquette.Columns("Column_Aligner_Point_sur_laxe"), System.ComponentModel.ListSortDirection.Ascending)
        While loop_alignement = True
            loop_alignement = False
            ' With zero or one row nothing can overlap, so the loop ends at once and False is
            ' returned.
            If DataGridView_Aligner_Etiquette.Rows.Count > 1 Then

                ' `w` must be positive. With `w` = 0, two equal points would be moved onto the
                ' same value on every pass, and the loop would never end.
                Dim Largeur_etiquette As Double = My.Forms.Form_DRANERO_BrasaNix.My_Form_Parametre.NumericUpDown_Largeur_etiquette.Value * Scall
                Dim Largeur_etiquette_espace As Double = Largeur_etiquette + Largeur_etiquette * 0.2
                Dim Rangee_add As Integer = 0
                For i As Integer = 1 To DataGridView_Aligner_Etiquette.Rows.Count - 1
                    ' Repaints the grid on each step so the changing positions are visible. The
                    ' result does not depend on it.
                    DataGridView_Aligner_Etiquette.Refresh()
                    Dim Distance_precedant As Double = DataGridView_Aligner_Etiquette.Item("Column_Aligner_Point_sur_laxe", i - 1).Value
                    Dim Distance_next As Double = DataGridView_Aligner_Etiquette.Item("Column_Aligner_Point_sur_laxe", i).Value

                    ' Points exactly `w` apart also count as overlapping, because the test is
                    ' `<=`.
                    If Distance_next <= Distance_precedant + Largeur_etiquette Then
                        Dim Chiffre As Double = Distance_precedant + Largeur_etiquette + Largeur_etiquette * 0.2
                        DataGridView_Aligner_Etiquette.Item("Column_Aligner_Point_sur_laxe", i).Value = Chiffre
                        DataGridView_Aligner_Etiquette.Item("Column_Aligner_Position_X", i).Value = DataGridView_Aligner_Etiquette.Item("Column_Aligner_Point_sur_laxe", i).Value - DataGridView_Aligner_Etiquette.Item("Column_Aligner_Position_Bloc_X", i).Value
                        bool_alignement = True
                        loop_alignement = True
                        ' Leaving the `For` after the first move makes the `While` start again
                        ' from row 1, so each move is checked against the updated values.
                        Exit For
                    End If
                Next
            End If
        End While
        Return bool_alignement
    End Function
    '    =======================================================================
    '    =======================================================================
    '    =======================================================================
    ''' <summary>
    ''' With Bool_selection, only the labels of the selected rows of the cable schedule are aligned.
    ''' </summary>
    Private Sub aligner_etiquette_sur_axe(Optional Bool_selection As Boolean = False)
        ' For each axis point in `DataGridView_Axe`, the labels to align are collected into
        ' `DataGridView_Aligner_Etiquette`, limited to the checked layers and, when
        ' `Bool_selection` is set, to the selected schedule rows. Overlaps are then removed, and
        ' the labels are moved in the drawing only when a position changed. The end message is
        ' shown even if the layer dialog is cancelled.
        MsgBox("BETA TEST : En cours de Test et dévellopement, disponible en 2019", MsgBoxStyle.Information, "DRANERO-BrasaNix")
        If Bool_Open_dwg = True Then

            Dim My_Form_Select_Layer As New Form_Select_Layer
            My_Form_Select_Layer.Load_DB(db, True)
            My_Form_Select_Layer.Label_Texte_haut.Text = "Sélectionner les calques à traiter"

            ' Every layer starts unchecked, so the user has to opt each layer in.
            For i As Integer = 0 To My_Form_Select_Layer.CheckedListBox1.Items.Count - 1
                My_Form_Select_Layer.CheckedListBox1.SetItemChecked(i, False)
            Next
            If My_Form_Select_Layer.ShowDialog = DialogResult.OK Then
                For i As Integer = 0 To DataGridView_Axe.Rows.Count - 1

                    Using Class_Insertion_cables As New Class_Insertion_cables
                        Class_Insertion_cables.Rechercher_etiquette_a_aligner_et_ajouter_a_datagridview(db, DataGridView_Axe.Item("Column_Axe_Point", i).Value, DataGridView_Aligner_Etiquette, My_Form_Select_Layer.CheckedListBox1, Bool_selection, DataGridView_Carnet_Cables)
                    End Using
                    ' When no label needed to shift, the drawing is not touched for this axis.
                    If Nouveau_point_alignement_etiquette() = True Then

                        Using Class_Insertion_cables As New Class_Insertion_cables
                            Class_Insertion_cables.Rechercher_etiquette_a_aligner_et_les_deplacer(db, DataGridView_Axe.Item("Column_Axe_Point", i).Value, DataGridView_Aligner_Etiquette)
                        End Using

                    End If
                Next
                Bool_modification_du_dwg = True
            End If
            MsgBox("Traitement effectué", MsgBoxStyle.Information, "DRANERO-BrasaNix")
        End If
    End Sub


    '=======================================================================
    '=======================================================================
    '=======================================================================
    Private Sub ToolStripMenuItem_Aligner_Etiquette_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Aligner_Etiquette.Click
        ' Called without an argument, so all labels on the checked layers are considered, not only
        ' the selected rows.
        aligner_etiquette_sur_axe()
    End Sub

    '=======================================================================
    '=======================================================================
    '=======================================================================
    Private Sub ToolStripMenuItem_afficher_calque_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_afficher_calque.Click
        ' The menu check mark and the visibility of `Column_Calque` are flipped together, so the
        ' check mark always shows whether the column is visible.
        If ToolStripMenuItem_afficher_calque.Checked = False Then
            ToolStripMenuItem_afficher_calque.Checked = True
            DataGridView_Carnet_Cables.Columns.Item("Column_Calque").Visible = True
        Else
            ToolStripMenuItem_afficher_calque.Checked = False
            DataGridView_Carnet_Cables.Columns.Item("Column_Calque").Visible = False
        End If
    End Sub
    '=======================================================================
    '=======================================================================
    '=======================================================================
    Private Sub ToolStripMenuItem_afficher_couleur_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_afficher_couleur.Click
        ' Same toggle as for the layer column, applied to `Column_Couleur`.
        If ToolStripMenuItem_afficher_couleur.Checked = False Then
            ToolStripMenuItem_afficher_couleur.Checked = True
            DataGridView_Carnet_Cables.Columns.Item("Column_Couleur").Visible = True
        Else
            ToolStripMenuItem_afficher_couleur.Checked = False
            DataGridView_Carnet_Cables.Columns.Item("Column_Couleur").Visible = False
        End If
    End Sub
    '    =======================================================================
    '    =======================================================================
    '    =======================================================================
    Private Sub Liste_les_layer(ByVal Bool_check_en_fonction_affichage As Boolean)

        ' Appends every layer whose name does not contain "XREF" (in any case) to two saved-state
        ' lists. When the flag is True, a layer is checked in the on/off list if it is on, and in
        ' the freeze list if it is thawed. When the flag is False, every item is added unchecked.
        ' Items are appended, not replaced, so a second call adds the names again.
        Using transaction0 As Transaction = db.TransactionManager.StartTransaction
            Using acLyrTbl As LayerTable = DirectCast(transaction0.GetObject(db.LayerTableId, OpenMode.ForWrite, False, True), LayerTable)
                For Each obj_id As ObjectId In acLyrTbl
                    Using acLyrTblRec As LayerTableRecord = DirectCast(transaction0.GetObject(obj_id, OpenMode.ForWrite, False, True), LayerTableRecord)
                        Dim indexof_xref As Integer

                        ' `InStr` returns a 1-based position and 0 when the text is absent, so 0
                        ' means the name has no "XREF".
                        indexof_xref = InStr(acLyrTblRec.Name.ToUpper, "XREF")
                        If indexof_xref = 0 Then
                            Dim Bool_check As Boolean = False
                            If Bool_check_en_fonction_affichage = True Then
                                If acLyrTblRec.IsOff = False Then
                                    Bool_check = True
                                End If
                            End If
                            CheckedListBox_save_layer_ON_OFF.Items.Add(acLyrTblRec.Name, Bool_check)
                            Dim Bool_check_freez As Boolean = False
                            If Bool_check_en_fonction_affichage = True Then
                                If acLyrTblRec.IsFrozen = False Then
                                    Bool_check_freez = True
                                End If
                            End If
                            CheckedListBox_Save_Layer_Freez.Items.Add(acLyrTblRec.Name, Bool_check_freez)
                        End If

                    End Using

                Next

            End Using
            ' Committing ends the transaction normally. The layer records are only read here.
            transaction0.Commit()
        End Using
    End Sub


    '    =======================================================================
    '    =======================================================================
    '    =======================================================================
    Private Sub ToolStripButton_Visibilité_calques_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton_Visibilité_calques.Click
        ' Shows the layers of the drawing and applies the user's choice. A checked layer is turned
        ' on and thawed; an unchecked layer is turned off and frozen. Layers missing from the
        ' dialog list keep their state.
        If Bool_Open_dwg = True Then

            Dim My_Form_Select_Layer As New Form_Select_Layer
            My_Form_Select_Layer.Load_DB(db, True)
            My_Form_Select_Layer.Label_Texte_haut.Text = My.Resources.Cocher_les_calques_à_afficher
            ' The saved lists are filled before the dialog changes anything, so they hold the
            ' layer states as they were before the change. `Or` evaluates both tests. If only one
            ' list was empty, `Liste_les_layer` appends to both, and the non-empty list gets
            ' duplicate names.
            If CheckedListBox_save_layer_ON_OFF.Items.Count = 0 Or CheckedListBox_Save_Layer_Freez.Items.Count = 0 Then
                Liste_les_layer(True)
            End If
            If My_Form_Select_Layer.ShowDialog = DialogResult.OK Then

                ' Records that layer visibility has been changed through this command.
                Bool_use_claque = True
                Active_Progress_bar()
                Using transaction0 As Transaction = db.TransactionManager.StartTransaction
                    Using acLyrTbl As LayerTable = DirectCast(transaction0.GetObject(db.LayerTableId, OpenMode.ForWrite, False, True), LayerTable)

                        For Each acObjId As ObjectId In acLyrTbl
                            Using acLyrTblRec As LayerTableRecord = DirectCast(transaction0.GetObject(acObjId, OpenMode.ForWrite, False, True), LayerTableRecord)

                                Dim String_name As String = acLyrTblRec.Name
                                For i As Integer = 0 To My_Form_Select_Layer.CheckedListBox1.Items.Count - 1
                                    ' Layer names are matched to list items by exact,
                                    ' case-sensitive string equality. `Exit For` stops at the
                                    ' first match.
                                    If String_name = My_Form_Select_Layer.CheckedListBox1.Items(i).ToString Then

                                        Dim Item_Check As Object = My_Form_Select_Layer.CheckedListBox1.Items(i)
                                        If My_Form_Select_Layer.CheckedListBox1.GetItemChecked(i) = True Then
                                            acLyrTblRec.IsOff = False
                                            acLyrTblRec.IsFrozen = False
                                        Else
                                            acLyrTblRec.IsOff = True
                                            acLyrTblRec.IsFrozen = True
                                        End If
                                        Exit For
                                    End If
                                Next
                            End Using
                        Next
                    End Using
                    transaction0.Commit()
                End Using
                Arret_Progress_bar()

                ' Redraws only after the commit, so the display shows the saved layer states.
                My.Forms.Form_DRANERO_BrasaNix.Update_dessin()

            End If
        End If
    End Sub

    '=======================================================================
    '=======================================================================
    '=======================================================================
    '=======================================================================
    '=======================================================================
    '=======================================================================

    Private Sub ToolStripMenuItem_effacer_sous_etiquette_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_effacer_sous_etiquette.Click
        ' After the sub-label dialog is confirmed, `Effacer_etiquette_au_sous_repere` is called
        ' once for each schedule row index, with the same dialog settings. A new helper instance
        ' is used for each row.
        If Bool_Open_dwg = True Then
            Dim My_form_inserer_bloc As New Form_Inserer_Bloc
            Paramétrer_form_effacer_sous_etiquettes(My_form_inserer_bloc)
            If My_form_inserer_bloc.ShowDialog = DialogResult.OK Then

                For i As Integer = 0 To DataGridView_Carnet_Cables.Rows.Count - 1
                    Using Class_Insertion_cables As New Class_Insertion_cables
                        Class_Insertion_cables.Effacer_etiquette_au_sous_repere(db, i, DataGridView_Carnet_Cables, My_form_inserer_bloc)
                    End Using
                Next
                Bool_modification_du_dwg = True

                MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO-BrasaNix")
            End If

        End If

    End Sub
    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    Private Sub ToolStripTextBox_Numero_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub ToolStripTextBox_Numero_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Only digits and control keys such as Backspace reach the box; all others are swallowed.
        e.Handled = Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar)
    End Sub
    '--------------------------------------------------------------------------------------

    Private Sub Sauvegarde_modification_groupe(ByRef My_Form_Info_Groupes As Form_Informations_groupe, ByVal Int_row As Integer)
        ' Copies the nine text boxes of the group dialog into the cells of row `Int_row`. Every
        ' value is stored as text, including length and power.
        With My_Form_Info_Groupes
            DataGridView_Carnet_Cables.Item("Column_Reperer", Int_row).Value = .TextBox_Repere.Text
            DataGridView_Carnet_Cables.Item("Column_Section", Int_row).Value = .TextBox_Section_cable.Text
            DataGridView_Carnet_Cables.Item("Column_Type", Int_row).Value = .TextBox_Type_cable.Text
            DataGridView_Carnet_Cables.Item("Column_Repere_disjoncteur", Int_row).Value = .TextBox_Disjoncteur.Text
            DataGridView_Carnet_Cables.Item("Column_Armoire", Int_row).Value = .TextBox_Armoire.Text
            DataGridView_Carnet_Cables.Item("Column_Description", Int_row).Value = .TextBox_Description.Text
            DataGridView_Carnet_Cables.Item("Column_Commentaire", Int_row).Value = .TextBox_Commentaire.Text
            DataGridView_Carnet_Cables.Item("Column_Longueur", Int_row).Value = .TextBox_Longueur.Text
            DataGridView_Carnet_Cables.Item("Column_Puissance", Int_row).Value = .TextBox_Puissance.Text
        End With
    End Sub

    ''' <summary>
    ''' Opens the group dialog for the single selected cell's row and saves the edits on Yes, No or
    ''' OK. Yes then moves to the previous row, No to the next row, and the method calls itself for
    ''' that row, so the user can step through the schedule. Each step adds one level of recursion.
    ''' Stepping stops at row 0 for Yes and at the last row for No. Cancel discards the edits.
    ''' </summary>
    Private Sub Afficher_etiquette_groupe()

        If Bool_Open_dwg = True Then

            If DataGridView_Carnet_Cables.SelectedCells.Count = 1 Then
                Dim Integer_row_select As Integer = DataGridView_Carnet_Cables.SelectedCells(0).RowIndex

                Dim My_Form_Info_Groupes As New Form_Informations_groupe
                ' `Bool_importation_nomenclature` is True only while `Load_Informations` fills the
                ' dialog, and it is cleared before the user sees the form.
                My_Form_Info_Groupes.Bool_importation_nomenclature = True
                My_Form_Info_Groupes.Load_Informations(db, DataGridView_Carnet_Cables, DataGridView_Carnet_Cables.SelectedCells(0).RowIndex)
                My_Form_Info_Groupes.Bool_importation_nomenclature = False
                ' `ShowDialog` returns a `DialogResult`, and it is compared with `vbYes`, `vbNo`,
                ' `vbOK` and `vbCancel`. This works because the two enumerations share the same
                ' numbers for Yes, No, OK and Cancel.
                Dim Reponse_form_etiquette_circuits As MsgBoxResult = My_Form_Info_Groupes.ShowDialog
                If Reponse_form_etiquette_circuits = vbYes Then
                    Sauvegarde_modification_groupe(My_Form_Info_Groupes, Integer_row_select)

                    ' Clearing the selection leaves exactly one selected cell after the next line,
                    ' which is what the recursive call requires.
                    DataGridView_Carnet_Cables.ClearSelection()

                    If Not Integer_row_select = 0 Then
                        ' Selects the column 0 cell of the previous row, so the recursive call
                        ' finds exactly one selected cell.
                        DataGridView_Carnet_Cables.Item(0, Integer_row_select - 1).Selected = True
                        Afficher_etiquette_groupe()

                    End If

                ElseIf Reponse_form_etiquette_circuits = vbNo Then
                    Sauvegarde_modification_groupe(My_Form_Info_Groupes, Integer_row_select)
                    DataGridView_Carnet_Cables.ClearSelection()
                    ' `Rows.Count - 1` is the index of the last row, so No on that row saves and
                    ' stops.
                    If Not Integer_row_select = DataGridView_Carnet_Cables.Rows.Count - 1 Then
                        DataGridView_Carnet_Cables.Item(0, Integer_row_select + 1).Selected = True
                        Afficher_etiquette_groupe()

                    End If
                ElseIf Reponse_form_etiquette_circuits = vbOK Then
                    Sauvegarde_modification_groupe(My_Form_Info_Groupes, Integer_row_select)

                ElseIf Reponse_form_etiquette_circuits = vbCancel Then
                End If
            Else
                ' Shown when no cell or more than one cell is selected; the dialog is not opened.
                MsgBox("Merci de sélectionner une seul cellule", vbInformation, "DRANERO-BrasaNix")
            End If
        Else
        End If

    End Sub

    '=======================================================================
    '=======================================================================
    '=======================================================================
    Private Sub ContextMenuStrip_Treeview_Liste_cable_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip_Treeview_Liste_cable.Opening

    End Sub
    '=======================================================================
    '=======================================================================
    '=======================================================================
    Private Sub ToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem10.Click
        ' Builds the cable schedule from the layout plan through the import form, which returns
        ' whether it succeeded. That result is kept in `bool_Import_plan_implantations`, and the
        ' import form is shown without blocking only on success.
        If Bool_Open_dwg = True Then

            Active_Progress_bar()
            bool_Import_plan_implantations = My_Form_Import_depuis_plan.Creation_Carnet_Cables_Plan_dimplantations_pour_schema_elec(DataGridView_Carnet_Cables)
            Arret_Progress_bar()

            If bool_Import_plan_implantations = True Then
                My_Form_Import_depuis_plan.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills one schedule row from dropped data. `On Error Resume Next` lets any failing statement
    ''' be skipped. A drop outside a row (`RowIndex` -1), a missing "FileDrop" payload or one with
    ''' fewer than eight entries can leave only some cells written, or none.
    ''' </summary>
    Private Sub DataGridView_Carnet_Cables_DragDrop(sender As Object, e As DragEventArgs) Handles DataGridView_Carnet_Cables.DragDrop
        On Error Resume Next
        Dim p As Point
        '' Retrieve the client coordinates of the drop location. 
        p = Me.DataGridView_Carnet_Cables.PointToClient(New Point(e.X, e.Y))
        '' Retrieve the row and column index of the drop location. 
        Dim rowIndex As Integer = Me.DataGridView_Carnet_Cables.HitTest(p.X, p.Y).RowIndex


        ' An eight-element array (indices 0 to 7); it is replaced by the dropped payload below.
        Dim list_value(7)

        Dim typename As String = e.Data.GetType.ToString
        ' Only payloads wrapped in a `System.Windows.Forms.DataObject` are used; any other payload
        ' leaves the grid unchanged.
        If typename = "System.Windows.Forms.DataObject" Then
            Dim valeur As Object = e.Data.GetData("FileDrop")
            ' The entries are mapped by position: 0 to `Reperer`, 1 to `Section`, 2 to `Type`, 3
            ' to `Description`, 4 to `Puissance`, 5 to `Longueur`, 6 to `Commentaire`, 7 to
            ' `Armoire`. The sender must use this order.
            list_value = e.Data.GetData("FileDrop")
            Me.DataGridView_Carnet_Cables.Item("Column_Reperer", rowIndex).Value = list_value(0)
            Me.DataGridView_Carnet_Cables.Item("Column_Section", rowIndex).Value = list_value(1)
            Me.DataGridView_Carnet_Cables.Item("Column_Type", rowIndex).Value = list_value(2)
            Me.DataGridView_Carnet_Cables.Item("Column_Description", rowIndex).Value = list_value(3)
            Me.DataGridView_Carnet_Cables.Item("Column_Puissance", rowIndex).Value = list_value(4)
            Me.DataGridView_Carnet_Cables.Item("Column_Longueur", rowIndex).Value = list_value(5)
            Me.DataGridView_Carnet_Cables.Item("Column_Commentaire", rowIndex).Value = list_value(6)
            Me.DataGridView_Carnet_Cables.Item("Column_Armoire", rowIndex).Value = list_value(7)
            ' After the row is filled, the import form checks the schedule against its imported
            ' circuits.
            My_Form_Import_depuis_plan.Verification_départ_importe(Me.DataGridView_Carnet_Cables)
        End If


    End Sub
    Private Sub DataGridView_Carnet_Cables_DragEnter(sender As Object, e As DragEventArgs) Handles DataGridView_Carnet_Cables.DragEnter
        ' Every drag over the grid is accepted as a copy, so `DragDrop` fires for any payload, and
        ' the filtering happens there.
        e.Effect = DragDropEffects.Copy
    End Sub

    '=======================================================================
    '=======================================================================
    '=======================================================================
    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        MsgBox("BETA TEST : En cours de Test et dévellopement, disponible en 2019", MsgBoxStyle.Information, "DRANERO-BrasaNix")
        ' The progress bar is started before the drawing check and stopped at the end, so it is
        ' stopped whether or not a drawing is open.
        Active_Progress_bar()

        If Bool_Open_dwg = True Then
            ' The tree is hidden and its layout suspended while each root node is selected in
            ' turn. This avoids repainting on every selection, and both are restored whether or
            ' not the dialog is confirmed.
            TreeView_Liste.Visible = False
            TreeView_Liste.SuspendLayout()
            Dim My_form_inserer_bloc As New Form_Inserer_Bloc
            Paramétrer_form_inserer_bloc_pour_sous_etiquettes(My_form_inserer_bloc)

            If My_form_inserer_bloc.ShowDialog = DialogResult.OK Then
                Using Class_Insertion_cables As New Class_Insertion_cables
                    ' Sub-labels are inserted for every root node (circuit), using the `Name` of
                    ' the node just selected and the same dialog settings each time.
                    For i As Integer = 0 To TreeView_Liste.Nodes.Count - 1
                        ' Advances the progress bar once per circuit.
                        Progress_Bar_UP()
                        TreeView_Liste.SelectedNode = TreeView_Liste.Nodes(i)
                        Class_Insertion_cables.Inserer_les_sous_etiquettes(db, DataGridView_Axe, TreeView_Liste.SelectedNode.Name, My_form_inserer_bloc, False)
                    Next
                End Using
                Bool_modification_du_dwg = True
                MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO BRASANIX")
            End If
            TreeView_Liste.Visible = True
            TreeView_Liste.ResumeLayout()
        End If
        Arret_Progress_bar()
    End Sub
    '=======================================================================
    '=======================================================================
    '=======================================================================
    Private Sub ToolStripMenuItem_Propager_les_reperes_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Prepares the sub-label dialog. It fills the block combo with the blocks of `db` and the
    ''' layer combo through `Liste_Layout_dans_Combobox`, and preselects the block name from the
    ''' parameters. If that block is not in the drawing, the combo is cleared and a message asks for
    ''' another block, so the user has to choose an existing one.
    ''' </summary>
    Private Sub Paramétrer_form_inserer_bloc_pour_sous_etiquettes(ByRef My_form_inserer_bloc As Form_Inserer_Bloc)
        My_form_inserer_bloc.Label_message.Text = "Merci d'indiquer le nom du bloc SOUS-ETIQUETTE à insérer sur l'ensemble des blocs du/des groupe(s)"
        Using Class_Etiquette As New Class_DRANERO_Teigha
            Class_Etiquette.Liste_Blocks_BD_dans_ComboBox(My_form_inserer_bloc.ComboBox_Bloc, db)
            Class_Etiquette.Liste_Layout_dans_Combobox(My_form_inserer_bloc.ComboBox_Layer, db)
        End Using
        Try
            ' Any error while preselecting the block name is ignored, and the combo keeps its
            ' current text.
            My_form_inserer_bloc.ComboBox_Bloc.Text = My.Forms.Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Bloc_Sous_Repere.Text
        Catch
        End Try

        Using Class_Insertion_cables As New Class_Insertion_cables
            ' The check is made against the parameter name, not against the combo text set above.
            If Class_Insertion_cables.Verifie_si_bloc_present(db, My.Forms.Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Bloc_Sous_Repere.Text) = False Then
                My_form_inserer_bloc.Label_Message_bloc.Text = "Bloc " & My.Forms.Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Bloc_Sous_Repere.Text & " introuvable, merci d'inserer un autre bloc présent dans votre dessin "
                My_form_inserer_bloc.ComboBox_Bloc.Text = ""
            End If
        End Using
    End Sub

End Class
