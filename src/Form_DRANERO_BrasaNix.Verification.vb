Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

#Region "VERIFICATION"

    ''' <summary>
    ''' La liste du plan à vérifier prend les colonnes du carnet de câbles : les méthodes de
    ''' vérification y lisent les mêmes noms.
    ''' </summary>
    Private Sub Verification_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each Colonne As DataGridViewColumn In DataGridView_Carnet_Cables.Columns
            DataGridView_Verification.Columns.Add(CType(Colonne.Clone, DataGridViewColumn))
        Next
    End Sub

    Private Sub OuvrirToolStripButton1_Click(sender As Object, e As EventArgs) Handles OuvrirToolStripButton1.Click
        If Bool_Open_dwg Then
            Using Dialogue As New OpenFileDialog With {.Filter = OpenFileDialog_DWG.Filter}
                If Dialogue.ShowDialog() = DialogResult.OK Then Ouvrir_plan_verification(Dialogue.FileName)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Demande le tenant et les champs à vérifier, ouvre le plan à vérifier dans db_SCHEMA, liste
    ''' ses câbles et les compare au carnet de câbles dans les deux sens.
    ''' </summary>
    Public Sub Ouvrir_plan_verification(ByVal Str_fichier As String)
        Using Dialogue As New Dialog_Vérification
            For Each Ligne As DataGridViewRow In DataGridView_Carnet_Cables.Rows
                If Not Dialogue.ComboBox_Liste_tenant.Items.Contains(Ligne.Cells("Column_Armoire").Value) Then Dialogue.ComboBox_Liste_tenant.Items.Add(Ligne.Cells("Column_Armoire").Value)
            Next
            If Dialogue.ShowDialog() <> DialogResult.OK Then Exit Sub
            Fermer_plan_verification()
            db_SCHEMA = New Teigha.DatabaseServices.Database(False, True)
            Using Class_teigha As New Class_DRANERO_Teigha
                Class_teigha.Open_Lite_DWG_Database(db_SCHEMA, Str_fichier)
            End Using
            ' Fichier illisible : la base reste sans nom et le plan n'est pas ouvert.
            bool_schema_is_open = db_SCHEMA.Filename <> ""
            If Not bool_schema_is_open Then Exit Sub
            CheckBox_Verif_description.Checked = Dialogue.CheckBox_Verif_description.Checked
            CheckBox_Verif_section.Checked = Dialogue.CheckBox_Verif_section.Checked
            CheckBox_Verif_type.Checked = Dialogue.CheckBox_Verif_type.Checked
            ComboBox_Liste_tenant.Text = Dialogue.ComboBox_Liste_tenant.Text
            Active_Progress_bar()
            Using Class_carnet As New Class_Outils_Carnet_Cables
                Class_carnet.Importation_Carnet_Cables_pour_verification(DataGridView_Verification, DataGridView_Carnet_Cables, ComboBox_Liste_tenant, db_SCHEMA, CheckBox_Verif_description.Checked, CheckBox_Verif_section.Checked, CheckBox_Verif_type.Checked, CheckBox_Verif_Puissance.Checked, CheckBox_Verif_Longueur.Checked, CheckBox_Verif_Commentaire.Checked, True, CheckBox_Attribut_Tenant.Checked, CheckBox_verifier_repere.Checked, Dialogue.CheckBox_ne_pas_importer_sans_repere.Checked)
            End Using
            Verifier_plan_tenant()
            Arret_Progress_bar()
        End Using
        MsgBox(My.Resources.Vérification_éffectuée, MsgBoxStyle.Information, "DRANERO-BrasaNix")
    End Sub

    ''' <summary>
    ''' Ferme le plan à vérifier (proposé à l'enregistrement si des valeurs y ont été importées) et
    ''' vide sa liste ; les câbles du carnet masqués par le tenant réapparaissent.
    ''' </summary>
    Public Sub Fermer_plan_verification()
        If Bool_importation_schema AndAlso MsgBox("Le plan à vérifier a été modifié, voulez-vous l'enregistrer ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "DRANERO-BrasaNix") = MsgBoxResult.Yes Then Enregistrer_plan_verification()
        Using Class_teigha As New Class_DRANERO_Teigha
            Class_teigha.Arret_Teigha(Nothing, db_SCHEMA, Nothing)
        End Using
        bool_schema_is_open = False
        Bool_importation_schema = False
        DataGridView_Verification.Rows.Clear()
        For Each Ligne As DataGridViewRow In DataGridView_Carnet_Cables.Rows
            Ligne.Visible = True
        Next
    End Sub

    ''' <summary>
    ''' Ne montre dans les deux listes que les câbles du tenant choisi (et ceux sans tenant), puis
    ''' refait la vérification dans les deux sens : les câbles masqués n'y servent pas de modèle.
    ''' </summary>
    Private Sub Verifier_plan_tenant()
        For Each Grille As DataGridView In {DataGridView_Carnet_Cables, DataGridView_Verification}
            For Each Ligne As DataGridViewRow In Grille.Rows
                Ligne.Visible = ComboBox_Liste_tenant.Text = "" OrElse Ligne.Cells("Column_Armoire").Value = "" OrElse Ligne.Cells("Column_Armoire").Value = ComboBox_Liste_tenant.Text
            Next
        Next
        Using Class_carnet As New Class_Outils_Carnet_Cables
            Class_carnet.Importation_Carnet_Cables_pour_verification(DataGridView_Verification, DataGridView_Carnet_Cables, ComboBox_Liste_tenant, db_SCHEMA, CheckBox_Verif_description.Checked, CheckBox_Verif_section.Checked, CheckBox_Verif_type.Checked, CheckBox_Verif_Puissance.Checked, CheckBox_Verif_Longueur.Checked, CheckBox_Verif_Commentaire.Checked, False, CheckBox_Attribut_Tenant.Checked, CheckBox_verifier_repere.Checked)
        End Using
    End Sub

    Private Sub Button_Verification_tenant_valider_Click(sender As Object, e As EventArgs) Handles Button_Verification_tenant_valider.Click
        If bool_schema_is_open Then
            Active_Progress_bar()
            Verifier_plan_tenant()
            Arret_Progress_bar()
            MsgBox(My.Resources.Vérification_éffectuée, MsgBoxStyle.Information, "DRANERO-BrasaNix")
        End If
    End Sub

    ''' <summary>
    ''' Vérifie les seuls repères disjoncteur du plan à vérifier contre le carnet de câbles.
    ''' </summary>
    Private Sub ToolStripButton_Reperes_Disjoncteur_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Reperes_Disjoncteur.Click
        If bool_schema_is_open Then
            Active_Progress_bar()
            Using Class_carnet As New Class_Outils_Carnet_Cables
                Class_carnet.Verification_Datagridview_carnet(DataGridView_Verification, DataGridView_Carnet_Cables, False, False, False, False, False, False, CheckBox_Attribut_Tenant.Checked, True)
            End Using
            Arret_Progress_bar()
            MsgBox(My.Resources.Vérification_éffectuée, MsgBoxStyle.Information, "DRANERO-BrasaNix")
        End If
    End Sub

    ''' <summary>
    ''' Pour chaque ligne sélectionnée du plan à vérifier : copie depuis le carnet de câbles le champ
    ''' que nomme l'élément (tous pour « l'ensemble des valeurs »), l'écrit dans le plan et revérifie
    ''' la ligne.
    ''' </summary>
    Private Sub Importer_valeurs_schema_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click, ImporterDescriptionToolStripMenuItem.Click, ImporterValeursSectionCâbleToolStripMenuItem.Click, ImporterValeursTypeDeCâbleToolStripMenuItem1.Click, ImporterPuissanceToolStripMenuItem.Click, ImporterValeursLongueursToolStripMenuItem.Click, ToolStripMenuItem4.Click, ImporterLensembleDesValeursToolStripMenuItem.Click
        If bool_schema_is_open Then
            Dim Bool_tout As Boolean = sender Is ImporterLensembleDesValeursToolStripMenuItem
            Active_Progress_bar()
            Using Class_carnet As New Class_Outils_Carnet_Cables
                For Each Int_ligne As Integer In DataGridView_Verification.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex).Distinct.ToList
                    Class_carnet.Importations_valeur_dans_Datagridview_carnet(Int_ligne, DataGridView_Verification, DataGridView_Carnet_Cables, Bool_tout Or sender Is ImporterDescriptionToolStripMenuItem, Bool_tout Or sender Is ImporterValeursTypeDeCâbleToolStripMenuItem1, Bool_tout Or sender Is ImporterValeursSectionCâbleToolStripMenuItem, Bool_tout Or sender Is ImporterPuissanceToolStripMenuItem, Bool_tout Or sender Is ImporterValeursLongueursToolStripMenuItem, Bool_tout Or sender Is ToolStripMenuItem4, Bool_tout Or sender Is ToolStripMenuItem5, CheckBox_Attribut_Tenant.Checked)
                    Class_carnet.Save_description_bloc_attributs_carnet_cable_ROW(db_SCHEMA, DataGridView_Verification, Int_ligne)
                    Class_carnet.Verification_Datagridview_carnet(DataGridView_Verification, DataGridView_Carnet_Cables, CheckBox_Verif_description.Checked, CheckBox_Verif_type.Checked, CheckBox_Verif_section.Checked, CheckBox_Verif_Puissance.Checked, CheckBox_Verif_Longueur.Checked, CheckBox_Verif_Commentaire.Checked, CheckBox_Attribut_Tenant.Checked, CheckBox_verifier_repere.Checked, Int_ligne)
                    Bool_importation_schema = True
                Next
            End Using
            Arret_Progress_bar()
            MsgBox(My.Resources.Importation_effectuée, MsgBoxStyle.Information, "DRANERO-BrasaNix")
        End If
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If bool_schema_is_open Then Enregistrer_plan_verification()
    End Sub

    Private Sub Enregistrer_plan_verification()
        Using Class_teigha As New Class_DRANERO_Teigha
            Class_teigha.Save_DB(db_SCHEMA, True, Nothing)
        End Using
        Bool_importation_schema = False
    End Sub

#End Region

End Class
