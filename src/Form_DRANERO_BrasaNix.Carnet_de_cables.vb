Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

#Region "CARNET DE CABLES - TABLEAU"

    Private Sub ToolStripButton_actu_tableau_Click(sender As Object, e As EventArgs) Handles ToolStripButton_actu_tableau.Click
        ' Refreshes the cable grid only when a drawing is open, with the progress bar around the
        ' work.
        If Bool_Open_dwg Then
            Active_Progress_bar()
            Actualiser_Datagridview_cables()
            Arret_Progress_bar()
        End If
    End Sub

    Private Sub ToolStripMenuItem_CARNET_CABLES_effacer_calque_en_fonction_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_CARNET_CABLES_effacer_calque_en_fonction.Click
        If Bool_Open_dwg Then
            Dim My_Form_Select_Layer As New Form_Select_Layer
            ' The layer picker is filled from the open drawing; the grid is rebuilt only after OK
            ' with at least one layer checked, otherwise it is left untouched.
            My_Form_Select_Layer.Load_DB(db, False)
            If My_Form_Select_Layer.ShowDialog = DialogResult.OK And My_Form_Select_Layer.CheckedListBox1.CheckedItems.Count > 0 Then
                Active_Progress_bar()
                ' Rows are cleared first so the grid holds only what Creation_Carnet_cable
                ' produces from the drawing and the checked layers.
                DataGridView_Carnet_Cables.Rows.Clear()
                Using Class_carnet As New Class_Outils_Carnet_Cables
                    Class_carnet.Creation_Carnet_cable(db, DataGridView_Carnet_Cables, True, My_Form_Select_Layer.CheckedListBox1)
                End Using
                Arret_Progress_bar()
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItem_CARNET_CABLE_effacer_ss_repere_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_CARNET_CABLE_effacer_ss_repere.Click
        If Bool_Open_dwg Then
            Active_Progress_bar()
            ' Same clear-and-rebuild as by layer, but with no layer list and the extra final
            ' argument True.
            DataGridView_Carnet_Cables.Rows.Clear()
            Using Class_carnet As New Class_Outils_Carnet_Cables
                Class_carnet.Creation_Carnet_cable(db, DataGridView_Carnet_Cables, False, Nothing, True)
            End Using
            Arret_Progress_bar()
        End If
    End Sub

    Private Sub CopierToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CopierToolStripMenuItem1.Click
        Dim Class_outil As New Class_Outils
        ' The copied values and their count go into the form fields nbre_de_copie_Carnet and
        ' liste_copier_Carnet, ordered by row then column, where the paste handler reads them
        ' back.
        Class_outil.Copier_Datagridview_NOMENCLATURE(DataGridView_Carnet_Cables, nbre_de_copie_Carnet, liste_copier_Carnet)
    End Sub

    Private Sub CollerToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CollerToolStripMenuItem1.Click
        Dim Class_outil As New Class_Outils
        ' Nothing happens until something was copied (count 0). Values repeat in a cycle: two
        ' copied values pasted into five cells give v1, v2, v1, v2, v1, and read-only cells still
        ' use up their turn.
        Class_outil.Coller_Datagridview_NOMENCLATURE(DataGridView_Carnet_Cables, nbre_de_copie_Carnet, liste_copier_Carnet)
    End Sub

    Private Sub ToolStripMenuItem_CARNET_CABLES_Supprimer_liste_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_CARNET_CABLES_Supprimer_liste.Click
        If MsgBox(My.Resources.Etes_vous_sûr_de_vouloir_suppr, vbYesNo, My.Resources.Suppresion_ligne) = MsgBoxResult.Yes Then
            ' Every row sharing a handle with a selected row is removed, unselected ones included;
            ' a selected row with an empty handle removes all rows whose handle is empty.
            Dim Class_outil As New Class_Outils
            ' Chaque ligne garde le handle de son bloc : il désigne les lignes à effacer.
            Class_outil.Delete_row_selectionner(DataGridView_Carnet_Cables, "Column_Handel")
        End If
    End Sub

#End Region

