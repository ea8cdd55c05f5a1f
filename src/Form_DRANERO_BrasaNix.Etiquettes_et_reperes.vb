' Handles the main form's menu and button events that act on labels, sub-labels and the cable book
' grid of the open drawing. Most handlers first check Bool_Open_dwg and ask for confirmation. They
' then create a short-lived Class_Insertion_cables or Class_Outils_Carnet_Cables helper and pass
' it the shared drawing database db and the form's grids. Handlers that change the drawing set
' Bool_modification_du_dwg so that pending edits are known later. Batch writes into the cable book
' run between raising and lowering the flags bool_Carnet_cables_Excel, bool_Carnet_cables_verif
' and Bool_importation_carnet_cable. Power and length values are computed per row by loading a
' Form_Informations_groupe and reading its text boxes back.
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports MlRuntime
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

#Region "Variable global"

    'Globeal variable :

#End Region

#Region "Etiquettes"

    ''' <summary>
    ''' Prepares the dialog for deleting sub-labels. It sets the title and prompt, fills the block
    ''' and layer combo boxes from db, and proposes the sub-label block name from the parameter
    ''' form. If db has no block by that name, the proposal is cleared and Label_Message_bloc names
    ''' the missing block. For example, a configured name X gives "Bloc X introuvable, ...". Both
    ''' lists are read from db, so a drawing must already be loaded.
    ''' </summary>
    Private Sub Paramétrer_form_effacer_sous_etiquettes(ByRef My_form_inserer_bloc As Form_Inserer_Bloc)

        My_form_inserer_bloc.Text = "DRANERO-BRASANIX - SUPPRIMER LES SOUS-ETIQUETTES"
        My_form_inserer_bloc.Label_message.Text = "Merci d'indiquer le nom du bloc SOUS-ETIQUETTE à supprimer"

        Using Class_commande_Teigha As New Class_DRANERO_Teigha

            Class_commande_Teigha.Liste_Blocks_BD_dans_ComboBox(My_form_inserer_bloc.ComboBox_Bloc, db)
            Class_commande_Teigha.Liste_Layout_dans_Combobox(My_form_inserer_bloc.ComboBox_Layer, db)

        End Using

        ' Any exception while reading the parameter form is swallowed, and the combo box keeps the
        ' text it had after being filled.
        Try
            ' This reads the parameter form through the default instance
            ' My.Forms.Form_DRANERO_BrasaNix, not Me. The two are the same object only when this
            ' form was opened as that default instance.
            My_form_inserer_bloc.ComboBox_Bloc.Text = My.Forms.Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Bloc_Sous_Repere.Text
        Catch

        End Try

        Using Unique_Class_Insertion_cables As New Class_Insertion_cables

            ' The presence check reads the block name from the parameter form again, not from the
            ' combo box text.
            If Unique_Class_Insertion_cables.Verifie_si_bloc_present(db, My.Forms.Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Bloc_Sous_Repere.Text) = False Then

                My_form_inserer_bloc.Label_Message_bloc.Text = "Bloc " & My.Forms.Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Bloc_Sous_Repere.Text & " introuvable, merci d'inserer un autre bloc présent dans votre dessin "
                My_form_inserer_bloc.ComboBox_Bloc.Text = ""

            End If

        End Using

    End Sub

    ''' <summary>
    ''' Same preparation as for sub-labels, but for the main label block whose name is stored in
    ''' TextBox_Nom_bloc_etiquette. No title is set here, so the dialog keeps whatever title it
    ''' already has.
    ''' </summary>
    Private Sub Paramétrer_form_inserer_bloc_pour_etiquettes_Principale(ByRef My_form_inserer_bloc As Form_Inserer_Bloc)

        My_form_inserer_bloc.Label_message.Text = "Merci d'indiquer le nom du bloc ETIQUETTE à insérer dans l'ensemble du/des groupe(s)"

        Using Class_commande_Teigha As New Class_DRANERO_Teigha

            Class_commande_Teigha.Liste_Blocks_BD_dans_ComboBox(My_form_inserer_bloc.ComboBox_Bloc, db)
            Class_commande_Teigha.Liste_Layout_dans_Combobox(My_form_inserer_bloc.ComboBox_Layer, db)

        End Using

        ' An exception while reading the configured name is swallowed, and the combo box keeps its
        ' current text.
        Try
            My_form_inserer_bloc.ComboBox_Bloc.Text = My.Forms.Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Nom_bloc_etiquette.Text
        Catch

        End Try

        Using Unique_Class_Insertion_cables As New Class_Insertion_cables

            If Unique_Class_Insertion_cables.Verifie_si_bloc_present(db, My.Forms.Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Nom_bloc_etiquette.Text) = False Then

                My_form_inserer_bloc.Label_Message_bloc.Text = "Bloc " & My.Forms.Form_DRANERO_BrasaNix.My_Form_Parametre.TextBox_Nom_bloc_etiquette.Text & " introuvable, merci d'inserer un autre bloc présent dans votre dessin "
                My_form_inserer_bloc.ComboBox_Bloc.Text = ""

            End If

        End Using

    End Sub

    ''' <summary>
    ''' Inserts sub-labels for the circuit selected in TreeView_Liste. While the dialog and the
    ''' insertion run, the tree is hidden and its layout suspended; afterwards it is shown and
    ''' resumed. The progress bar is started and stopped around the whole handler, even when no
    ''' drawing is open. After OK, "Traitement terminé" is shown even when no node was selected.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click

        MsgBox("BETA TEST : En cours de Test et dévellopement, disponible en 2019", MsgBoxStyle.Information, "DRANERO-BrasaNix")

        Active_Progress_bar()

        If Bool_Open_dwg = True Then

            TreeView_Liste.Visible = False
            TreeView_Liste.SuspendLayout()

            Dim my_form_inserer_bloc As New Form_Inserer_Bloc
            Paramétrer_form_inserer_bloc_pour_sous_etiquettes(my_form_inserer_bloc)

            If my_form_inserer_bloc.ShowDialog = DialogResult.OK Then

                Using Class_d_insertion_cables As New Class_Insertion_cables

                    If Not TreeView_Liste.SelectedNode Is Nothing Then
                        ' The selected node's Name is the group key. The dialog object itself is
                        ' passed along, carrying the block and layer the user chose in it.
                        Class_d_insertion_cables.Inserer_les_sous_etiquettes(db, DataGridView_Axe, TreeView_Liste.SelectedNode.Name, my_form_inserer_bloc, True)
                        Bool_modification_du_dwg = True
                    Else
                        MsgBox("Merci de sélectionner un circuit ")
                    End If

                End Using

                MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO BRASANIX")

            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' on both the OK and the Cancel paths.
            my_form_inserer_bloc.Dispose()

            TreeView_Liste.Visible = True
            TreeView_Liste.ResumeLayout()

        End If

        Arret_Progress_bar()

    End Sub

    ''' <summary>
    ''' After a Yes, each root node of the tree is made the selection in turn, and the delete
    ''' routine is run on it when a drawing is open. The tree is rebuilt from db only after the
    ''' loop. "Traitement terminé" appears whatever the answer.
    ''' </summary>
    Private Sub ToolStripMenuItem_effacer_etiquette_Click(sender As Object, e As EventArgs)

        MsgBox("BETA TEST : En cours de Test et dévellopement, disponible en 2019", MsgBoxStyle.Information, "DRANERO-BrasaNix")

        Using Unique_Class_Insertion_cables As New Class_Insertion_cables

            Dim Reponse As Integer
            Reponse = MsgBox("Merci de confirmer la suppresion des circuits", MsgBoxStyle.YesNo, "DRANERO-BrasaNix")

            If Reponse = MsgBoxResult.Yes Then

                Dim j As Integer
                For j = 0 To TreeView_Liste.Nodes.Count - 1
                    ' The delete routine receives only False and no node, so the node to work on
                    ' is handed over by making it the selection.
                    TreeView_Liste.SelectedNode = TreeView_Liste.Nodes(j)
                    If Bool_Open_dwg = True Then
                        effacer_circuit_etiquette_depuis_treeview(False)
                    End If
                    Progress_Bar_UP()
                Next

                ' Rebuilding after the loop, not inside it, keeps TreeView_Liste.Nodes unchanged
                ' while the loop indexes into it by position.
                Unique_Class_Insertion_cables.Actualiser_liste_etiquette_cables_dans_treeview(db, TreeView_Liste, DataGridView_Carnet_Cables)

            End If

            MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO-BrasaNix")

        End Using

    End Sub

    ''' <summary>
    ''' Shared by two buttons. Proposer_Enregistrement lets the user deal with unsaved changes
    ''' first; Cancel aborts before anything else happens. The file dialog then starts from the
    ''' configured models path, and Ouvrir_dessin(True) performs the open.
    ''' </summary>
    Private Sub Button_Open_DWG_Click(sender As Object, e As EventArgs) Handles Button_Open_DWG.Click, Button9.Click

        Dim My_class_Path As Class_Logiciel_DRANERO_Brasanix = New Class_Logiciel_DRANERO_Brasanix
        ' No program of the system opens the drawing under Mono: it opens here, as through the Open
        ' menu.
        If Proposer_Enregistrement() = MsgBoxResult.Cancel Then Exit Sub
        OpenFileDialog_DWG.FileName = My_class_Path.Path_MES_MODELS
        Ouvrir_dessin(True)

    End Sub

    Private Sub Button_Connexion_Click(sender As Object, e As EventArgs)
        Try
            ' Opens the web page in the default handler through the shell. Any failure, such as no
            ' registered browser, is ignored silently.
            System.Diagnostics.Process.Start("http://www.formation-site.example/formations/")
        Catch
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Try
            ' Same action as Button_Connexion_Click, and failures are ignored the same way.
            System.Diagnostics.Process.Start("http://www.formation-site.example/formations/")
        Catch
        End Try
    End Sub

    Private Sub ToolStripMenuItem_Aligner_les_taxe_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Aligner_les_taxe.Click

        ' All the work is done by aligner_etiquette_sur_axe; this handler adds no open-drawing
        ' check of its own.
        aligner_etiquette_sur_axe()

    End Sub

    ''' <summary>
    ''' Propagates the cable references of every row in the cable book, not just the selected rows,
    ''' to their sub-labels. A new helper is created and disposed for each row index. The drawing is
    ''' marked modified once after the loop, whether or not any row changed. A No answer or a closed
    ''' drawing does nothing.
    ''' </summary>
    Private Sub ToolStripMenuItem_propager_repere_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_propager_repere.Click

        If Bool_Open_dwg = True Then

            Select Case MsgBox("Souhaitez vous propager les repéres de câbles aux sous étiquettes", MsgBoxStyle.YesNo, "DRANERO-BrasaNix")

                Case MsgBoxResult.Yes

                    For i = 0 To DataGridView_Carnet_Cables.Rows.Count - 1

                        Using Unique_Class_Insertion_cables As New Class_Insertion_cables
                            Unique_Class_Insertion_cables.Propoger_etiquette_au_sous_repere(db, i, DataGridView_Carnet_Cables)
                        End Using

                    Next
                    Bool_modification_du_dwg = True
                    MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO-BrasaNix")

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Deletes from db every group whose root node in TreeView_Liste has no child nodes, after an
    ''' OK confirmation. The progress bar is advanced once per root node. The tree is refreshed from
    ''' db only after the loop, so the node indices stay valid while groups are being deleted.
    ''' </summary>
    Private Sub ToolStripMenuItem_effacer_les_groupes_sans_etiquettes_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_effacer_les_groupes_sans_etiquettes.Click


        MsgBox("BETA TEST : En cours de Test et dévellopement, disponible en 2019", MsgBoxStyle.Information, "DRANERO-BrasaNix")

        Active_Progress_bar()

        If Bool_Open_dwg = True Then

            Dim Reponse As Integer
            Reponse = MsgBox("Confirmer la suppresion des groupes sans etiquettes ", MsgBoxStyle.OkCancel, "DRANERO-BRASANIX")

            If Reponse = MsgBoxResult.Ok Then

                Using Unique_Class_Insertion_cables As New Class_Insertion_cables

                    'verifier la liste du treeview
                    For i = 0 To TreeView_Liste.Nodes.Count - 1

                        Progress_Bar_UP()

                        ' Each root node is selected before it is checked, so the tree's selection
                        ' follows the loop as it advances.
                        TreeView_Liste.SelectedNode = TreeView_Liste.Nodes(i)

                        ' GetNodeCount(True) counts descendants at every depth. A result of 0
                        ' means no label is listed anywhere under the group. For example, a group
                        ' with one label node gives 1 and is kept.
                        If TreeView_Liste.Nodes.Item(i).GetNodeCount(True) = 0 Then
                            ' The group is identified by the node's Name, not its displayed Text.
                            Unique_Class_Insertion_cables.Supprimer_groupe(db, TreeView_Liste.Nodes(i).Name.ToString)
                        End If

                    Next

                    Bool_modification_du_dwg = True
                    Unique_Class_Insertion_cables.Actualiser_liste_etiquette_cables_dans_treeview(db, TreeView_Liste, DataGridView_Carnet_Cables)

                    MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO BRASANIX")

                End Using

            End If

            ' The tree is made visible and its layout resumed whether or not the user confirmed.
            TreeView_Liste.Visible = True
            TreeView_Liste.ResumeLayout()

        End If

        Arret_Progress_bar()

    End Sub

    Private Sub InformationsGroupeToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles InformationsGroupeToolStripMenuItem1.Click

        MsgBox("BETA TEST : En cours de Test et dévellopement, disponible en 2019", MsgBoxStyle.Information, "DRANERO-BrasaNix")

        ' Displays the selected group's label information through Afficher_etiquette_groupe.
        Afficher_etiquette_groupe()

    End Sub

