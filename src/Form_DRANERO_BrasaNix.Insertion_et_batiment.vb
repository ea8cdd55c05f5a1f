Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

#Region "INSERTION ET BATIMENT"

    ''' <summary>
    ''' Actualise l'arbre des groupes et les données de l'onglet Bâtiment : axes, balises, échelle
    ''' et hauteur du bâtiment (bloc DRANERO_ECHELLE).
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        ' Every handler here first checks Bool_Open_dwg, so nothing reads db while no drawing is
        ' open. The progress bar is started only inside that branch and stopped after the Using
        ' block has released the helper.
        If Bool_Open_dwg Then
            Active_Progress_bar()
            Using Class_Insertion_cables As New Class_Insertion_cables
                ' The group tree and the cable book are refilled first. The axis grid and the
                ' marker grid are then filled from the same db, so all four views come from one
                ' reading of the drawing.
                Class_Insertion_cables.Actualiser_liste_etiquette_cables_dans_treeview(db, TreeView_Liste, DataGridView_Carnet_Cables)
                Class_Insertion_cables.Trouver_ligne_position_bloc_dynamique(db, DataGridView_Axe)
                Class_Insertion_cables.Completer_les_balises_dans_tableau(db, DataGridView_Balise)
                Dim Bool_echelle As Boolean = False
                ' The spinner's Decimal value is converted to Integer, which rounds half to even
                ' (12.5 gives 12). If the lookup leaves the height unchanged, writing it back
                ' keeps the spinner as it was.
                Dim Int_hauteur_batiment As Integer = NumericUpDown_hauteur_bat.Value
                TextBox_Echelle.Text = Class_Insertion_cables.Trouver_Scalle_DRANERO_ECHELLE(db, Bool_echelle, Int_hauteur_batiment)
                ' Assigning a value outside the spinner's Minimum..Maximum range raises
                ' ArgumentOutOfRangeException.
                NumericUpDown_hauteur_bat.Value = Int_hauteur_batiment
            End Using
            Arret_Progress_bar()
        End If
    End Sub

    ''' <summary>
    ''' Insère l'étiquette de circuit dans chaque groupe qui n'en a pas (menu de l'onglet) ou dans
    ''' le groupe sélectionné de l'arbre (menu de l'arbre).
    ''' </summary>
    Private Sub Inserer_etiquette_circuit_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_insertion_etiquette_circuit.Click, ToolStripMenuItem_inserer_circuit_etiquette.Click
        If Bool_Open_dwg Then
            Dim My_Form_Inserer_Bloc As New Form_Inserer_Bloc
            ' The dialog is configured once, and the same instance with its chosen settings is
            ' passed to every insertion call below.
            Paramétrer_form_inserer_bloc_pour_etiquettes_Principale(My_Form_Inserer_Bloc)
            If My_Form_Inserer_Bloc.ShowDialog = DialogResult.OK Then
                Active_Progress_bar()
                Using Class_Insertion_cables As New Class_Insertion_cables
                    ' Both menu items share this handler. The tree menu passes True and no group
                    ' name. The tab menu passes False plus the name of each root node; child nodes
                    ' are not visited by this loop.
                    If sender Is ToolStripMenuItem_inserer_circuit_etiquette Then
                        Class_Insertion_cables.Inserer_etiquette_circuit_depuis_treeview(db, DataGridView_Blocs, DataGridView_Balise, DataGridView_Axe, TreeView_Liste, My_Form_Inserer_Bloc, True)
                    Else
                        For Each Node_groupe As TreeNode In TreeView_Liste.Nodes
                            Class_Insertion_cables.Inserer_etiquette_circuit_depuis_treeview(db, DataGridView_Blocs, DataGridView_Balise, DataGridView_Axe, TreeView_Liste, My_Form_Inserer_Bloc, False, Node_groupe.Name)
                        Next
                    End If
                    ' The tree and cable book are rebuilt after all insertions so that the new
                    ' labels appear in them.
                    Class_Insertion_cables.Actualiser_liste_etiquette_cables_dans_treeview(db, TreeView_Liste, DataGridView_Carnet_Cables)
                End Using
                ' The drawing is flagged as modified only when the dialog was confirmed with OK.
                Bool_modification_du_dwg = True
                Arret_Progress_bar()
                MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO-BrasaNix")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Efface l'étiquette de circuit du groupe sélectionné puis le groupe ; ses autres objets restent.
    ''' </summary>
    Private Sub SupprimerGroupeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerGroupeToolStripMenuItem.Click
        If Bool_Open_dwg Then
            ' SelectedNode.Name is used both in the confirmation text and in the deletion, so a
            ' missing selection must stop here.
            If TreeView_Liste.SelectedNode Is Nothing Then
                MsgBox("Merci de sélectionner un circuit ")
            ElseIf MsgBox("Merci de confirmer la suppression du groupe " & TreeView_Liste.SelectedNode.Name, MsgBoxStyle.YesNo, "DRANERO-BrasaNix") = MsgBoxResult.Yes Then
                ' The label is erased while the group still exists. The group itself is then
                ' deleted by the selected node's name.
                effacer_circuit_etiquette_depuis_treeview(False)
                Using Class_Insertion_cables As New Class_Insertion_cables
                    Class_Insertion_cables.Supprimer_groupe(db, TreeView_Liste.SelectedNode.Name)
                    Class_Insertion_cables.Actualiser_liste_etiquette_cables_dans_treeview(db, TreeView_Liste, DataGridView_Carnet_Cables)
                End Using
                MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO-BrasaNix")
            End If
        End If
    End Sub

