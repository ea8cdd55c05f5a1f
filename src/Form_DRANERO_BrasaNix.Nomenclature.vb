Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

#Region "NOMENCLATURE"

    'Actualise la nomenclature depuis tout le dessin
    Private Sub ToolStripButton_mise_a_jour_Click(sender As Object, e As EventArgs) Handles ToolStripButton_mise_a_jour.Click
        If Bool_Open_dwg Then
            Active_Progress_bar()
            ' The flag is raised only around the rebuild and lowered right after it.
            Bool_importation_nomenclature = True
            Using DRANERO_nomenclature As New Class_DRANERO_Nomenclature
                ' The last argument is the check state of the "visible blocks only" menu item.
                DRANERO_nomenclature.Création_Nomenclature(db, DataGridView_Nomenclature, False, True, Nothing, ToolStripMenuItem_importer_seuelement_bloc_visible.Checked)
            End Using
            Bool_importation_nomenclature = False
            ' Les images du tableau sont celles des définitions : à refaire avant l'export Excel
            bool_image_crée = False
            Arret_Progress_bar()
        End If
    End Sub

    'Insère la nomenclature (avec quantités) ou la légende : le clic dans le dessin la pose
    Private Sub ToolStripMenuItem_NOMENCLATURE_INSERER_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_NOMENCLATURE_INSERER.Click, ToolStripMenuItem_inserer_legende.Click
        If Bool_Open_dwg Then
            ' Le dessin est relu depuis son fichier pendant la création
            If Proposer_Enregistrement() = MsgBoxResult.Cancel Then Exit Sub
            Active_Progress_bar()
            Using DG_bloc As New Class_DRANERO_Nomenclature
                ' Two menu items share this handler. The comparison passes True for the
                ' nomenclature and False for the legend. The current modification flag is handed
                ' in before it is set below.
                DG_bloc.Inserer_Legende_ou_DWG(db, lm, hDevice, ToolStripComboBox_Liste_presentation, Me.panel1, OpenFileDialog_DWG, SaveFileDialog_DWG, DataGridView_Nomenclature, str_bloc_insertion, sender Is ToolStripMenuItem_NOMENCLATURE_INSERER, Bool_modification_du_dwg)
            End Using
            Bool_Insertion = True
            Bool_modification_du_dwg = True
            Arret_Progress_bar()
        End If
    End Sub

    'Met à jour les nomenclatures et légendes déjà insérées dans le dessin
    Private Sub ToolStripMenuItem_Mise_a_jour_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Mise_a_jour.Click
        If Bool_Open_dwg Then
            Active_Progress_bar()
            Using DG_bloc As New Class_DRANERO_Nomenclature
                ' The same "visible blocks only" option as the rebuild is applied to the tables
                ' already in the drawing.
                DG_bloc.MAJ_Nomenclature_du_DWG_NEW_VERSION_2017(db, ToolStripMenuItem_importer_seuelement_bloc_visible.Checked, DataGridView_Nomenclature)
            End Using
            Bool_modification_du_dwg = True
            ' The redraw comes after flagging the modification so the display shows the updated
            ' tables.
            Update_dessin()
            Arret_Progress_bar()
        End If
    End Sub

#End Region

#Region "OUTILS BLOCS"

    'Outils sur les définitions de blocs (choisies dans Form_Selectionner_blocs) et vérifications
    Private Sub Outils_blocs_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_bloc_sur_calque_0.Click, ToolStripMenuItem_Couleur_Cote.Click, ToolStripMenuItem_Couleur_texte.Click, ToolStripMenuItem_sup_solid.Click, ToolStripMenuItem_bloc_couleur_du_bloc.Click, ToolStripMenuItem_bloc_verifier_superosition.Click, EffacerCalqueDRANEROBrasaNixVérificationToolStripMenuItem.Click
        If Bool_Open_dwg Then
            Active_Progress_bar()
            Using DG_bloc As New Class_DRANERO_Nomenclature
                ' These are independent If tests, but each click has one sender, so exactly one
                ' tool runs. Every tool, including the duplicate check, is followed by the same
                ' modification flag and redraw.
                If sender Is ToolStripMenuItem_bloc_sur_calque_0 Then DG_bloc.Modification_bloc_Layer_sur_calque_0(db)
                If sender Is ToolStripMenuItem_Couleur_Cote Then DG_bloc.Modifier_couleur_cotations_bloc(db)
                If sender Is ToolStripMenuItem_Couleur_texte Then DG_bloc.Modifier_couleur_texte_bloc(db)
                If sender Is ToolStripMenuItem_sup_solid Then DG_bloc.Supprimer_hachure_bloc(db)
                If sender Is ToolStripMenuItem_bloc_couleur_du_bloc Then DG_bloc.Modification_bloc_couleur_du_bloc(db)
                If sender Is ToolStripMenuItem_bloc_verifier_superosition Then DG_bloc.Verification_doublon_blocs_DWG(db)
                If sender Is EffacerCalqueDRANEROBrasaNixVérificationToolStripMenuItem Then DG_bloc.Effacer_calque_DRANERO_Verification(db)
            End Using
            Bool_modification_du_dwg = True
            Update_dessin()
            Arret_Progress_bar()
        End If
    End Sub

#End Region

End Class