#End Region

#Region "RepereCableCarnetCable"

    ''' <summary>
    ''' Fills Column_Puissance for every row that has a selected cell, after a Yes confirmation.
    ''' Each row's power is computed by a fresh Form_Informations_groupe loaded for that row; only
    ''' its TextBox_Info_puissance result is kept. If no cell is selected, an information message is
    ''' shown instead.
    ''' </summary>
    Private Sub ImporterLesPuissancesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImporterLesPuissancesToolStripMenuItem.Click

        If Bool_Open_dwg = True Then

            If DataGridView_Carnet_Cables.SelectedCells.Count > 0 Then


                ' Raised before the grid is written and lowered after the loop on the Yes path.
                bool_Carnet_cables_Excel = True


                Select Case MsgBox("Souhaitez-vous importer l'ensemble des puissances ? " & Chr(13) & Chr(10) &
                                   "Attention calcul de la puissance suivant les blocs présents dans vos groupes et suivant les puissances renseignées dans le logiciel NOMENCLATURE. ACCEPTER DE VERIFIER L'ENSEMBLE DES PUISSANCES POUR EFFECTUER LE TRAITEMENT",
                                   MsgBoxStyle.YesNoCancel, "DRANERO-BRASANIX")

                    Case MsgBoxResult.Yes

                        For i = 0 To DataGridView_Carnet_Cables.SelectedCells.Count - 1

                            ' Int_ligne holds the selected cell's row index. A row with several
                            ' selected cells is computed and written once per cell.
                            Dim Int_ligne As Integer = DataGridView_Carnet_Cables.SelectedCells.Item(i).RowIndex

                            Using Unique_Class_Insertion_cables As New Class_Insertion_cables

                                Using Unique_Form_Informations_groupe As New Form_Informations_groupe

                                    Unique_Form_Informations_groupe.Load_Informations_pour_maj_all_puissance(db, DataGridView_Carnet_Cables, Int_ligne)

                                    ' The two status texts are stored as they are, and any other
                                    ' value gets a watt suffix. For example, "1500" is written as
                                    ' "1500W", while "Aucune info." stays unchanged.
                                    Select Case Unique_Form_Informations_groupe.TextBox_Info_puissance.Text

                                        Case "Erreur calcul"

                                            DataGridView_Carnet_Cables.Item("Column_Puissance", Int_ligne).Value = Unique_Form_Informations_groupe.TextBox_Info_puissance.Text

                                        Case "Aucune info."
                                            DataGridView_Carnet_Cables.Item("Column_Puissance", Int_ligne).Value = Unique_Form_Informations_groupe.TextBox_Info_puissance.Text

                                        Case Else
                                            DataGridView_Carnet_Cables.Item("Column_Puissance", Int_ligne).Value = Unique_Form_Informations_groupe.TextBox_Info_puissance.Text & "W"

                                    End Select

                                End Using

                            End Using

                        Next

                        bool_Carnet_cables_Excel = False
                        MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO-BrasaNix")

                End Select

            Else
                MsgBox(My.Resources.Merci_de_sélectionner_une_seul0, MsgBoxStyle.Information, "DRANERO-BrasaNix")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Shared by the two length-import menu items. True reads the total computed with the tenant
    ''' check, and False reads the one computed without it. The flag only changes the wording of the
    ''' confirmation and which text box is read; the loading steps are the same.
    ''' </summary>
    Private Sub Importer_les_longueurs__et_cellule_sélectionner(Bool_avec_verification_du_tenant As Boolean)

        If Bool_Open_dwg = True Then

            If DataGridView_Carnet_Cables.SelectedCells.Count > 0 Then


                bool_Carnet_cables_Excel = True

                Dim Chaine_de_caratere As String = ""

                If Bool_avec_verification_du_tenant = True Then
                    Chaine_de_caratere = "AVEC VERIFICATION DU TENANT"
                Else
                    Chaine_de_caratere = "SANS VERIFICATION DU TENANT"
                End If

                Select Case MsgBox("Souhaitez-vous importer l'ensemble des longueurs " & Chaine_de_caratere & " ? " & Chr(13) & Chr(10) &
                                   "Attention calcul de la longueur suivant les blocs présents dans vos groupes et suivant les longueurs renseignées dans le logiciel NOMENCLATURE. ACCEPTER DE VERIFIER L'ENSEMBLE DES LONGUEURS POUR EFFECTUER LE TRAITEMENT",
                                   MsgBoxStyle.YesNoCancel, "DRANERO-BRASANIX")

                    Case MsgBoxResult.Yes

                        For i = 0 To DataGridView_Carnet_Cables.SelectedCells.Count - 1

                            ' Int_ligne holds the selected cell's row index. A row with several
                            ' selected cells is handled once per cell.
                            Dim Int_ligne As Integer = DataGridView_Carnet_Cables.SelectedCells.Item(i).RowIndex

                            Using Unique_Class_Insertion_cables As New Class_Insertion_cables

                                Using Unique_Form_Informations_groupe = New Form_Informations_groupe

                                    ' Both calls are made before a total text box is read, so each
                                    ' total is taken after the form has been loaded and set up for
                                    ' this row.
                                    Unique_Form_Informations_groupe.Load_Informations(db, DataGridView_Carnet_Cables, Int_ligne)
                                    Unique_Form_Informations_groupe.Parametre_ouverture_form()

                                    Dim Longueur As String = ""

                                    If Bool_avec_verification_du_tenant = True Then
                                        Longueur = Unique_Form_Informations_groupe.TextBox_AVEC_TENANT_TOTAl.Text
                                    Else
                                        Longueur = Unique_Form_Informations_groupe.TextBox_SANS_TENANT_TOTAl.Text
                                    End If

                                    ' "Erreur calcul" is stored as it is, and any other text gets
                                    ' a metre suffix. For example, "12.5" becomes "12.5m". An
                                    ' empty total is written as "m".
                                    If Longueur = "Erreur calcul" Then
                                        DataGridView_Carnet_Cables.Item("Column_Longueur", Int_ligne).Value = Longueur
                                    Else
                                        DataGridView_Carnet_Cables.Item("Column_Longueur", Int_ligne).Value = Longueur & "m"
                                    End If

                                End Using

                            End Using

                        Next

                        bool_Carnet_cables_Excel = False
                        MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO-BrasaNix")

                End Select

            Else
                MsgBox(My.Resources.Merci_de_sélectionner_une_seul0, MsgBoxStyle.Information, "DRANERO-BrasaNix")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same propagation as ToolStripMenuItem_propager_repere_Click, but limited to the rows of the
    ''' selected cells. A row with several selected cells is propagated once per cell, and an empty
    ''' selection changes nothing but still marks the drawing modified.
    ''' </summary>
    Private Sub PropagerLesRepéresAuxSousEtiquettesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PropagerLesRepéresAuxSousEtiquettesToolStripMenuItem.Click

        MsgBox("BETA TEST : En cours de Test et dévellopement, disponible en 2019", MsgBoxStyle.Information, "DRANERO-BrasaNix")

        If Bool_Open_dwg = True Then

            Select Case MsgBox("Souhaitez vous propager les repéres de câbles aux sous étiquettes", MsgBoxStyle.YesNo, "DRANERO-BrasaNix")

                Case MsgBoxResult.Yes
                    For i = 0 To DataGridView_Carnet_Cables.SelectedCells.Count - 1
                        Using Unique_Class_Insertion_cables As New Class_Insertion_cables
                            Unique_Class_Insertion_cables.Propoger_etiquette_au_sous_repere(db, DataGridView_Carnet_Cables.SelectedCells.Item(i).RowIndex, DataGridView_Carnet_Cables)
                        End Using
                    Next
                    Bool_modification_du_dwg = True
                    MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO-BrasaNix")

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Runs the labelling of the whole cable book with the options chosen in
    ''' Dialog_Reperer_attributs. The order matters. bool_Carnet_cables_verif is cleared and the
    ''' import flag raised before Reperer_Carnet_Cables, which receives the cleared value. The
    ''' descriptions are then saved to db, the flags are restored, and only after that is the grid
    ''' verified.
    ''' </summary>
    Private Sub RepérerUnAttributsToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Dim i_form_reperer_attributs As New Dialog_Reperer_attributs

        If i_form_reperer_attributs.ShowDialog = DialogResult.OK Then

            Bool_modification_du_dwg = True
            Active_Progress_bar()
            bool_Carnet_cables_verif = False
            Bool_importation_carnet_cable = True

            Dim Class_carnet_cable As New Class_Outils_Carnet_Cables
            Class_carnet_cable.Reperer_Carnet_Cables(db, DataGridView_Carnet_Cables, DataGridView_Verification, CheckBox_Verif_description.Checked, CheckBox_Verif_type.Checked, CheckBox_Verif_section.Checked, bool_Carnet_cables_verif, i_form_reperer_attributs)

            Using Class_carnet_cable_save As New Class_Outils_Carnet_Cables
                Class_carnet_cable_save.Save_description_bloc_attributs_carnet_cable(db, DataGridView_Carnet_Cables)
            End Using

            bool_Carnet_cables_verif = True
            Bool_importation_carnet_cable = False

            ' Verification is skipped when the verification grid is empty. The last argument, -1,
            ' is passed as is to Verification_Datagridview_carnet.
            If DataGridView_Verification.RowCount <> 0 AndAlso bool_Carnet_cables_verif = True Then
                Class_carnet_cable.Verification_Datagridview_carnet(DataGridView_Carnet_Cables, DataGridView_Verification, CheckBox_Verif_description.Checked, CheckBox_Verif_type.Checked, CheckBox_Verif_section.Checked, CheckBox_Verif_Puissance.Checked, CheckBox_Verif_Longueur.Checked, CheckBox_Verif_Commentaire.Checked, CheckBox_Attribut_Tenant.Checked, CheckBox_verifier_repere.Checked, -1)
            End If

            MsgBox(My.Resources.Repérage_éffectué, MsgBoxStyle.Information, "DRANERO-BrasaNix")
            Arret_Progress_bar()

        End If

    End Sub

    ''' <summary>
    ''' For each row with a selected cell, draws cables between the consecutive blocks of the
    ''' label's group, unless that group already contains a cable. Cable color comes from the label
    ''' block, found by the row's Column_Handel value. Each segment is placed on the layer of its
    ''' starting block.
    ''' </summary>
    Private Sub InsérerLesCablesEntreBlocsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsérerLesCablesEntreBlocsToolStripMenuItem.Click

        If Bool_Open_dwg = True Then

            If DataGridView_Carnet_Cables.SelectedCells.Count > 0 Then

                For i = 0 To DataGridView_Carnet_Cables.SelectedCells.Count - 1

                    Using Class_Insertion_cable As New Class_Insertion_cables

                        Dim Int_ligne As Integer = DataGridView_Carnet_Cables.SelectedCells.Item(i).RowIndex

                        Dim my_form_info_groupe As New Form_Informations_groupe
                        ' DataGridView_Blocs is emptied before the row's group is loaded and is
                        ' read back right after. Its rows therefore belong only to the current
                        ' label, and the temporary form is disposed as soon as loading ends.
                        DataGridView_Blocs.Rows.Clear()
                        my_form_info_groupe.Load_Informations(db, DataGridView_Carnet_Cables, Int_ligne)
                        my_form_info_groupe.Dispose()

                        Dim groupe_selectionner As String = Class_Insertion_cable.Nom_du_groupe_de_letiquette(db, CType(DataGridView_Carnet_Cables.Item("Column_Handel", Int_ligne).Value, String))

                        ' A group that already has its cable is skipped; the other selected rows go on.
                        If Class_Insertion_cable.Bool_verifier_si_cable_dans_groupe(db, groupe_selectionner) = True Then
                            MsgBox("CABLE déja présent dans ce groupe")
                            Continue For
                        End If

                        Dim Couleur_cable As String

                        Couleur_cable = Class_Insertion_cable.Color_bloc_suviant_handle(db, CType(DataGridView_Carnet_Cables.Item("Column_Handel", Int_ligne).Value, String))

                        ' The loop stops at Count - 2, so each step pairs row t with row t + 1.
                        ' For example, blocks A, B and C in three rows give two cables, A to B and
                        ' B to C. With fewer than two rows, no cable is drawn.
                        For t = 0 To DataGridView_Blocs.Rows.Count - 2

                            Dim Handel_bloc_origine As String = DataGridView_Blocs.Item("Column_BLOC_HANDLE", t).Value
                            Dim Handel_bloc_destination As String = DataGridView_Blocs.Item("Column_BLOC_HANDLE", t + 1).Value

                            ' Each cable runs from the position of the origin block to the
                            ' position of the destination block. It belongs to the group, takes
                            ' the origin block's layer and uses the label block's color.
                            Class_Insertion_cable.Insertion_Cable_etiquette(db, Class_Insertion_cable.Position_bloc_suviant_handle(db, Handel_bloc_origine), Class_Insertion_cable.Position_bloc_suviant_handle(db, Handel_bloc_destination), groupe_selectionner, Class_Insertion_cable.layer_bloc_suviant_handle(db, Handel_bloc_origine), Couleur_cable)
                            Bool_modification_du_dwg = True

                        Next

                    End Using
                Next

                MsgBox("Traitement terminé", MsgBoxStyle.Information, "DRANERO-BrasaNix")

            Else
                MsgBox(My.Resources.Merci_de_sélectionner_une_seul0, MsgBoxStyle.Information, "DRANERO-BrasaNix")
            End If

        End If

    End Sub


    Private Sub ImporterLesLongueursToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImporterLesLongueursToolStripMenuItem.Click
        Call Importer_les_longueurs__et_cellule_sélectionner(True)
    End Sub

    Private Sub ImporterLesLongueursTotalesSANSVérificationsDuTenantToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImporterLesLongueursTotalesSANSVérificationsDuTenantToolStripMenuItem.Click
        Call Importer_les_longueurs__et_cellule_sélectionner(False)
    End Sub

    ''' <summary>
    ''' Same labelling as RepérerUnAttributsToolStripMenuItem_Click, but only after checking that at
    ''' least one cell is selected and that every selected cell lies in the same column as the first
    ''' one. Either failure shows a message and returns before the dialog opens.
    ''' </summary>
    Private Sub RepérerLesCellulesSélectionnéesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RepérerLesCellulesSélectionnéesToolStripMenuItem.Click

        If DataGridView_Carnet_Cables.SelectedCells.Count - 1 >= 0 Then

            ' The column of the first selected cell is the reference, and any other selected cell
            ' in a different column stops the handler.
            Dim Column_index_cell_click As Integer = DataGridView_Carnet_Cables.SelectedCells.Item(0).ColumnIndex

            For i = 0 To DataGridView_Carnet_Cables.SelectedCells.Count - 1

                If DataGridView_Carnet_Cables.SelectedCells.Item(i).ColumnIndex <> Column_index_cell_click Then
                    MsgBox("Merci de sélectionner une seul colonne ( ne pas sélectionner des cellules de colonne différente )", MsgBoxStyle.Information, "DRANERO-BRASANIX")
                    Exit Sub
                End If

            Next

        Else
            MsgBox("Merci de sélectionner une ou plusieurs cellule", MsgBoxStyle.Information, "DRANERO-BRASANIX")
            Exit Sub
        End If

        Dim i_form_reperer_attributs As New Dialog_Reperer_attributs

        If i_form_reperer_attributs.ShowDialog = DialogResult.OK Then

            Bool_modification_du_dwg = True
            Active_Progress_bar()
            bool_Carnet_cables_verif = False
            Bool_importation_carnet_cable = True

            Dim Class_carnet_cable As New Class_Outils_Carnet_Cables
            Class_carnet_cable.Reperer_Carnet_Cables(db, DataGridView_Carnet_Cables, DataGridView_Verification, CheckBox_Verif_description.Checked, CheckBox_Verif_type.Checked, CheckBox_Verif_section.Checked, bool_Carnet_cables_verif, i_form_reperer_attributs)

            Using Class_carnet_cable_save As New Class_Outils_Carnet_Cables
                Class_carnet_cable_save.Save_description_bloc_attributs_carnet_cable(db, DataGridView_Carnet_Cables)
            End Using

            bool_Carnet_cables_verif = True
            Bool_importation_carnet_cable = False

            ' Runs only when the verification grid has rows, using the same check options as the
            ' full labelling.
            If DataGridView_Verification.RowCount <> 0 AndAlso bool_Carnet_cables_verif = True Then
                Class_carnet_cable.Verification_Datagridview_carnet(DataGridView_Carnet_Cables, DataGridView_Verification, CheckBox_Verif_description.Checked, CheckBox_Verif_type.Checked, CheckBox_Verif_section.Checked, CheckBox_Verif_Puissance.Checked, CheckBox_Verif_Longueur.Checked, CheckBox_Verif_Commentaire.Checked, CheckBox_Attribut_Tenant.Checked, CheckBox_verifier_repere.Checked, -1)
            End If

            MsgBox(My.Resources.Repérage_éffectué, MsgBoxStyle.Information, "DRANERO-BrasaNix")
            Arret_Progress_bar()

        End If

    End Sub

    Private Sub Label80_Click(sender As Object, e As EventArgs) Handles Label80.Click


    End Sub

    Private Sub Label160_Click(sender As Object, e As EventArgs) Handles Label160.Click


    End Sub

#End Region

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click

        Dim My_class_Path As Class_Logiciel_DRANERO_Brasanix = New Class_Logiciel_DRANERO_Brasanix

        ' Starts whatever is stored in the button's Tag through the shell, such as a path or a web
        ' address. Exceptions from Process.Start are not caught here.
        Process.Start(Button1.Tag)

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim My_class_Path As Class_Logiciel_DRANERO_Brasanix = New Class_Logiciel_DRANERO_Brasanix

        ' Same as Button1_Click_1 for Button2. Its Tag is passed to Process.Start, and any
        ' exception propagates to the caller.
        Process.Start(Button2.Tag)

    End Sub

End Class