#End Region

#Region "CARNET DE CABLES : GROUPES DES LIGNES SELECTIONNEES"

    'Lignes des cellules sélectionnées du carnet, chacune une fois
    Private Function Lignes_selectionnees() As List(Of Integer)
        ' Several selected cells can share a row, so Distinct keeps one index per row. For
        ' example, cells in rows 2, 2 and 5 give [2, 5]. An empty selection gives an empty list,
        ' so the handlers below loop zero times but still report completion.
        Return DataGridView_Carnet_Cables.SelectedCells.Cast(Of DataGridViewCell).Select(Function(Cellule) Cellule.RowIndex).Distinct.ToList
    End Function

    Private Sub AlignerLesEtiquettesSélectionnéesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlignerLesEtiquettesSélectionnéesToolStripMenuItem.Click
        aligner_etiquette_sur_axe(True)
    End Sub

    ''' <summary>
    ''' Sous-étiquettes dans le groupe de l'étiquette de chaque ligne sélectionnée.
    ''' </summary>
    Private Sub InsérerLesSousEtiquettesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsérerLesSousEtiquettesToolStripMenuItem.Click
        If Bool_Open_dwg Then
            Dim My_form_inserer_bloc As New Form_Inserer_Bloc
            Paramétrer_form_inserer_bloc_pour_sous_etiquettes(My_form_inserer_bloc)
            If My_form_inserer_bloc.ShowDialog = DialogResult.OK Then
                Active_Progress_bar()
                Using Class_Insertion_cables As New Class_Insertion_cables
                    For Each Int_row As Integer In Lignes_selectionnees()
                        ' Each row's handle from Column_Handel is turned into its group name. Two
                        ' selected rows whose labels belong to the same group therefore trigger
                        ' the insertion twice for that group.
                        Class_Insertion_cables.Inserer_les_sous_etiquettes(db, DataGridView_Axe, Class_Insertion_cables.Nom_du_groupe_de_letiquette(db, DataGridView_Carnet_Cables.Item("Column_Handel", Int_row).Value), My_form_inserer_bloc, True)
                    Next
                End Using
                Bool_modification_du_dwg = True
                Arret_Progress_bar()
                MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO-BrasaNix")
            End If
        End If
    End Sub

    Private Sub EffacerLesSousEtiquettesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EffacerLesSousEtiquettesToolStripMenuItem.Click
        If Bool_Open_dwg Then
            Dim My_form_inserer_bloc As New Form_Inserer_Bloc
            Paramétrer_form_effacer_sous_etiquettes(My_form_inserer_bloc)
            If My_form_inserer_bloc.ShowDialog = DialogResult.OK Then
                Active_Progress_bar()
                Using Class_Insertion_cables As New Class_Insertion_cables
                    For Each Int_row As Integer In Lignes_selectionnees()
                        ' Unlike the insertion, the row index and the grid are passed here, so the
                        ' helper reads the row itself.
                        Class_Insertion_cables.Effacer_etiquette_au_sous_repere(db, Int_row, DataGridView_Carnet_Cables, My_form_inserer_bloc)
                    Next
                End Using
                Bool_modification_du_dwg = True
                Arret_Progress_bar()
                MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO-BrasaNix")
            End If
        End If
    End Sub

    ''' <summary>
    ''' La description de chaque ligne sélectionnée reçoit les textes du groupe de son étiquette
    ''' ("Texte : ... /// "), quand le groupe en a.
    ''' </summary>
    Private Sub ImporterLesTextesDesGroupesDansLaDescriptionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImporterLesTextesDesGroupesDansLaDescriptionToolStripMenuItem.Click
        If Bool_Open_dwg Then
            Active_Progress_bar()
            Using Class_Insertion_cables As New Class_Insertion_cables
                For Each Int_row As Integer In Lignes_selectionnees()
                    ' A new group-information form is created per row and never shown. Its tree
                    ' and power grid serve only as containers, and Using disposes them.
                    ' Nodes("TEXTES") returns Nothing if the tree has no node with that key.
                    Using My_Form_Info_Groupes As New Form_Informations_groupe
                        Dim Node_textes As TreeNode = My_Form_Info_Groupes.TreeView_Groupe.Nodes("TEXTES")
                        Class_Insertion_cables.Liste_les_blocs_et_les_textes_dans_nodes(db, My_Form_Info_Groupes.TreeView_Groupe, DataGridView_Carnet_Cables.Item("Column_Handel", Int_row).Value, My_Form_Info_Groupes.DataGridView_Puissance)
                        ' The TEXTES node is selected before its default text is built from it.
                        My_Form_Info_Groupes.TreeView_Groupe.SelectedNode = Node_textes
                        Dim Str_textes As String = Class_Insertion_cables.Completer_les_informations_par_defaut_TEXTE(My_Form_Info_Groupes.TreeView_Groupe, Node_textes)
                        ' An empty result leaves the description as it was. Only the grid is
                        ' edited, so the drawing-modified flag is not set.
                        If Str_textes <> "" Then DataGridView_Carnet_Cables.Item("Column_Description", Int_row).Value = Str_textes
                    End Using
                Next
            End Using
            Arret_Progress_bar()
            MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO-BrasaNix")
        End If
    End Sub

#End Region

End Class