#Region "CARNET DE CABLES - REPERAGE ET VERIFICATIONS"

    Private Sub ToolStripMenuItem_CARNET_CABLE_Reperer_automatiquement_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_CARNET_CABLE_Reperer_automatiquement.Click
        ' Runs the same handler as the single-attribute marking menu, and only when a drawing is
        ' open.
        If Bool_Open_dwg Then RepérerUnAttributsToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Repères VDI dans la description des lignes sélectionnées, enregistrés dans les blocs comme
    ''' le repérage des cellules.
    ''' </summary>
    Private Sub RepérerLesCellulesSélectionnéesVDIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RepérerLesCellulesSélectionnéesVDIToolStripMenuItem.Click
        If Bool_Open_dwg Then
            Dim My_Dialog_Repere_VDI As New Dialog_Repere_VDI
            If My_Dialog_Repere_VDI.ShowDialog = DialogResult.OK Then
                ' Order matters: the grid is marked first from the dialog's choices, then the
                ' updated descriptions are written into the blocks, which is why the drawing is
                ' flagged as changed.
                Bool_modification_du_dwg = True
                Active_Progress_bar()
                Using Class_carnet As New Class_Outils_Carnet_Cables
                    Class_carnet.Reperer_Carnet_VDI(db, DataGridView_Carnet_Cables, My_Dialog_Repere_VDI)
                    Class_carnet.Save_description_bloc_attributs_carnet_cable(db, DataGridView_Carnet_Cables)
                End Using
                Arret_Progress_bar()
                MsgBox(My.Resources.Repérage_éffectué, MsgBoxStyle.Information, "DRANERO-BrasaNix")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Verifier_Doublon ne travaille que si ce menu est coché : le clic le coche ou le décoche.
    ''' </summary>
    Private Sub ToolStripMenuItem_Verife_doublon_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Verife_doublon.Click
        ' The check mark is toggled first; only a check runs the search, while unchecking just
        ' clears it. The menu item itself is passed so Verifier_Doublon can read its state.
        ToolStripMenuItem_Verife_doublon.Checked = Not ToolStripMenuItem_Verife_doublon.Checked
        If ToolStripMenuItem_Verife_doublon.Checked Then
            Using Class_carnet As New Class_Outils_Carnet_Cables
                ' A return of 0 means no duplicate; any other count shows the message that
                ' duplicates were found and marked.
                If Class_carnet.Verifier_Doublon(ToolStripMenuItem_Verife_doublon, DataGridView_Carnet_Cables, ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant.Checked) = 0 Then
                    MsgBox(My.Resources.Aucun_doublon_trouvé, MsgBoxStyle.Information, "DRANERO-BrasaNix")
                Else
                    MsgBox(My.Resources.Doublons_trouvés_ils_sont_indi, MsgBoxStyle.Information, "DRANERO-BrasaNix")
                End If
            End Using
        End If
    End Sub

    Private Sub ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant.Click
        ' Only the check state changes; it is read by the duplicate check and by the value
        ' imports.
        ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant.Checked = Not ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant.Checked
    End Sub

    ''' <summary>
    ''' Les sept "Importer valeurs" : pour chaque cellule sélectionnée, le champ du menu est repris
    ''' de la liste de référence de l'onglet Vérification (même repère et même tenant).
    ''' </summary>
    Private Sub Importer_valeurs_Click(sender As Object, e As EventArgs) Handles ImporterValeursToolStripMenuItem.Click, ToolStripMenuItem2.Click, ToolStripMenuItem3.Click, ToolStripMenuItem1.Click, ImporterValeursTypeDeCâbleToolStripMenuItem.Click, ToolStripMenuItem6.Click, ImporterValeurs_repere_disj_ToolStripMenuItem.Click
        ' One handler serves seven menu items: comparing sender with each item makes exactly one
        ' of the seven flags True.
        Using Class_carnet As New Class_Outils_Carnet_Cables
            ' The import runs once per selected cell, so a row with three selected cells is
            ' processed three times.
            For Each Cellule As DataGridViewCell In DataGridView_Carnet_Cables.SelectedCells
                Class_carnet.Importations_valeur_dans_Datagridview_carnet(Cellule.RowIndex, DataGridView_Carnet_Cables, DataGridView_Verification, sender Is ImporterValeursToolStripMenuItem, sender Is ImporterValeursTypeDeCâbleToolStripMenuItem, sender Is ToolStripMenuItem2, sender Is ToolStripMenuItem3, sender Is ToolStripMenuItem1, sender Is ToolStripMenuItem6, sender Is ImporterValeurs_repere_disj_ToolStripMenuItem, ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant.Checked)
            Next
        End Using
        ' The confirmation appears even when no cell was selected.
        MsgBox(My.Resources.Importation_effectuée, MsgBoxStyle.Information, "DRANERO-BrasaNix")
    End Sub

#End Region

#Region "CARNET DE CABLES - EXCEL, WORD ET DWG"

    ''' <summary>
    ''' Le fichier choisi est une copie du modèle, remplie par Carnet_cables_dans_excel.
    ''' </summary>
    Private Sub ToolStripMenuItem_Carnet_Cables_exporter_vers_excel_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Carnet_Cables_exporter_vers_excel.Click
        If Bool_Open_dwg Then
            If SaveFileDialog_Excel.ShowDialog = DialogResult.OK Then
                Dim class_outils As New Class_Outils
                ' FileInUse is False for a file that does not exist yet, so a new name passes; a
                ' file locked elsewhere gets the read-only message instead.
                If class_outils.FileInUse(SaveFileDialog_Excel.FileName) = False Then
                    Active_Progress_bar()
                    ' The template from the user folder overwrites the chosen file, then the grid
                    ' and the DWG file name are written into it.
                    My.Computer.FileSystem.CopyFile(New Class_Logiciel_DRANERO_Brasanix().Path_Carnet_cables_Modele_Excel, SaveFileDialog_Excel.FileName, True)
                    Using DRANERO_excel As New Class_DRANERO_Excel
                        DRANERO_excel.Carnet_cables_dans_excel(DataGridView_Carnet_Cables, SaveFileDialog_Excel.FileName, IO.Path.GetFileName(OpenFileDialog_DWG.FileName))
                    End Using
                    Arret_Progress_bar()
                    If MsgBox(My.Resources.Souhaitez_vous_ouvrir_le_fichi0, vbYesNo, "DRANERO-BrasaNix") = MsgBoxResult.Yes Then
                        Process.Start(SaveFileDialog_Excel.FileName)
                    End If
                Else
                    MsgBox(My.Resources.Fichier_en_cours_d_utilisation1, vbInformation, My.Resources.DRANERO_BrasaNix_Lecture_seul)
                End If
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        If Bool_Open_dwg Then
            If OpenFileDialog_Excel.ShowDialog = DialogResult.OK Then
                Active_Progress_bar()
                Using DRANERO_excel As New Class_DRANERO_Excel
                    ' Values from the chosen workbook are read into the cable grid.
                    DRANERO_excel.Importer_Carnet_cables_depuis_excel(DataGridView_Carnet_Cables, OpenFileDialog_Excel.FileName)
                End Using
                Arret_Progress_bar()
                MsgBox(My.Resources.Importation_effectuée, MsgBoxStyle.Information, "DRANERO-BrasaNix")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Le modèle Word choisi est copié dans le fichier enregistré, où les balises sont remplacées.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        If Bool_Open_dwg Then
            Dim My_Dialog_Export_WORD As New Dialog_Export_WORD
            ' AndAlso stops at the first failing test, so the save dialog opens only after OK with
            ' a non-empty template path.
            If My_Dialog_Export_WORD.ShowDialog = DialogResult.OK AndAlso My_Dialog_Export_WORD.TextBox_lien_WORD.Text <> "" AndAlso SaveFileDialog_WORD.ShowDialog = DialogResult.OK Then
                Active_Progress_bar()
                ' The Word template is copied over the target file before Exporter_vers_Word fills
                ' it from the grid.
                My.Computer.FileSystem.CopyFile(My_Dialog_Export_WORD.TextBox_lien_WORD.Text, SaveFileDialog_WORD.FileName, True)
                Using DRANERO_excel As New Class_DRANERO_Excel
                    DRANERO_excel.Exporter_vers_Word(DataGridView_Carnet_Cables, SaveFileDialog_WORD.FileName, My_Dialog_Export_WORD)
                End Using
                Arret_Progress_bar()
                If MsgBox(My.Resources.Souhaitez_vous_ouvrir_le_fichi1, vbYesNo, "DRANERO-BrasaNix") = MsgBoxResult.Yes Then
                    Process.Start(SaveFileDialog_WORD.FileName)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Crée le bloc du carnet ; le clic suivant dans le dessin le pose (panel1_MouseClick).
    ''' </summary>
    Private Sub ToolStripMenuItem_insertion_carnet_cables_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_insertion_carnet_cables.Click
        If Bool_Open_dwg Then
            Active_Progress_bar()
            Using Class_carnet As New Class_Outils_Carnet_Cables
                ' The cable table is built as a block in the drawing from the grid; Bool_Insertion
                ' below makes the next panel click place it.
                Class_carnet.Inserer_Carnet_cables_DWG(db, DataGridView_Carnet_Cables, str_bloc_insertion)
            End Using
            Arret_Progress_bar()
            Bool_modification_du_dwg = True
            Bool_Insertion = True
        End If
    End Sub

    Private Sub ToolStripMenuItem_maj_carnet_cables_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_maj_carnet_cables.Click
        If Bool_Open_dwg Then
            Active_Progress_bar()
            Using Class_carnet As New Class_Outils_Carnet_Cables
                ' Once the drawing has been updated from the grid, Update_dessin redraws the panel
                ' so the change is visible.
                Class_carnet.MAJ_Carnet_cables_du_DWG(db, DataGridView_Carnet_Cables)
            End Using
            Arret_Progress_bar()
            Bool_modification_du_dwg = True
            Update_dessin()
        End If
    End Sub

#End Region

End Class
