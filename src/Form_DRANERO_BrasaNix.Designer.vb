Partial Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_DRANERO_BrasaNix))
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView_Carnet_Cables = New System.Windows.Forms.DataGridView()
        Me.Column_Handel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_X = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Y = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Calque = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Couleur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Reperer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Section = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Armoire = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Longueur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Puissance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_COMMENTAIRE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Repere_disjoncteur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Vérification = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip_carnet_de_cables = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem_CARNET_CABLES_Afficher_bloc = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        Me.InformationsGroupeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InformationsGroupeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImporterLesLongueursTotalesSANSVérificationsDuTenantToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImporterLesLongueursToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator38 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImporterLesPuissancesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsérerLesSousEtiquettesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsérerLesCablesEntreBlocsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator49 = New System.Windows.Forms.ToolStripSeparator()
        Me.EffacerLesSousEtiquettesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator44 = New System.Windows.Forms.ToolStripSeparator()
        Me.PropagerLesRepéresAuxSousEtiquettesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.AlignerLesEtiquettesSélectionnéesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator66 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImporterLesTextesDesGroupesDansLaDescriptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_CARNET_CABLES_Supprimer_liste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator40 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImporterValeursToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImporterValeursTypeDeCâbleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImporterValeurs_repere_disj_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.CollerToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopierToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator43 = New System.Windows.Forms.ToolStripSeparator()
        Me.RepérerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepérerLesCellulesSélectionnéesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepérerLesCellulesSélectionnéesVDIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip_Texte_haut = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton_fichier = New System.Windows.Forms.ToolStripDropDownButton()
        Me.OuvrirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.EnregistrerToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnregistrerSousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImpressionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConvertirVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DWGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DWGToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DWGToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.QuitterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton9 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_BARRE_DE_TACHE_Carnet_de_cables = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_BARRE_DE_TACHE_Verification = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton11 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CarnetDeCâblesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LangueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AideToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.AideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActivationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip_Icones = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_close_dwg = New System.Windows.Forms.ToolStripButton()
        Me.OuvrirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.EnregistrerToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImprimerToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_open_dwg = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_OPEN_XREF = New System.Windows.Forms.ToolStripMenuItem()
        Me.RéouvrirLeFichierSansLesXREFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Afficher_DESSIN = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegenALLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Visibilité_calques = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator60 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton15 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_bloc_sur_calque_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Couleur_Cote = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Couleur_texte = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_sup_solid = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_bloc_couleur_du_bloc = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator61 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_bloc_verifier_superosition = New System.Windows.Forms.ToolStripMenuItem()
        Me.EffacerCalqueDRANEROBrasaNixVérificationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator62 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenFileDialog_DWG = New System.Windows.Forms.OpenFileDialog()
        Me.SplitContainer_DWG = New System.Windows.Forms.SplitContainer()
        Me.Label_affichage_desactivé = New System.Windows.Forms.Label()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.StatusStrip_Présentations = New System.Windows.Forms.StatusStrip()
        Me.ToolStripComboBox_Liste_presentation = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripProgressBar_DWG = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel_En_cours = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl_Applications = New System.Windows.Forms.TabControl()
        Me.TabPage_Aide_Licence = New System.Windows.Forms.TabPage()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.CheckedListBox_save_layer_ON_OFF = New System.Windows.Forms.CheckedListBox()
        Me.CheckedListBox_Save_Layer_Freez = New System.Windows.Forms.CheckedListBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label_version_logiciel = New System.Windows.Forms.Label()
        Me.Label500 = New System.Windows.Forms.Label()
        Me.Label_Connexion_Logiciel = New System.Windows.Forms.Label()
        Me.Label_mon_compte = New System.Windows.Forms.Label()
        Me.LinkLabel_Creation_compte_utilisateur = New System.Windows.Forms.LinkLabel()
        Me.TextBox_Email = New System.Windows.Forms.TextBox()
        Me.Button_copier = New System.Windows.Forms.Button()
        Me.Label_Texte_Mail = New System.Windows.Forms.Label()
        Me.TextBox_Key = New System.Windows.Forms.TextBox()
        Me.Label_Clé_logiciel = New System.Windows.Forms.Label()
        Me.TabPage_Carnet_Cables = New System.Windows.Forms.TabPage()
        Me.ToolStrip_Carnet_de_cable = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_CARNET_CABLES_Up = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_CARNET_CABLES_DOWN = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_actu_tableau = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator67 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Tailes_colonne = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton7 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_CARNET_CABLES_effacer_calque_en_fonction = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_CARNET_CABLE_effacer_ss_repere = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_CARNET_CABLE_Reperer_automatiquement = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator41 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_SortX_ascendant = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_SortY_ascendant = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_sort_Y_descendant = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_sort_x_descendant = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_supprimer_cable_vérifier = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_actualiser_tailles_colonnes = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton_Afficher = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_afficher_calque = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_afficher_couleur = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Position = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator42 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton_CARNET_CABLES_importer_depuis_excel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator50 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton8 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Carnet_Cables_exporter_vers_excel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton_Création = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_propager_repere = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator63 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_Aligner_les_taxe = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton10 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_Verife_doublon = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton16 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_insertion_carnet_cables = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_maj_carnet_cables = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage_Verification = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.CheckBox_verifier_repere = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Verif_Commentaire = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Verif_Longueur = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Verif_Puissance = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Attribut_Tenant = New System.Windows.Forms.CheckBox()
        Me.ComboBox_Liste_tenant = New System.Windows.Forms.ComboBox()
        Me.Button_Verification_tenant_valider = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip_ouvrir_paln_verif = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.OuvrirToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.CheckBox_Verif_description = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Verif_type = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Verif_section = New System.Windows.Forms.CheckBox()
        Me.DataGridView_Verification = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip_Schema = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImporterDescriptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImporterValeursSectionCâbleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImporterValeursTypeDeCâbleToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImporterPuissanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImporterValeursLongueursToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator64 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImporterLensembleDesValeursToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Verification_UP = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Verification_DOWN = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Reperes_Disjoncteur = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator65 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSplitButton_Outils = New System.Windows.Forms.ToolStripSplitButton()
        Me.ActualiserTailleColonnesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupprimerDesListesLesCâblesVérifiésToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage_Insertion = New System.Windows.Forms.TabPage()
        Me.Labe100 = New System.Windows.Forms.Label()
        Me.Button_Open_DWG = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolStrip_Actualiser_Tableau_insertion = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_insertion_etiquette_circuit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator45 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_Créer_groupe = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_effacer_les_groupes_sans_etiquettes = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_effacer_sous_etiquette = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator46 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_Aligner_Etiquette = New System.Windows.Forms.ToolStripMenuItem()
        Me.TreeView_Liste = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip_Treeview_Liste_cable = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InformationGroupeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator47 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_afficher_bloc = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_inserer_circuit_etiquette = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator48 = New System.Windows.Forms.ToolStripSeparator()
        Me.SupprimerGroupeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage_Batiment = New System.Windows.Forms.TabPage()
        Me.Label180 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.DataGridView_Aligner_Etiquette = New System.Windows.Forms.DataGridView()
        Me.Column_Aligner_Handle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Aligner_Point_sur_laxe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Aligner_Position_Bloc_X = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Aligner_Position_Bloc_Y = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Aligner_Position_X = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DataGridView_Axe = New System.Windows.Forms.DataGridView()
        Me.Column_Axe_Point = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Axe_Distance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.DataGridView_Blocs = New System.Windows.Forms.DataGridView()
        Me.Column_LONG = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_BLOC_HANDLE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Position_X = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Position_Y = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Position = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_TENANT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_DISTANCE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TextBox_Echelle = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.NumericUpDown_hauteur_bat = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DataGridView_Balise = New System.Windows.Forms.DataGridView()
        Me.Column_Balise_Handle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Balise_Position_X = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Balise_Position_Y = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Balise_Tenant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Balise_Distance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Balise_Long = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage_Nomenclature = New System.Windows.Forms.TabPage()
        Me.DataGridView_Nomenclature = New System.Windows.Forms.DataGridView()
        Me.Column_Nom_Bloc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_IMAGE = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column_Nomenclature_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Nomenclature_Description_Visible = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Quantité = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Block_Dyn_Visiblite = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Block_Reference = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Quantité_Attribut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Att_Quantite = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column_Att_Reference = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column_HANDLE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fabricant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.REFERENCE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip_nomenclature = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AfficherBlocToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupprimerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator59 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopierToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollerToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip_Nomenclature = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator51 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Nomenclature_UP = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Nomenclature_DOWN = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator52 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_mise_a_jour = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator53 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton4 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_NOMENCLATURE_INSERER = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_inserer_legende = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator54 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton5 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_Mise_a_jour = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator55 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton13 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_Afficher_images = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_MAJ_IMAGES = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator58 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton12 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_NOMENCLATURE_Exporter_vers_excel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator57 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton14 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_ajouter_etude_elec = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Ajouter_une_colonne = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton6 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_NOVA = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_importer_seuelement_bloc_visible = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_effacer_calque = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_NOMENCLATURE_Importer_description_bloc_depuis_excel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator56 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuStrip_Attriuts = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem_afficher_bloc_attributs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_ATTRIBUTS_supprimer_liste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator39 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog_Excel = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog_Excel = New System.Windows.Forms.SaveFileDialog()
        Me.SaveFileDialog_DWG = New System.Windows.Forms.SaveFileDialog()
        Me.SaveFileDialog_Excel_XLSX = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog_Excel_XLSX = New System.Windows.Forms.OpenFileDialog()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Timer_USB = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog_WORD = New System.Windows.Forms.SaveFileDialog()
        CType(Me.DataGridView_Carnet_Cables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip_carnet_de_cables.SuspendLayout()
        Me.ToolStrip_Texte_haut.SuspendLayout()
        Me.ToolStrip_Icones.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer_DWG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer_DWG.Panel1.SuspendLayout()
        Me.SplitContainer_DWG.Panel2.SuspendLayout()
        Me.SplitContainer_DWG.SuspendLayout()
        Me.panel1.SuspendLayout()
        Me.StatusStrip_Présentations.SuspendLayout()
        Me.TabControl_Applications.SuspendLayout()
        Me.TabPage_Aide_Licence.SuspendLayout()
        Me.TabPage_Carnet_Cables.SuspendLayout()
        Me.ToolStrip_Carnet_de_cable.SuspendLayout()
        Me.TabPage_Verification.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.ToolStrip_ouvrir_paln_verif.SuspendLayout()
        CType(Me.DataGridView_Verification, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip_Schema.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.TabPage_Insertion.SuspendLayout()
        Me.ToolStrip_Actualiser_Tableau_insertion.SuspendLayout()
        Me.ContextMenuStrip_Treeview_Liste_cable.SuspendLayout()
        Me.TabPage_Batiment.SuspendLayout()
        CType(Me.DataGridView_Aligner_Etiquette, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_Axe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_Blocs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_hauteur_bat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_Balise, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Nomenclature.SuspendLayout()
        CType(Me.DataGridView_Nomenclature, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip_nomenclature.SuspendLayout()
        Me.ToolStrip_Nomenclature.SuspendLayout()
        Me.ContextMenuStrip_Attriuts.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView_Carnet_Cables
        '
        Me.DataGridView_Carnet_Cables.AllowDrop = True
        Me.DataGridView_Carnet_Cables.AllowUserToAddRows = False
        Me.DataGridView_Carnet_Cables.AllowUserToDeleteRows = False
        Me.DataGridView_Carnet_Cables.AllowUserToResizeRows = False
        Me.DataGridView_Carnet_Cables.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridView_Carnet_Cables.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Carnet_Cables.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Handel, Me.Column_X, Me.Column_Y, Me.Column_Calque, Me.Column_Couleur, Me.Column_Reperer, Me.Column_Section, Me.Column_Armoire, Me.Column_Description, Me.Column_Type, Me.Column_Longueur, Me.Column_Puissance, Me.Column_COMMENTAIRE, Me.Column_Repere_disjoncteur, Me.Column_Vérification})
        Me.DataGridView_Carnet_Cables.ContextMenuStrip = Me.ContextMenuStrip_carnet_de_cables
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle51.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle51.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle51.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle51.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle51.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView_Carnet_Cables.DefaultCellStyle = DataGridViewCellStyle51
        resources.ApplyResources(Me.DataGridView_Carnet_Cables, "DataGridView_Carnet_Cables")
        Me.DataGridView_Carnet_Cables.Name = "DataGridView_Carnet_Cables"
        Me.DataGridView_Carnet_Cables.RowHeadersVisible = False
        Me.DataGridView_Carnet_Cables.RowTemplate.Height = 20
        '
        'Column_Handel
        '
        Me.Column_Handel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column_Handel, "Column_Handel")
        Me.Column_Handel.Name = "Column_Handel"
        '
        'Column_X
        '
        Me.Column_X.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle52.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Column_X.DefaultCellStyle = DataGridViewCellStyle52
        resources.ApplyResources(Me.Column_X, "Column_X")
        Me.Column_X.Name = "Column_X"
        Me.Column_X.ReadOnly = True
        '
        'Column_Y
        '
        Me.Column_Y.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle53.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Column_Y.DefaultCellStyle = DataGridViewCellStyle53
        resources.ApplyResources(Me.Column_Y, "Column_Y")
        Me.Column_Y.Name = "Column_Y"
        Me.Column_Y.ReadOnly = True
        '
        'Column_Calque
        '
        Me.Column_Calque.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle54.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Column_Calque.DefaultCellStyle = DataGridViewCellStyle54
        resources.ApplyResources(Me.Column_Calque, "Column_Calque")
        Me.Column_Calque.Name = "Column_Calque"
        Me.Column_Calque.ReadOnly = True
        '
        'Column_Couleur
        '
        Me.Column_Couleur.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle55.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Column_Couleur.DefaultCellStyle = DataGridViewCellStyle55
        resources.ApplyResources(Me.Column_Couleur, "Column_Couleur")
        Me.Column_Couleur.Name = "Column_Couleur"
        Me.Column_Couleur.ReadOnly = True
        '
        'Column_Reperer
        '
        Me.Column_Reperer.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column_Reperer, "Column_Reperer")
        Me.Column_Reperer.Name = "Column_Reperer"
        '
        'Column_Section
        '
        Me.Column_Section.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column_Section, "Column_Section")
        Me.Column_Section.Name = "Column_Section"
        '
        'Column_Armoire
        '
        Me.Column_Armoire.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column_Armoire, "Column_Armoire")
        Me.Column_Armoire.Name = "Column_Armoire"
        '
        'Column_Description
        '
        Me.Column_Description.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column_Description, "Column_Description")
        Me.Column_Description.Name = "Column_Description"
        '
        'Column_Type
        '
        Me.Column_Type.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column_Type, "Column_Type")
        Me.Column_Type.Name = "Column_Type"
        '
        'Column_Longueur
        '
        Me.Column_Longueur.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column_Longueur, "Column_Longueur")
        Me.Column_Longueur.Name = "Column_Longueur"
        '
        'Column_Puissance
        '
        Me.Column_Puissance.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column_Puissance, "Column_Puissance")
        Me.Column_Puissance.Name = "Column_Puissance"
        '
        'Column_COMMENTAIRE
        '
        Me.Column_COMMENTAIRE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column_COMMENTAIRE, "Column_COMMENTAIRE")
        Me.Column_COMMENTAIRE.Name = "Column_Commentaire"
        '
        'Column_Repere_disjoncteur
        '
        Me.Column_Repere_disjoncteur.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column_Repere_disjoncteur, "Column_Repere_disjoncteur")
        Me.Column_Repere_disjoncteur.Name = "Column_Repere_disjoncteur"
        '
        'Column_Vérification
        '
        Me.Column_Vérification.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column_Vérification, "Column_Vérification")
        Me.Column_Vérification.Name = "Column_Vérification"
        Me.Column_Vérification.ReadOnly = True
        '
        'ContextMenuStrip_carnet_de_cables
        '
        Me.ContextMenuStrip_carnet_de_cables.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_CARNET_CABLES_Afficher_bloc, Me.ToolStripSeparator32, Me.InformationsGroupeToolStripMenuItem, Me.ToolStripSeparator1, Me.ToolStripMenuItem_CARNET_CABLES_Supprimer_liste, Me.ToolStripSeparator40, Me.ImporterValeursToolStripMenuItem, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem1, Me.ImporterValeursTypeDeCâbleToolStripMenuItem, Me.ToolStripMenuItem6, Me.ImporterValeurs_repere_disj_ToolStripMenuItem, Me.ToolStripSeparator28, Me.CollerToolStripMenuItem1, Me.CopierToolStripMenuItem1, Me.ToolStripSeparator43, Me.RepérerToolStripMenuItem})
        Me.ContextMenuStrip_carnet_de_cables.Name = "ContextMenuStrip_nomenclature"
        resources.ApplyResources(Me.ContextMenuStrip_carnet_de_cables, "ContextMenuStrip_carnet_de_cables")
        '
        'ToolStripMenuItem_CARNET_CABLES_Afficher_bloc
        '
        Me.ToolStripMenuItem_CARNET_CABLES_Afficher_bloc.Name = "ToolStripMenuItem_CARNET_CABLES_Afficher_bloc"
        resources.ApplyResources(Me.ToolStripMenuItem_CARNET_CABLES_Afficher_bloc, "ToolStripMenuItem_CARNET_CABLES_Afficher_bloc")
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        resources.ApplyResources(Me.ToolStripSeparator32, "ToolStripSeparator32")
        '
        'InformationsGroupeToolStripMenuItem
        '
        Me.InformationsGroupeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InformationsGroupeToolStripMenuItem1, Me.ToolStripSeparator27, Me.ImporterLesLongueursTotalesSANSVérificationsDuTenantToolStripMenuItem, Me.ImporterLesLongueursToolStripMenuItem, Me.ToolStripSeparator38, Me.ImporterLesPuissancesToolStripMenuItem, Me.ToolStripSeparator6, Me.InsérerLesSousEtiquettesToolStripMenuItem, Me.InsérerLesCablesEntreBlocsToolStripMenuItem, Me.ToolStripSeparator49, Me.EffacerLesSousEtiquettesToolStripMenuItem, Me.ToolStripSeparator44, Me.PropagerLesRepéresAuxSousEtiquettesToolStripMenuItem, Me.ToolStripSeparator29, Me.AlignerLesEtiquettesSélectionnéesToolStripMenuItem, Me.ToolStripSeparator66, Me.ImporterLesTextesDesGroupesDansLaDescriptionToolStripMenuItem})
        Me.InformationsGroupeToolStripMenuItem.Name = "InformationsGroupeToolStripMenuItem"
        resources.ApplyResources(Me.InformationsGroupeToolStripMenuItem, "InformationsGroupeToolStripMenuItem")
        '
        'InformationsGroupeToolStripMenuItem1
        '
        Me.InformationsGroupeToolStripMenuItem1.Name = "InformationsGroupeToolStripMenuItem1"
        resources.ApplyResources(Me.InformationsGroupeToolStripMenuItem1, "InformationsGroupeToolStripMenuItem1")
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        resources.ApplyResources(Me.ToolStripSeparator27, "ToolStripSeparator27")
        '
        'ImporterLesLongueursTotalesSANSVérificationsDuTenantToolStripMenuItem
        '
        Me.ImporterLesLongueursTotalesSANSVérificationsDuTenantToolStripMenuItem.Name = "ImporterLesLongueursTotalesSANSVérificationsDuTenantToolStripMenuItem"
        resources.ApplyResources(Me.ImporterLesLongueursTotalesSANSVérificationsDuTenantToolStripMenuItem, "ImporterLesLongueursTotalesSANSVérificationsDuTenantToolStripMenuItem")
        '
        'ImporterLesLongueursToolStripMenuItem
        '
        Me.ImporterLesLongueursToolStripMenuItem.Name = "ImporterLesLongueursToolStripMenuItem"
        resources.ApplyResources(Me.ImporterLesLongueursToolStripMenuItem, "ImporterLesLongueursToolStripMenuItem")
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        resources.ApplyResources(Me.ToolStripSeparator38, "ToolStripSeparator38")
        '
        'ImporterLesPuissancesToolStripMenuItem
        '
        Me.ImporterLesPuissancesToolStripMenuItem.Name = "ImporterLesPuissancesToolStripMenuItem"
        resources.ApplyResources(Me.ImporterLesPuissancesToolStripMenuItem, "ImporterLesPuissancesToolStripMenuItem")
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'InsérerLesSousEtiquettesToolStripMenuItem
        '
        Me.InsérerLesSousEtiquettesToolStripMenuItem.Name = "InsérerLesSousEtiquettesToolStripMenuItem"
        resources.ApplyResources(Me.InsérerLesSousEtiquettesToolStripMenuItem, "InsérerLesSousEtiquettesToolStripMenuItem")
        '
        'InsérerLesCablesEntreBlocsToolStripMenuItem
        '
        Me.InsérerLesCablesEntreBlocsToolStripMenuItem.Name = "InsérerLesCablesEntreBlocsToolStripMenuItem"
        resources.ApplyResources(Me.InsérerLesCablesEntreBlocsToolStripMenuItem, "InsérerLesCablesEntreBlocsToolStripMenuItem")
        '
        'ToolStripSeparator49
        '
        Me.ToolStripSeparator49.Name = "ToolStripSeparator49"
        resources.ApplyResources(Me.ToolStripSeparator49, "ToolStripSeparator49")
        '
        'EffacerLesSousEtiquettesToolStripMenuItem
        '
        Me.EffacerLesSousEtiquettesToolStripMenuItem.Name = "EffacerLesSousEtiquettesToolStripMenuItem"
        resources.ApplyResources(Me.EffacerLesSousEtiquettesToolStripMenuItem, "EffacerLesSousEtiquettesToolStripMenuItem")
        '
        'ToolStripSeparator44
        '
        Me.ToolStripSeparator44.Name = "ToolStripSeparator44"
        resources.ApplyResources(Me.ToolStripSeparator44, "ToolStripSeparator44")
        '
        'PropagerLesRepéresAuxSousEtiquettesToolStripMenuItem
        '
        Me.PropagerLesRepéresAuxSousEtiquettesToolStripMenuItem.Name = "PropagerLesRepéresAuxSousEtiquettesToolStripMenuItem"
        resources.ApplyResources(Me.PropagerLesRepéresAuxSousEtiquettesToolStripMenuItem, "PropagerLesRepéresAuxSousEtiquettesToolStripMenuItem")
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        resources.ApplyResources(Me.ToolStripSeparator29, "ToolStripSeparator29")
        '
        'AlignerLesEtiquettesSélectionnéesToolStripMenuItem
        '
        Me.AlignerLesEtiquettesSélectionnéesToolStripMenuItem.Name = "AlignerLesEtiquettesSélectionnéesToolStripMenuItem"
        resources.ApplyResources(Me.AlignerLesEtiquettesSélectionnéesToolStripMenuItem, "AlignerLesEtiquettesSélectionnéesToolStripMenuItem")
        '
        'ToolStripSeparator66
        '
        Me.ToolStripSeparator66.Name = "ToolStripSeparator66"
        resources.ApplyResources(Me.ToolStripSeparator66, "ToolStripSeparator66")
        '
        'ImporterLesTextesDesGroupesDansLaDescriptionToolStripMenuItem
        '
        Me.ImporterLesTextesDesGroupesDansLaDescriptionToolStripMenuItem.Name = "ImporterLesTextesDesGroupesDansLaDescriptionToolStripMenuItem"
        resources.ApplyResources(Me.ImporterLesTextesDesGroupesDansLaDescriptionToolStripMenuItem, "ImporterLesTextesDesGroupesDansLaDescriptionToolStripMenuItem")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripMenuItem_CARNET_CABLES_Supprimer_liste
        '
        Me.ToolStripMenuItem_CARNET_CABLES_Supprimer_liste.Name = "ToolStripMenuItem_CARNET_CABLES_Supprimer_liste"
        resources.ApplyResources(Me.ToolStripMenuItem_CARNET_CABLES_Supprimer_liste, "ToolStripMenuItem_CARNET_CABLES_Supprimer_liste")
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        resources.ApplyResources(Me.ToolStripSeparator40, "ToolStripSeparator40")
        '
        'ImporterValeursToolStripMenuItem
        '
        Me.ImporterValeursToolStripMenuItem.Name = "ImporterValeursToolStripMenuItem"
        resources.ApplyResources(Me.ImporterValeursToolStripMenuItem, "ImporterValeursToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'ImporterValeursTypeDeCâbleToolStripMenuItem
        '
        Me.ImporterValeursTypeDeCâbleToolStripMenuItem.Name = "ImporterValeursTypeDeCâbleToolStripMenuItem"
        resources.ApplyResources(Me.ImporterValeursTypeDeCâbleToolStripMenuItem, "ImporterValeursTypeDeCâbleToolStripMenuItem")
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        resources.ApplyResources(Me.ToolStripMenuItem6, "ToolStripMenuItem6")
        '
        'ImporterValeurs_repere_disj_ToolStripMenuItem
        '
        Me.ImporterValeurs_repere_disj_ToolStripMenuItem.Name = "ImporterValeurs_repere_disj_ToolStripMenuItem"
        resources.ApplyResources(Me.ImporterValeurs_repere_disj_ToolStripMenuItem, "ImporterValeurs_repere_disj_ToolStripMenuItem")
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        resources.ApplyResources(Me.ToolStripSeparator28, "ToolStripSeparator28")
        '
        'CollerToolStripMenuItem1
        '
        Me.CollerToolStripMenuItem1.Name = "CollerToolStripMenuItem1"
        resources.ApplyResources(Me.CollerToolStripMenuItem1, "CollerToolStripMenuItem1")
        '
        'CopierToolStripMenuItem1
        '
        Me.CopierToolStripMenuItem1.Name = "CopierToolStripMenuItem1"
        resources.ApplyResources(Me.CopierToolStripMenuItem1, "CopierToolStripMenuItem1")
        '
        'ToolStripSeparator43
        '
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        resources.ApplyResources(Me.ToolStripSeparator43, "ToolStripSeparator43")
        '
        'RepérerToolStripMenuItem
        '
        Me.RepérerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RepérerLesCellulesSélectionnéesToolStripMenuItem, Me.RepérerLesCellulesSélectionnéesVDIToolStripMenuItem})
        Me.RepérerToolStripMenuItem.Name = "RepérerToolStripMenuItem"
        resources.ApplyResources(Me.RepérerToolStripMenuItem, "RepérerToolStripMenuItem")
        '
        'RepérerLesCellulesSélectionnéesToolStripMenuItem
        '
        Me.RepérerLesCellulesSélectionnéesToolStripMenuItem.Name = "RepérerLesCellulesSélectionnéesToolStripMenuItem"
        resources.ApplyResources(Me.RepérerLesCellulesSélectionnéesToolStripMenuItem, "RepérerLesCellulesSélectionnéesToolStripMenuItem")
        '
        'RepérerLesCellulesSélectionnéesVDIToolStripMenuItem
        '
        Me.RepérerLesCellulesSélectionnéesVDIToolStripMenuItem.Name = "RepérerLesCellulesSélectionnéesVDIToolStripMenuItem"
        resources.ApplyResources(Me.RepérerLesCellulesSélectionnéesVDIToolStripMenuItem, "RepérerLesCellulesSélectionnéesVDIToolStripMenuItem")
        '
        'ToolStrip_Texte_haut
        '
        Me.ToolStrip_Texte_haut.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ToolStrip_Texte_haut.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Texte_haut.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton_fichier, Me.ToolStripDropDownButton9, Me.ToolStripDropDownButton11, Me.ToolStripDropDownButton3})
        resources.ApplyResources(Me.ToolStrip_Texte_haut, "ToolStrip_Texte_haut")
        Me.ToolStrip_Texte_haut.Name = "ToolStrip_Texte_haut"
        Me.ToolStrip_Texte_haut.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'ToolStripDropDownButton_fichier
        '
        Me.ToolStripDropDownButton_fichier.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton_fichier.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OuvrirToolStripMenuItem, Me.ToolStripSeparator8, Me.EnregistrerToolStripMenuItem1, Me.EnregistrerSousToolStripMenuItem, Me.ToolStripSeparator4, Me.ImpressionToolStripMenuItem, Me.ToolStripSeparator3, Me.ConvertirVersionToolStripMenuItem, Me.ToolStripSeparator10, Me.QuitterToolStripMenuItem})
        resources.ApplyResources(Me.ToolStripDropDownButton_fichier, "ToolStripDropDownButton_fichier")
        Me.ToolStripDropDownButton_fichier.Name = "ToolStripDropDownButton_fichier"
        '
        'OuvrirToolStripMenuItem
        '
        Me.OuvrirToolStripMenuItem.Name = "OuvrirToolStripMenuItem"
        resources.ApplyResources(Me.OuvrirToolStripMenuItem, "OuvrirToolStripMenuItem")
        Me.OuvrirToolStripMenuItem.Tag = "Ouvrir Fichier DWG"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'EnregistrerToolStripMenuItem1
        '
        Me.EnregistrerToolStripMenuItem1.Name = "EnregistrerToolStripMenuItem1"
        resources.ApplyResources(Me.EnregistrerToolStripMenuItem1, "EnregistrerToolStripMenuItem1")
        Me.EnregistrerToolStripMenuItem1.Tag = "Enregistrer votre fichier DWG"
        '
        'EnregistrerSousToolStripMenuItem
        '
        Me.EnregistrerSousToolStripMenuItem.Name = "EnregistrerSousToolStripMenuItem"
        resources.ApplyResources(Me.EnregistrerSousToolStripMenuItem, "EnregistrerSousToolStripMenuItem")
        Me.EnregistrerSousToolStripMenuItem.Tag = "Enregistrer le dessin DWG dans un autre dossier"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'ImpressionToolStripMenuItem
        '
        Me.ImpressionToolStripMenuItem.Name = "ImpressionToolStripMenuItem"
        resources.ApplyResources(Me.ImpressionToolStripMenuItem, "ImpressionToolStripMenuItem")
        Me.ImpressionToolStripMenuItem.Tag = "Imprimer en PDF les présentations"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'ConvertirVersionToolStripMenuItem
        '
        Me.ConvertirVersionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DWGToolStripMenuItem, Me.DWGToolStripMenuItem1, Me.DWGToolStripMenuItem2})
        Me.ConvertirVersionToolStripMenuItem.Name = "ConvertirVersionToolStripMenuItem"
        resources.ApplyResources(Me.ConvertirVersionToolStripMenuItem, "ConvertirVersionToolStripMenuItem")
        Me.ConvertirVersionToolStripMenuItem.Tag = "Convertir la version de votre dessin DWG"
        '
        'DWGToolStripMenuItem
        '
        Me.DWGToolStripMenuItem.Name = "DWGToolStripMenuItem"
        resources.ApplyResources(Me.DWGToolStripMenuItem, "DWGToolStripMenuItem")
        '
        'DWGToolStripMenuItem1
        '
        Me.DWGToolStripMenuItem1.Name = "DWGToolStripMenuItem1"
        resources.ApplyResources(Me.DWGToolStripMenuItem1, "DWGToolStripMenuItem1")
        '
        'DWGToolStripMenuItem2
        '
        Me.DWGToolStripMenuItem2.Name = "DWGToolStripMenuItem2"
        resources.ApplyResources(Me.DWGToolStripMenuItem2, "DWGToolStripMenuItem2")
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        'QuitterToolStripMenuItem
        '
        Me.QuitterToolStripMenuItem.Name = "QuitterToolStripMenuItem"
        resources.ApplyResources(Me.QuitterToolStripMenuItem, "QuitterToolStripMenuItem")
        Me.QuitterToolStripMenuItem.Tag = "Fermer le logiciel DRANERO-BrasaNix"
        '
        'ToolStripDropDownButton9
        '
        Me.ToolStripDropDownButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton9.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_BARRE_DE_TACHE_Carnet_de_cables, Me.ToolStripMenuItem_BARRE_DE_TACHE_Verification})
        resources.ApplyResources(Me.ToolStripDropDownButton9, "ToolStripDropDownButton9")
        Me.ToolStripDropDownButton9.Name = "ToolStripDropDownButton9"
        '
        'ToolStripMenuItem_BARRE_DE_TACHE_Carnet_de_cables
        '
        Me.ToolStripMenuItem_BARRE_DE_TACHE_Carnet_de_cables.Name = "ToolStripMenuItem_BARRE_DE_TACHE_Carnet_de_cables"
        resources.ApplyResources(Me.ToolStripMenuItem_BARRE_DE_TACHE_Carnet_de_cables, "ToolStripMenuItem_BARRE_DE_TACHE_Carnet_de_cables")
        Me.ToolStripMenuItem_BARRE_DE_TACHE_Carnet_de_cables.Tag = "Afficher l'outil carnet de câbles"
        '
        'ToolStripMenuItem_BARRE_DE_TACHE_Verification
        '
        Me.ToolStripMenuItem_BARRE_DE_TACHE_Verification.Name = "ToolStripMenuItem_BARRE_DE_TACHE_Verification"
        resources.ApplyResources(Me.ToolStripMenuItem_BARRE_DE_TACHE_Verification, "ToolStripMenuItem_BARRE_DE_TACHE_Verification")
        Me.ToolStripMenuItem_BARRE_DE_TACHE_Verification.Tag = "Afficher l'outil vérification"
        '
        'ToolStripDropDownButton11
        '
        Me.ToolStripDropDownButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton11.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CarnetDeCâblesToolStripMenuItem1, Me.LangueToolStripMenuItem, Me.AideToolStripMenuItem1, Me.LicenceToolStripMenuItem})
        resources.ApplyResources(Me.ToolStripDropDownButton11, "ToolStripDropDownButton11")
        Me.ToolStripDropDownButton11.Name = "ToolStripDropDownButton11"
        '
        'CarnetDeCâblesToolStripMenuItem1
        '
        Me.CarnetDeCâblesToolStripMenuItem1.Name = "CarnetDeCâblesToolStripMenuItem1"
        resources.ApplyResources(Me.CarnetDeCâblesToolStripMenuItem1, "CarnetDeCâblesToolStripMenuItem1")
        Me.CarnetDeCâblesToolStripMenuItem1.Tag = "Modificer les paramétres des carnet de câbles"
        '
        'LangueToolStripMenuItem
        '
        Me.LangueToolStripMenuItem.Name = "LangueToolStripMenuItem"
        resources.ApplyResources(Me.LangueToolStripMenuItem, "LangueToolStripMenuItem")
        Me.LangueToolStripMenuItem.Tag = "Modifier la langue du logiciel"
        '
        'AideToolStripMenuItem1
        '
        Me.AideToolStripMenuItem1.Name = "AideToolStripMenuItem1"
        resources.ApplyResources(Me.AideToolStripMenuItem1, "AideToolStripMenuItem1")
        Me.AideToolStripMenuItem1.Tag = "Afficher l'aide du logiciel"
        '
        'LicenceToolStripMenuItem
        '
        Me.LicenceToolStripMenuItem.Name = "LicenceToolStripMenuItem"
        resources.ApplyResources(Me.LicenceToolStripMenuItem, "LicenceToolStripMenuItem")
        Me.LicenceToolStripMenuItem.Tag = "Acheter le logiciel"
        '
        'ToolStripDropDownButton3
        '
        Me.ToolStripDropDownButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AideToolStripMenuItem, Me.ActivationToolStripMenuItem, Me.VersionToolStripMenuItem})
        resources.ApplyResources(Me.ToolStripDropDownButton3, "ToolStripDropDownButton3")
        Me.ToolStripDropDownButton3.Name = "ToolStripDropDownButton3"
        '
        'AideToolStripMenuItem
        '
        Me.AideToolStripMenuItem.Name = "AideToolStripMenuItem"
        resources.ApplyResources(Me.AideToolStripMenuItem, "AideToolStripMenuItem")
        Me.AideToolStripMenuItem.Tag = "Ouvrir l'aide du logiciel"
        '
        'ActivationToolStripMenuItem
        '
        Me.ActivationToolStripMenuItem.Name = "ActivationToolStripMenuItem"
        resources.ApplyResources(Me.ActivationToolStripMenuItem, "ActivationToolStripMenuItem")
        Me.ActivationToolStripMenuItem.Tag = "Acheter le logiciel"
        '
        'VersionToolStripMenuItem
        '
        Me.VersionToolStripMenuItem.Name = "VersionToolStripMenuItem"
        resources.ApplyResources(Me.VersionToolStripMenuItem, "VersionToolStripMenuItem")
        Me.VersionToolStripMenuItem.Tag = "Affiche la version du logiciel"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        resources.ApplyResources(Me.toolStripSeparator, "toolStripSeparator")
        '
        'ToolStrip_Icones
        '
        Me.ToolStrip_Icones.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ToolStrip_Icones.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_close_dwg, Me.OuvrirToolStripButton, Me.EnregistrerToolStripButton, Me.toolStripSeparator, Me.ImprimerToolStripButton, Me.toolStripSeparator2, Me.ToolStripButton})
        resources.ApplyResources(Me.ToolStrip_Icones, "ToolStrip_Icones")
        Me.ToolStrip_Icones.Name = "ToolStrip_Icones"
        '
        'ToolStripButton_close_dwg
        '
        Me.ToolStripButton_close_dwg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_close_dwg, "ToolStripButton_close_dwg")
        Me.ToolStripButton_close_dwg.Name = "ToolStripButton_close_dwg"
        Me.ToolStripButton_close_dwg.Tag = "Fermer DWG en cours"
        '
        'OuvrirToolStripButton
        '
        Me.OuvrirToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.OuvrirToolStripButton, "OuvrirToolStripButton")
        Me.OuvrirToolStripButton.Name = "OuvrirToolStripButton"
        Me.OuvrirToolStripButton.Tag = "Ouvrir fichier DWG"
        '
        'EnregistrerToolStripButton
        '
        Me.EnregistrerToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.EnregistrerToolStripButton, "EnregistrerToolStripButton")
        Me.EnregistrerToolStripButton.Name = "EnregistrerToolStripButton"
        Me.EnregistrerToolStripButton.Tag = "Enregistrer fichier DWG"
        '
        'ImprimerToolStripButton
        '
        Me.ImprimerToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ImprimerToolStripButton, "ImprimerToolStripButton")
        Me.ImprimerToolStripButton.Name = "ImprimerToolStripButton"
        Me.ImprimerToolStripButton.Tag = "Imprimer vos présentations en PDF"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        resources.ApplyResources(Me.toolStripSeparator2, "toolStripSeparator2")
        '
        'ToolStripButton
        '
        Me.ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton, "ToolStripButton")
        Me.ToolStripButton.Name = "ToolStripButton"
        Me.ToolStripButton.Tag = "Afficher aide logiciel"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator31, Me.ToolStripButton_open_dwg, Me.ToolStripSeparator30, Me.ToolStripDropDownButton, Me.ToolStripSeparator20, Me.ToolStripButton_Visibilité_calques, Me.ToolStripSeparator60, Me.ToolStripDropDownButton15})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        resources.ApplyResources(Me.ToolStripSeparator31, "ToolStripSeparator31")
        '
        'ToolStripButton_open_dwg
        '
        Me.ToolStripButton_open_dwg.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripButton_open_dwg, "ToolStripButton_open_dwg")
        Me.ToolStripButton_open_dwg.Name = "ToolStripButton_open_dwg"
        Me.ToolStripButton_open_dwg.Tag = "Ouvrir le fichier DWG dans votre dessin ( + fermeture du logiciel DRANERO-BrasaNix)"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        resources.ApplyResources(Me.ToolStripSeparator30, "ToolStripSeparator30")
        '
        'ToolStripDropDownButton
        '
        Me.ToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_OPEN_XREF, Me.RéouvrirLeFichierSansLesXREFToolStripMenuItem, Me.ToolStripMenuItem_Afficher_DESSIN, Me.RegenALLToolStripMenuItem})
        Me.ToolStripDropDownButton.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton, "ToolStripDropDownButton")
        Me.ToolStripDropDownButton.Name = "ToolStripDropDownButton"
        '
        'ToolStripMenuItem_OPEN_XREF
        '
        Me.ToolStripMenuItem_OPEN_XREF.Name = "ToolStripMenuItem_OPEN_XREF"
        resources.ApplyResources(Me.ToolStripMenuItem_OPEN_XREF, "ToolStripMenuItem_OPEN_XREF")
        '
        'RéouvrirLeFichierSansLesXREFToolStripMenuItem
        '
        Me.RéouvrirLeFichierSansLesXREFToolStripMenuItem.Name = "RéouvrirLeFichierSansLesXREFToolStripMenuItem"
        resources.ApplyResources(Me.RéouvrirLeFichierSansLesXREFToolStripMenuItem, "RéouvrirLeFichierSansLesXREFToolStripMenuItem")
        '
        'ToolStripMenuItem_Afficher_DESSIN
        '
        Me.ToolStripMenuItem_Afficher_DESSIN.Checked = True
        Me.ToolStripMenuItem_Afficher_DESSIN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem_Afficher_DESSIN.Name = "ToolStripMenuItem_Afficher_DESSIN"
        resources.ApplyResources(Me.ToolStripMenuItem_Afficher_DESSIN, "ToolStripMenuItem_Afficher_DESSIN")
        '
        'RegenALLToolStripMenuItem
        '
        Me.RegenALLToolStripMenuItem.Name = "RegenALLToolStripMenuItem"
        resources.ApplyResources(Me.RegenALLToolStripMenuItem, "RegenALLToolStripMenuItem")
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        resources.ApplyResources(Me.ToolStripSeparator20, "ToolStripSeparator20")
        '
        'ToolStripButton_Visibilité_calques
        '
        Me.ToolStripButton_Visibilité_calques.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripButton_Visibilité_calques, "ToolStripButton_Visibilité_calques")
        Me.ToolStripButton_Visibilité_calques.Name = "ToolStripButton_Visibilité_calques"
        Me.ToolStripButton_Visibilité_calques.Tag = "Visibilité des calques"
        '
        'ToolStripSeparator60
        '
        Me.ToolStripSeparator60.Name = "ToolStripSeparator60"
        resources.ApplyResources(Me.ToolStripSeparator60, "ToolStripSeparator60")
        '
        'ToolStripDropDownButton15
        '
        Me.ToolStripDropDownButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton15.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_bloc_sur_calque_0, Me.ToolStripMenuItem_Couleur_Cote, Me.ToolStripMenuItem_Couleur_texte, Me.ToolStripMenuItem_sup_solid, Me.ToolStripMenuItem_bloc_couleur_du_bloc, Me.ToolStripSeparator61, Me.ToolStripMenuItem_bloc_verifier_superosition, Me.EffacerCalqueDRANEROBrasaNixVérificationToolStripMenuItem, Me.ToolStripSeparator62})
        Me.ToolStripDropDownButton15.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton15, "ToolStripDropDownButton15")
        Me.ToolStripDropDownButton15.Name = "ToolStripDropDownButton15"
        '
        'ToolStripMenuItem_bloc_sur_calque_0
        '
        Me.ToolStripMenuItem_bloc_sur_calque_0.Name = "ToolStripMenuItem_bloc_sur_calque_0"
        resources.ApplyResources(Me.ToolStripMenuItem_bloc_sur_calque_0, "ToolStripMenuItem_bloc_sur_calque_0")
        Me.ToolStripMenuItem_bloc_sur_calque_0.Tag = "Modifier les élements consituant vos blocs, les transferer sur le calque 0"
        '
        'ToolStripMenuItem_Couleur_Cote
        '
        Me.ToolStripMenuItem_Couleur_Cote.Name = "ToolStripMenuItem_Couleur_Cote"
        resources.ApplyResources(Me.ToolStripMenuItem_Couleur_Cote, "ToolStripMenuItem_Couleur_Cote")
        Me.ToolStripMenuItem_Couleur_Cote.Tag = "Modifier couleur cotation"
        '
        'ToolStripMenuItem_Couleur_texte
        '
        Me.ToolStripMenuItem_Couleur_texte.Name = "ToolStripMenuItem_Couleur_texte"
        resources.ApplyResources(Me.ToolStripMenuItem_Couleur_texte, "ToolStripMenuItem_Couleur_texte")
        Me.ToolStripMenuItem_Couleur_texte.Tag = "Modifier couleur texte en du bloc"
        '
        'ToolStripMenuItem_sup_solid
        '
        Me.ToolStripMenuItem_sup_solid.Name = "ToolStripMenuItem_sup_solid"
        resources.ApplyResources(Me.ToolStripMenuItem_sup_solid, "ToolStripMenuItem_sup_solid")
        Me.ToolStripMenuItem_sup_solid.Tag = "Supprimer élement Solid dans les blocs"
        '
        'ToolStripMenuItem_bloc_couleur_du_bloc
        '
        Me.ToolStripMenuItem_bloc_couleur_du_bloc.Name = "ToolStripMenuItem_bloc_couleur_du_bloc"
        resources.ApplyResources(Me.ToolStripMenuItem_bloc_couleur_du_bloc, "ToolStripMenuItem_bloc_couleur_du_bloc")
        Me.ToolStripMenuItem_bloc_couleur_du_bloc.Tag = "Modifier les élements consituant vos blocs, modifier les couleurs en du bloc"
        '
        'ToolStripSeparator61
        '
        Me.ToolStripSeparator61.Name = "ToolStripSeparator61"
        resources.ApplyResources(Me.ToolStripSeparator61, "ToolStripSeparator61")
        '
        'ToolStripMenuItem_bloc_verifier_superosition
        '
        Me.ToolStripMenuItem_bloc_verifier_superosition.Name = "ToolStripMenuItem_bloc_verifier_superosition"
        resources.ApplyResources(Me.ToolStripMenuItem_bloc_verifier_superosition, "ToolStripMenuItem_bloc_verifier_superosition")
        Me.ToolStripMenuItem_bloc_verifier_superosition.Tag = "Outils pour vérifier si il n'y a pas deux blocs superposés"
        '
        'EffacerCalqueDRANEROBrasaNixVérificationToolStripMenuItem
        '
        Me.EffacerCalqueDRANEROBrasaNixVérificationToolStripMenuItem.Name = "EffacerCalqueDRANEROBrasaNixVérificationToolStripMenuItem"
        resources.ApplyResources(Me.EffacerCalqueDRANEROBrasaNixVérificationToolStripMenuItem, "EffacerCalqueDRANEROBrasaNixVérificationToolStripMenuItem")
        Me.EffacerCalqueDRANEROBrasaNixVérificationToolStripMenuItem.Tag = "Efface le calque DRANERO Vérication créer lorsque vous vérifier la superposition des bl" & _
    "ocs"
        '
        'ToolStripSeparator62
        '
        Me.ToolStripSeparator62.Name = "ToolStripSeparator62"
        resources.ApplyResources(Me.ToolStripSeparator62, "ToolStripSeparator62")
        '
        'OpenFileDialog_DWG
        '
        resources.ApplyResources(Me.OpenFileDialog_DWG, "OpenFileDialog_DWG")
        '
        'SplitContainer_DWG
        '
        resources.ApplyResources(Me.SplitContainer_DWG, "SplitContainer_DWG")
        Me.SplitContainer_DWG.Name = "SplitContainer_DWG"
        '
        'SplitContainer_DWG.Panel1
        '
        Me.SplitContainer_DWG.Panel1.Controls.Add(Me.Label_affichage_desactivé)
        Me.SplitContainer_DWG.Panel1.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer_DWG.Panel1.Controls.Add(Me.panel1)
        '
        'SplitContainer_DWG.Panel2
        '
        Me.SplitContainer_DWG.Panel2.Controls.Add(Me.TabControl_Applications)
        '
        'Label_affichage_desactivé
        '
        resources.ApplyResources(Me.Label_affichage_desactivé, "Label_affichage_desactivé")
        Me.Label_affichage_desactivé.Name = "Label_affichage_desactivé"
        '
        'panel1
        '
        Me.panel1.AllowDrop = True
        Me.panel1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.panel1.Controls.Add(Me.Label6)
        Me.panel1.Controls.Add(Me.StatusStrip_Présentations)
        Me.panel1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.panel1, "panel1")
        Me.panel1.Name = "panel1"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'StatusStrip_Présentations
        '
        Me.StatusStrip_Présentations.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox_Liste_presentation, Me.ToolStripProgressBar_DWG, Me.ToolStripStatusLabel_En_cours})
        resources.ApplyResources(Me.StatusStrip_Présentations, "StatusStrip_Présentations")
        Me.StatusStrip_Présentations.Name = "StatusStrip_Présentations"
        '
        'ToolStripComboBox_Liste_presentation
        '
        Me.ToolStripComboBox_Liste_presentation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ToolStripComboBox_Liste_presentation, "ToolStripComboBox_Liste_presentation")
        Me.ToolStripComboBox_Liste_presentation.Name = "ToolStripComboBox_Liste_presentation"
        '
        'ToolStripProgressBar_DWG
        '
        Me.ToolStripProgressBar_DWG.Maximum = 50
        Me.ToolStripProgressBar_DWG.Name = "ToolStripProgressBar_DWG"
        resources.ApplyResources(Me.ToolStripProgressBar_DWG, "ToolStripProgressBar_DWG")
        '
        'ToolStripStatusLabel_En_cours
        '
        Me.ToolStripStatusLabel_En_cours.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel_En_cours.Name = "ToolStripStatusLabel_En_cours"
        resources.ApplyResources(Me.ToolStripStatusLabel_En_cours, "ToolStripStatusLabel_En_cours")
        '
        'TabControl_Applications
        '
        resources.ApplyResources(Me.TabControl_Applications, "TabControl_Applications")
        Me.TabControl_Applications.Controls.Add(Me.TabPage_Aide_Licence)
        Me.TabControl_Applications.Controls.Add(Me.TabPage_Carnet_Cables)
        Me.TabControl_Applications.Controls.Add(Me.TabPage_Verification)
        Me.TabControl_Applications.Controls.Add(Me.TabPage_Insertion)
        Me.TabControl_Applications.Controls.Add(Me.TabPage_Batiment)
        Me.TabControl_Applications.Controls.Add(Me.TabPage_Nomenclature)
        Me.TabControl_Applications.Name = "TabControl_Applications"
        Me.TabControl_Applications.SelectedIndex = 0
        '
        'TabPage_Aide_Licence
        '
        resources.ApplyResources(Me.TabPage_Aide_Licence, "TabPage_Aide_Licence")
        Me.TabPage_Aide_Licence.Controls.Add(Me.Button10)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Button11)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Button12)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Button13)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Button14)
        Me.TabPage_Aide_Licence.Controls.Add(Me.CheckedListBox_save_layer_ON_OFF)
        Me.TabPage_Aide_Licence.Controls.Add(Me.CheckedListBox_Save_Layer_Freez)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Button9)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Label160)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Label140)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Label80)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Label70)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Button8)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Button7)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Button6)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Button5)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Button3)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Button4)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Button2)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Button1)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Label_version_logiciel)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Label500)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Label_Connexion_Logiciel)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Label_mon_compte)
        Me.TabPage_Aide_Licence.Controls.Add(Me.LinkLabel_Creation_compte_utilisateur)
        Me.TabPage_Aide_Licence.Controls.Add(Me.TextBox_Email)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Button_copier)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Label_Texte_Mail)
        Me.TabPage_Aide_Licence.Controls.Add(Me.TextBox_Key)
        Me.TabPage_Aide_Licence.Controls.Add(Me.Label_Clé_logiciel)
        Me.TabPage_Aide_Licence.Name = "TabPage_Aide_Licence"
        Me.TabPage_Aide_Licence.UseVisualStyleBackColor = True
        '
        'Button10
        '
        resources.ApplyResources(Me.Button10, "Button10")
        Me.Button10.Name = "Button10"
        Me.Button10.Tag = "http://www.tutoriels-cad.example/formation-104-xref-gris/"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        resources.ApplyResources(Me.Button11, "Button11")
        Me.Button11.Name = "Button11"
        Me.Button11.Tag = "http://www.tutoriels-cad.example/formation-103-verifier-y-a-blocs-superposes/"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        resources.ApplyResources(Me.Button12, "Button12")
        Me.Button12.Name = "Button12"
        Me.Button12.Tag = "http://www.tutoriels-cad.example/formation-102-insertion-dune-nomenclature-plan-dwg/"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        resources.ApplyResources(Me.Button13, "Button13")
        Me.Button13.Name = "Button13"
        Me.Button13.Tag = "http://www.tutoriels-cad.example/formation-101-differencier-blocs-dwg-creer-nomenclature/"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        resources.ApplyResources(Me.Button14, "Button14")
        Me.Button14.Name = "Button14"
        Me.Button14.Tag = "http://www.tutoriels-cad.example/formation-100-creer-nomenclature-excel-plan-dwg-images/"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'CheckedListBox_save_layer_ON_OFF
        '
        resources.ApplyResources(Me.CheckedListBox_save_layer_ON_OFF, "CheckedListBox_save_layer_ON_OFF")
        Me.CheckedListBox_save_layer_ON_OFF.FormattingEnabled = True
        Me.CheckedListBox_save_layer_ON_OFF.Name = "CheckedListBox_save_layer_ON_OFF"
        '
        'CheckedListBox_Save_Layer_Freez
        '
        resources.ApplyResources(Me.CheckedListBox_Save_Layer_Freez, "CheckedListBox_Save_Layer_Freez")
        Me.CheckedListBox_Save_Layer_Freez.FormattingEnabled = True
        Me.CheckedListBox_Save_Layer_Freez.Name = "CheckedListBox_Save_Layer_Freez"
        '
        'Button9
        '
        resources.ApplyResources(Me.Button9, "Button9")
        Me.Button9.Name = "Button9"
        Me.Button9.Tag = "http://www.tutoriels-cad.example/formation-303-creer-carnet-de-cables-plan-dwg-exporter-vers-excel/"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label160
        '
        resources.ApplyResources(Me.Label160, "Label160")
        Me.Label160.Name = "Label160"
        '
        'Label140
        '
        resources.ApplyResources(Me.Label140, "Label140")
        Me.Label140.ForeColor = System.Drawing.Color.Black
        Me.Label140.Name = "Label140"
        '
        'Label80
        '
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.Name = "Label80"
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.ForeColor = System.Drawing.Color.Black
        Me.Label70.Name = "Label70"
        '
        'Button8
        '
        resources.ApplyResources(Me.Button8, "Button8")
        Me.Button8.Name = "Button8"
        Me.Button8.Tag = "http://www.tutoriels-cad.example/formation-307-indiquer-reperes-disjoncteurs-plan-dimplantation/"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.Button7.Tag = "http://www.tutoriels-cad.example/formation-306-importer-cables-schema-electrique-glisser-deposer/"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Name = "Button6"
        Me.Button6.Tag = "http://www.tutoriels-cad.example/formation-305-exporter-bilan-de-puissance/"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.Name = "Button5"
        Me.Button5.Tag = "http://www.tutoriels-cad.example/formation-304-verifier-deux-plans-dwg/"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.Tag = "http://www.tutoriels-cad.example/formation-303-creer-carnet-de-cables-plan-dwg-exporter-vers-excel/"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Name = "Button4"
        Me.Button4.Tag = "http://www.tutoriels-cad.example/formation-302-verifier-doublons-de-cables/"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.Tag = "http://www.tutoriels-cad.example/formation-301-modifier-description-dun-bloc-deux-lignes/"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.Tag = "http://www.tutoriels-cad.example/formation-300-parametrer-bloc-utiliser-blocs/"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label_version_logiciel
        '
        resources.ApplyResources(Me.Label_version_logiciel, "Label_version_logiciel")
        Me.Label_version_logiciel.ForeColor = System.Drawing.Color.Black
        Me.Label_version_logiciel.Name = "Label_version_logiciel"
        '
        'Label500
        '
        resources.ApplyResources(Me.Label500, "Label500")
        Me.Label500.ForeColor = System.Drawing.Color.Black
        Me.Label500.Name = "Label500"
        '
        'Label_Connexion_Logiciel
        '
        resources.ApplyResources(Me.Label_Connexion_Logiciel, "Label_Connexion_Logiciel")
        Me.Label_Connexion_Logiciel.ForeColor = System.Drawing.Color.Black
        Me.Label_Connexion_Logiciel.Name = "Label_Connexion_Logiciel"
        '
        'Label_mon_compte
        '
        resources.ApplyResources(Me.Label_mon_compte, "Label_mon_compte")
        Me.Label_mon_compte.ForeColor = System.Drawing.Color.Black
        Me.Label_mon_compte.Name = "Label_mon_compte"
        '
        'LinkLabel_Creation_compte_utilisateur
        '
        resources.ApplyResources(Me.LinkLabel_Creation_compte_utilisateur, "LinkLabel_Creation_compte_utilisateur")
        Me.LinkLabel_Creation_compte_utilisateur.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel_Creation_compte_utilisateur.Name = "LinkLabel_Creation_compte_utilisateur"
        Me.LinkLabel_Creation_compte_utilisateur.TabStop = True
        '
        'TextBox_Email
        '
        resources.ApplyResources(Me.TextBox_Email, "TextBox_Email")
        Me.TextBox_Email.Name = "TextBox_Email"
        '
        'Button_copier
        '
        resources.ApplyResources(Me.Button_copier, "Button_copier")
        Me.Button_copier.ForeColor = System.Drawing.Color.Black
        Me.Button_copier.Name = "Button_copier"
        Me.Button_copier.UseVisualStyleBackColor = True
        '
        'Label_Texte_Mail
        '
        resources.ApplyResources(Me.Label_Texte_Mail, "Label_Texte_Mail")
        Me.Label_Texte_Mail.ForeColor = System.Drawing.Color.Black
        Me.Label_Texte_Mail.Name = "Label_Texte_Mail"
        '
        'TextBox_Key
        '
        resources.ApplyResources(Me.TextBox_Key, "TextBox_Key")
        Me.TextBox_Key.Name = "TextBox_Key"
        '
        'Label_Clé_logiciel
        '
        resources.ApplyResources(Me.Label_Clé_logiciel, "Label_Clé_logiciel")
        Me.Label_Clé_logiciel.ForeColor = System.Drawing.Color.Black
        Me.Label_Clé_logiciel.Name = "Label_Clé_logiciel"
        '
        'TabPage_Carnet_Cables
        '
        Me.TabPage_Carnet_Cables.Controls.Add(Me.DataGridView_Carnet_Cables)
        Me.TabPage_Carnet_Cables.Controls.Add(Me.ToolStrip_Carnet_de_cable)
        resources.ApplyResources(Me.TabPage_Carnet_Cables, "TabPage_Carnet_Cables")
        Me.TabPage_Carnet_Cables.Name = "TabPage_Carnet_Cables"
        Me.TabPage_Carnet_Cables.UseVisualStyleBackColor = True
        '
        'ToolStrip_Carnet_de_cable
        '
        Me.ToolStrip_Carnet_de_cable.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStrip_Carnet_de_cable.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Carnet_de_cable.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator15, Me.ToolStripButton_CARNET_CABLES_Up, Me.ToolStripButton_CARNET_CABLES_DOWN, Me.ToolStripSeparator37, Me.ToolStripButton_actu_tableau, Me.ToolStripSeparator67, Me.ToolStripButton_Tailes_colonne, Me.ToolStripSeparator16, Me.ToolStripDropDownButton7, Me.ToolStripSeparator21, Me.ToolStripDropDownButton_Afficher, Me.ToolStripSeparator42, Me.ToolStripDropDownButton_CARNET_CABLES_importer_depuis_excel, Me.ToolStripSeparator50, Me.ToolStripDropDownButton8, Me.ToolStripSeparator22, Me.ToolStripDropDownButton_Création, Me.ToolStripSeparator23, Me.ToolStripDropDownButton10, Me.ToolStripSeparator25, Me.ToolStripDropDownButton16})
        resources.ApplyResources(Me.ToolStrip_Carnet_de_cable, "ToolStrip_Carnet_de_cable")
        Me.ToolStrip_Carnet_de_cable.Name = "ToolStrip_Carnet_de_cable"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        resources.ApplyResources(Me.ToolStripSeparator15, "ToolStripSeparator15")
        '
        'ToolStripButton_CARNET_CABLES_Up
        '
        Me.ToolStripButton_CARNET_CABLES_Up.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_CARNET_CABLES_Up, "ToolStripButton_CARNET_CABLES_Up")
        Me.ToolStripButton_CARNET_CABLES_Up.Name = "ToolStripButton_CARNET_CABLES_Up"
        '
        'ToolStripButton_CARNET_CABLES_DOWN
        '
        Me.ToolStripButton_CARNET_CABLES_DOWN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_CARNET_CABLES_DOWN, "ToolStripButton_CARNET_CABLES_DOWN")
        Me.ToolStripButton_CARNET_CABLES_DOWN.Name = "ToolStripButton_CARNET_CABLES_DOWN"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        resources.ApplyResources(Me.ToolStripSeparator37, "ToolStripSeparator37")
        '
        'ToolStripButton_actu_tableau
        '
        Me.ToolStripButton_actu_tableau.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripButton_actu_tableau, "ToolStripButton_actu_tableau")
        Me.ToolStripButton_actu_tableau.Name = "ToolStripButton_actu_tableau"
        Me.ToolStripButton_actu_tableau.Tag = "Actualiser tableau"
        '
        'ToolStripSeparator67
        '
        Me.ToolStripSeparator67.Name = "ToolStripSeparator67"
        resources.ApplyResources(Me.ToolStripSeparator67, "ToolStripSeparator67")
        '
        'ToolStripButton_Tailes_colonne
        '
        Me.ToolStripButton_Tailes_colonne.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripButton_Tailes_colonne, "ToolStripButton_Tailes_colonne")
        Me.ToolStripButton_Tailes_colonne.Name = "ToolStripButton_Tailes_colonne"
        Me.ToolStripButton_Tailes_colonne.Tag = "Tailles colonnes"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        resources.ApplyResources(Me.ToolStripSeparator16, "ToolStripSeparator16")
        '
        'ToolStripDropDownButton7
        '
        Me.ToolStripDropDownButton7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_CARNET_CABLES_effacer_calque_en_fonction, Me.ToolStripSeparator18, Me.ToolStripMenuItem_CARNET_CABLE_effacer_ss_repere, Me.ToolStripSeparator19, Me.ToolStripMenuItem_CARNET_CABLE_Reperer_automatiquement, Me.ToolStripSeparator41, Me.ToolStripMenuItem_SortX_ascendant, Me.ToolStripMenuItem_SortY_ascendant, Me.ToolStripMenuItem_sort_Y_descendant, Me.ToolStripMenuItem_sort_x_descendant, Me.ToolStripSeparator36, Me.ToolStripMenuItem_supprimer_cable_vérifier, Me.ToolStripMenuItem_actualiser_tailles_colonnes})
        Me.ToolStripDropDownButton7.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton7, "ToolStripDropDownButton7")
        Me.ToolStripDropDownButton7.Name = "ToolStripDropDownButton7"
        '
        'ToolStripMenuItem_CARNET_CABLES_effacer_calque_en_fonction
        '
        Me.ToolStripMenuItem_CARNET_CABLES_effacer_calque_en_fonction.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_CARNET_CABLES_effacer_calque_en_fonction.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_CARNET_CABLES_effacer_calque_en_fonction.Name = "ToolStripMenuItem_CARNET_CABLES_effacer_calque_en_fonction"
        resources.ApplyResources(Me.ToolStripMenuItem_CARNET_CABLES_effacer_calque_en_fonction, "ToolStripMenuItem_CARNET_CABLES_effacer_calque_en_fonction")
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        resources.ApplyResources(Me.ToolStripSeparator18, "ToolStripSeparator18")
        '
        'ToolStripMenuItem_CARNET_CABLE_effacer_ss_repere
        '
        Me.ToolStripMenuItem_CARNET_CABLE_effacer_ss_repere.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_CARNET_CABLE_effacer_ss_repere.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_CARNET_CABLE_effacer_ss_repere.Name = "ToolStripMenuItem_CARNET_CABLE_effacer_ss_repere"
        resources.ApplyResources(Me.ToolStripMenuItem_CARNET_CABLE_effacer_ss_repere, "ToolStripMenuItem_CARNET_CABLE_effacer_ss_repere")
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        resources.ApplyResources(Me.ToolStripSeparator19, "ToolStripSeparator19")
        '
        'ToolStripMenuItem_CARNET_CABLE_Reperer_automatiquement
        '
        Me.ToolStripMenuItem_CARNET_CABLE_Reperer_automatiquement.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_CARNET_CABLE_Reperer_automatiquement.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_CARNET_CABLE_Reperer_automatiquement.Name = "ToolStripMenuItem_CARNET_CABLE_Reperer_automatiquement"
        resources.ApplyResources(Me.ToolStripMenuItem_CARNET_CABLE_Reperer_automatiquement, "ToolStripMenuItem_CARNET_CABLE_Reperer_automatiquement")
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        resources.ApplyResources(Me.ToolStripSeparator41, "ToolStripSeparator41")
        '
        'ToolStripMenuItem_SortX_ascendant
        '
        Me.ToolStripMenuItem_SortX_ascendant.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_SortX_ascendant.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_SortX_ascendant.Name = "ToolStripMenuItem_SortX_ascendant"
        resources.ApplyResources(Me.ToolStripMenuItem_SortX_ascendant, "ToolStripMenuItem_SortX_ascendant")
        '
        'ToolStripMenuItem_SortY_ascendant
        '
        Me.ToolStripMenuItem_SortY_ascendant.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_SortY_ascendant.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_SortY_ascendant.Name = "ToolStripMenuItem_SortY_ascendant"
        resources.ApplyResources(Me.ToolStripMenuItem_SortY_ascendant, "ToolStripMenuItem_SortY_ascendant")
        '
        'ToolStripMenuItem_sort_Y_descendant
        '
        Me.ToolStripMenuItem_sort_Y_descendant.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_sort_Y_descendant.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_sort_Y_descendant.Name = "ToolStripMenuItem_sort_Y_descendant"
        resources.ApplyResources(Me.ToolStripMenuItem_sort_Y_descendant, "ToolStripMenuItem_sort_Y_descendant")
        '
        'ToolStripMenuItem_sort_x_descendant
        '
        Me.ToolStripMenuItem_sort_x_descendant.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_sort_x_descendant.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_sort_x_descendant.Name = "ToolStripMenuItem_sort_x_descendant"
        resources.ApplyResources(Me.ToolStripMenuItem_sort_x_descendant, "ToolStripMenuItem_sort_x_descendant")
        '
        'ToolStripSeparator36
        '
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        resources.ApplyResources(Me.ToolStripSeparator36, "ToolStripSeparator36")
        '
        'ToolStripMenuItem_supprimer_cable_vérifier
        '
        Me.ToolStripMenuItem_supprimer_cable_vérifier.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_supprimer_cable_vérifier.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_supprimer_cable_vérifier.Name = "ToolStripMenuItem_supprimer_cable_vérifier"
        resources.ApplyResources(Me.ToolStripMenuItem_supprimer_cable_vérifier, "ToolStripMenuItem_supprimer_cable_vérifier")
        '
        'ToolStripMenuItem_actualiser_tailles_colonnes
        '
        Me.ToolStripMenuItem_actualiser_tailles_colonnes.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_actualiser_tailles_colonnes.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_actualiser_tailles_colonnes.Name = "ToolStripMenuItem_actualiser_tailles_colonnes"
        resources.ApplyResources(Me.ToolStripMenuItem_actualiser_tailles_colonnes, "ToolStripMenuItem_actualiser_tailles_colonnes")
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        resources.ApplyResources(Me.ToolStripSeparator21, "ToolStripSeparator21")
        '
        'ToolStripDropDownButton_Afficher
        '
        Me.ToolStripDropDownButton_Afficher.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripDropDownButton_Afficher.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_afficher_calque, Me.ToolStripMenuItem_afficher_couleur, Me.ToolStripMenuItem_Position})
        Me.ToolStripDropDownButton_Afficher.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton_Afficher, "ToolStripDropDownButton_Afficher")
        Me.ToolStripDropDownButton_Afficher.Name = "ToolStripDropDownButton_Afficher"
        '
        'ToolStripMenuItem_afficher_calque
        '
        Me.ToolStripMenuItem_afficher_calque.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_afficher_calque.Checked = True
        Me.ToolStripMenuItem_afficher_calque.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem_afficher_calque.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_afficher_calque.Name = "ToolStripMenuItem_afficher_calque"
        resources.ApplyResources(Me.ToolStripMenuItem_afficher_calque, "ToolStripMenuItem_afficher_calque")
        '
        'ToolStripMenuItem_afficher_couleur
        '
        Me.ToolStripMenuItem_afficher_couleur.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_afficher_couleur.Checked = True
        Me.ToolStripMenuItem_afficher_couleur.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem_afficher_couleur.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_afficher_couleur.Name = "ToolStripMenuItem_afficher_couleur"
        resources.ApplyResources(Me.ToolStripMenuItem_afficher_couleur, "ToolStripMenuItem_afficher_couleur")
        '
        'ToolStripMenuItem_Position
        '
        Me.ToolStripMenuItem_Position.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_Position.Checked = True
        Me.ToolStripMenuItem_Position.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem_Position.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_Position.Name = "ToolStripMenuItem_Position"
        resources.ApplyResources(Me.ToolStripMenuItem_Position, "ToolStripMenuItem_Position")
        '
        'ToolStripSeparator42
        '
        Me.ToolStripSeparator42.Name = "ToolStripSeparator42"
        resources.ApplyResources(Me.ToolStripSeparator42, "ToolStripSeparator42")
        '
        'ToolStripDropDownButton_CARNET_CABLES_importer_depuis_excel
        '
        Me.ToolStripDropDownButton_CARNET_CABLES_importer_depuis_excel.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripDropDownButton_CARNET_CABLES_importer_depuis_excel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem10, Me.ToolStripMenuItem8})
        Me.ToolStripDropDownButton_CARNET_CABLES_importer_depuis_excel.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton_CARNET_CABLES_importer_depuis_excel, "ToolStripDropDownButton_CARNET_CABLES_importer_depuis_excel")
        Me.ToolStripDropDownButton_CARNET_CABLES_importer_depuis_excel.Name = "ToolStripDropDownButton_CARNET_CABLES_importer_depuis_excel"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem10.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        resources.ApplyResources(Me.ToolStripMenuItem10, "ToolStripMenuItem10")
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem8.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        resources.ApplyResources(Me.ToolStripMenuItem8, "ToolStripMenuItem8")
        '
        'ToolStripSeparator50
        '
        Me.ToolStripSeparator50.Name = "ToolStripSeparator50"
        resources.ApplyResources(Me.ToolStripSeparator50, "ToolStripSeparator50")
        '
        'ToolStripDropDownButton8
        '
        Me.ToolStripDropDownButton8.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripDropDownButton8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.ToolStripMenuItem_Carnet_Cables_exporter_vers_excel})
        Me.ToolStripDropDownButton8.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton8, "ToolStripDropDownButton8")
        Me.ToolStripDropDownButton8.Name = "ToolStripDropDownButton8"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem9.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        resources.ApplyResources(Me.ToolStripMenuItem9, "ToolStripMenuItem9")
        '
        'ToolStripMenuItem_Carnet_Cables_exporter_vers_excel
        '
        Me.ToolStripMenuItem_Carnet_Cables_exporter_vers_excel.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_Carnet_Cables_exporter_vers_excel.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_Carnet_Cables_exporter_vers_excel.Name = "ToolStripMenuItem_Carnet_Cables_exporter_vers_excel"
        resources.ApplyResources(Me.ToolStripMenuItem_Carnet_Cables_exporter_vers_excel, "ToolStripMenuItem_Carnet_Cables_exporter_vers_excel")
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        resources.ApplyResources(Me.ToolStripSeparator22, "ToolStripSeparator22")
        '
        'ToolStripDropDownButton_Création
        '
        Me.ToolStripDropDownButton_Création.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_propager_repere, Me.ToolStripSeparator63, Me.ToolStripSeparator13, Me.ToolStripMenuItem_Aligner_les_taxe, Me.ToolStripSeparator26})
        Me.ToolStripDropDownButton_Création.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton_Création, "ToolStripDropDownButton_Création")
        Me.ToolStripDropDownButton_Création.Name = "ToolStripDropDownButton_Création"
        '
        'ToolStripMenuItem_propager_repere
        '
        Me.ToolStripMenuItem_propager_repere.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_propager_repere.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_propager_repere.Name = "ToolStripMenuItem_propager_repere"
        resources.ApplyResources(Me.ToolStripMenuItem_propager_repere, "ToolStripMenuItem_propager_repere")
        '
        'ToolStripSeparator63
        '
        Me.ToolStripSeparator63.Name = "ToolStripSeparator63"
        resources.ApplyResources(Me.ToolStripSeparator63, "ToolStripSeparator63")
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        resources.ApplyResources(Me.ToolStripSeparator13, "ToolStripSeparator13")
        '
        'ToolStripMenuItem_Aligner_les_taxe
        '
        Me.ToolStripMenuItem_Aligner_les_taxe.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_Aligner_les_taxe.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_Aligner_les_taxe.Name = "ToolStripMenuItem_Aligner_les_taxe"
        resources.ApplyResources(Me.ToolStripMenuItem_Aligner_les_taxe, "ToolStripMenuItem_Aligner_les_taxe")
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        resources.ApplyResources(Me.ToolStripSeparator26, "ToolStripSeparator26")
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        resources.ApplyResources(Me.ToolStripSeparator23, "ToolStripSeparator23")
        '
        'ToolStripDropDownButton10
        '
        Me.ToolStripDropDownButton10.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_Verife_doublon, Me.ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant})
        Me.ToolStripDropDownButton10.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton10, "ToolStripDropDownButton10")
        Me.ToolStripDropDownButton10.Name = "ToolStripDropDownButton10"
        '
        'ToolStripMenuItem_Verife_doublon
        '
        Me.ToolStripMenuItem_Verife_doublon.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_Verife_doublon.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_Verife_doublon.Name = "ToolStripMenuItem_Verife_doublon"
        resources.ApplyResources(Me.ToolStripMenuItem_Verife_doublon, "ToolStripMenuItem_Verife_doublon")
        '
        'ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant
        '
        Me.ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant.Checked = True
        Me.ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant.Name = "ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant"
        resources.ApplyResources(Me.ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant, "ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant")
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        resources.ApplyResources(Me.ToolStripSeparator25, "ToolStripSeparator25")
        '
        'ToolStripDropDownButton16
        '
        Me.ToolStripDropDownButton16.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_insertion_carnet_cables, Me.ToolStripMenuItem_maj_carnet_cables})
        Me.ToolStripDropDownButton16.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton16, "ToolStripDropDownButton16")
        Me.ToolStripDropDownButton16.Name = "ToolStripDropDownButton16"
        '
        'ToolStripMenuItem_insertion_carnet_cables
        '
        Me.ToolStripMenuItem_insertion_carnet_cables.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_insertion_carnet_cables.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_insertion_carnet_cables.Name = "ToolStripMenuItem_insertion_carnet_cables"
        resources.ApplyResources(Me.ToolStripMenuItem_insertion_carnet_cables, "ToolStripMenuItem_insertion_carnet_cables")
        '
        'ToolStripMenuItem_maj_carnet_cables
        '
        Me.ToolStripMenuItem_maj_carnet_cables.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_maj_carnet_cables.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_maj_carnet_cables.Name = "ToolStripMenuItem_maj_carnet_cables"
        resources.ApplyResources(Me.ToolStripMenuItem_maj_carnet_cables, "ToolStripMenuItem_maj_carnet_cables")
        '
        'TabPage_Verification
        '
        Me.TabPage_Verification.Controls.Add(Me.SplitContainer2)
        resources.ApplyResources(Me.TabPage_Verification, "TabPage_Verification")
        Me.TabPage_Verification.Name = "TabPage_Verification"
        Me.TabPage_Verification.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        resources.ApplyResources(Me.SplitContainer2, "SplitContainer2")
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.CheckBox_verifier_repere)
        Me.SplitContainer2.Panel1.Controls.Add(Me.CheckBox_Verif_Commentaire)
        Me.SplitContainer2.Panel1.Controls.Add(Me.CheckBox_Verif_Longueur)
        Me.SplitContainer2.Panel1.Controls.Add(Me.CheckBox_Verif_Puissance)
        Me.SplitContainer2.Panel1.Controls.Add(Me.CheckBox_Attribut_Tenant)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ComboBox_Liste_tenant)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Button_Verification_tenant_valider)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ToolStrip_ouvrir_paln_verif)
        Me.SplitContainer2.Panel1.Controls.Add(Me.CheckBox_Verif_description)
        Me.SplitContainer2.Panel1.Controls.Add(Me.CheckBox_Verif_type)
        Me.SplitContainer2.Panel1.Controls.Add(Me.CheckBox_Verif_section)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.DataGridView_Verification)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ToolStrip3)
        '
        'CheckBox_verifier_repere
        '
        resources.ApplyResources(Me.CheckBox_verifier_repere, "CheckBox_verifier_repere")
        Me.CheckBox_verifier_repere.Name = "CheckBox_verifier_repere"
        Me.CheckBox_verifier_repere.UseVisualStyleBackColor = True
        '
        'CheckBox_Verif_Commentaire
        '
        resources.ApplyResources(Me.CheckBox_Verif_Commentaire, "CheckBox_Verif_Commentaire")
        Me.CheckBox_Verif_Commentaire.Name = "CheckBox_Verif_Commentaire"
        Me.CheckBox_Verif_Commentaire.UseVisualStyleBackColor = True
        '
        'CheckBox_Verif_Longueur
        '
        resources.ApplyResources(Me.CheckBox_Verif_Longueur, "CheckBox_Verif_Longueur")
        Me.CheckBox_Verif_Longueur.Name = "CheckBox_Verif_Longueur"
        Me.CheckBox_Verif_Longueur.UseVisualStyleBackColor = True
        '
        'CheckBox_Verif_Puissance
        '
        resources.ApplyResources(Me.CheckBox_Verif_Puissance, "CheckBox_Verif_Puissance")
        Me.CheckBox_Verif_Puissance.Name = "CheckBox_Verif_Puissance"
        Me.CheckBox_Verif_Puissance.UseVisualStyleBackColor = True
        '
        'CheckBox_Attribut_Tenant
        '
        resources.ApplyResources(Me.CheckBox_Attribut_Tenant, "CheckBox_Attribut_Tenant")
        Me.CheckBox_Attribut_Tenant.Checked = True
        Me.CheckBox_Attribut_Tenant.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Attribut_Tenant.Name = "CheckBox_Attribut_Tenant"
        Me.CheckBox_Attribut_Tenant.UseVisualStyleBackColor = True
        '
        'ComboBox_Liste_tenant
        '
        resources.ApplyResources(Me.ComboBox_Liste_tenant, "ComboBox_Liste_tenant")
        Me.ComboBox_Liste_tenant.FormattingEnabled = True
        Me.ComboBox_Liste_tenant.Name = "ComboBox_Liste_tenant"
        '
        'Button_Verification_tenant_valider
        '
        resources.ApplyResources(Me.Button_Verification_tenant_valider, "Button_Verification_tenant_valider")
        Me.Button_Verification_tenant_valider.Name = "Button_Verification_tenant_valider"
        Me.Button_Verification_tenant_valider.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ToolStrip_ouvrir_paln_verif
        '
        Me.ToolStrip_ouvrir_paln_verif.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStrip_ouvrir_paln_verif.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_ouvrir_paln_verif.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator17, Me.OuvrirToolStripButton1, Me.ToolStripSeparator35, Me.ToolStripButton1, Me.ToolStripSeparator7, Me.ToolStripButton2})
        resources.ApplyResources(Me.ToolStrip_ouvrir_paln_verif, "ToolStrip_ouvrir_paln_verif")
        Me.ToolStrip_ouvrir_paln_verif.Name = "ToolStrip_ouvrir_paln_verif"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        resources.ApplyResources(Me.ToolStripSeparator17, "ToolStripSeparator17")
        '
        'OuvrirToolStripButton1
        '
        Me.OuvrirToolStripButton1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.OuvrirToolStripButton1, "OuvrirToolStripButton1")
        Me.OuvrirToolStripButton1.Name = "OuvrirToolStripButton1"
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        resources.ApplyResources(Me.ToolStripSeparator35, "ToolStripSeparator35")
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Tag = "Enregistrer fichier DWG"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'CheckBox_Verif_description
        '
        resources.ApplyResources(Me.CheckBox_Verif_description, "CheckBox_Verif_description")
        Me.CheckBox_Verif_description.Name = "CheckBox_Verif_description"
        Me.CheckBox_Verif_description.UseVisualStyleBackColor = True
        '
        'CheckBox_Verif_type
        '
        resources.ApplyResources(Me.CheckBox_Verif_type, "CheckBox_Verif_type")
        Me.CheckBox_Verif_type.Name = "CheckBox_Verif_type"
        Me.CheckBox_Verif_type.UseVisualStyleBackColor = True
        '
        'CheckBox_Verif_section
        '
        resources.ApplyResources(Me.CheckBox_Verif_section, "CheckBox_Verif_section")
        Me.CheckBox_Verif_section.Checked = True
        Me.CheckBox_Verif_section.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Verif_section.Name = "CheckBox_Verif_section"
        Me.CheckBox_Verif_section.UseVisualStyleBackColor = True
        '
        'DataGridView_Verification
        '
        Me.DataGridView_Verification.AllowUserToAddRows = False
        Me.DataGridView_Verification.AllowUserToDeleteRows = False
        Me.DataGridView_Verification.AllowUserToResizeRows = False
        Me.DataGridView_Verification.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle56.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle56.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle56.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle56.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle56.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView_Verification.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle56
        Me.DataGridView_Verification.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Verification.ContextMenuStrip = Me.ContextMenuStrip_Schema
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle57.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle57.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle57.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle57.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle57.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView_Verification.DefaultCellStyle = DataGridViewCellStyle57
        resources.ApplyResources(Me.DataGridView_Verification, "DataGridView_Verification")
        Me.DataGridView_Verification.Name = "DataGridView_Verification"
        Me.DataGridView_Verification.RowHeadersVisible = False
        Me.DataGridView_Verification.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridView_Verification.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridView_Verification.RowTemplate.Height = 20
        '
        'ContextMenuStrip_Schema
        '
        Me.ContextMenuStrip_Schema.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripSeparator5, Me.ImporterDescriptionToolStripMenuItem, Me.ImporterValeursSectionCâbleToolStripMenuItem, Me.ImporterValeursTypeDeCâbleToolStripMenuItem1, Me.ImporterPuissanceToolStripMenuItem, Me.ImporterValeursLongueursToolStripMenuItem, Me.ToolStripMenuItem4, Me.ToolStripSeparator64, Me.ImporterLensembleDesValeursToolStripMenuItem})
        Me.ContextMenuStrip_Schema.Name = "ContextMenuStrip_nomenclature"
        resources.ApplyResources(Me.ContextMenuStrip_Schema, "ContextMenuStrip_Schema")
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(Me.ToolStripMenuItem5, "ToolStripMenuItem5")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'ImporterDescriptionToolStripMenuItem
        '
        Me.ImporterDescriptionToolStripMenuItem.Name = "ImporterDescriptionToolStripMenuItem"
        resources.ApplyResources(Me.ImporterDescriptionToolStripMenuItem, "ImporterDescriptionToolStripMenuItem")
        '
        'ImporterValeursSectionCâbleToolStripMenuItem
        '
        Me.ImporterValeursSectionCâbleToolStripMenuItem.Name = "ImporterValeursSectionCâbleToolStripMenuItem"
        resources.ApplyResources(Me.ImporterValeursSectionCâbleToolStripMenuItem, "ImporterValeursSectionCâbleToolStripMenuItem")
        '
        'ImporterValeursTypeDeCâbleToolStripMenuItem1
        '
        Me.ImporterValeursTypeDeCâbleToolStripMenuItem1.Name = "ImporterValeursTypeDeCâbleToolStripMenuItem1"
        resources.ApplyResources(Me.ImporterValeursTypeDeCâbleToolStripMenuItem1, "ImporterValeursTypeDeCâbleToolStripMenuItem1")
        '
        'ImporterPuissanceToolStripMenuItem
        '
        Me.ImporterPuissanceToolStripMenuItem.Name = "ImporterPuissanceToolStripMenuItem"
        resources.ApplyResources(Me.ImporterPuissanceToolStripMenuItem, "ImporterPuissanceToolStripMenuItem")
        '
        'ImporterValeursLongueursToolStripMenuItem
        '
        Me.ImporterValeursLongueursToolStripMenuItem.Name = "ImporterValeursLongueursToolStripMenuItem"
        resources.ApplyResources(Me.ImporterValeursLongueursToolStripMenuItem, "ImporterValeursLongueursToolStripMenuItem")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'ToolStripSeparator64
        '
        Me.ToolStripSeparator64.Name = "ToolStripSeparator64"
        resources.ApplyResources(Me.ToolStripSeparator64, "ToolStripSeparator64")
        '
        'ImporterLensembleDesValeursToolStripMenuItem
        '
        Me.ImporterLensembleDesValeursToolStripMenuItem.Name = "ImporterLensembleDesValeursToolStripMenuItem"
        resources.ApplyResources(Me.ImporterLensembleDesValeursToolStripMenuItem, "ImporterLensembleDesValeursToolStripMenuItem")
        '
        'ToolStrip3
        '
        Me.ToolStrip3.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator33, Me.ToolStripButton_Verification_UP, Me.ToolStripButton_Verification_DOWN, Me.ToolStripSeparator34, Me.ToolStripButton_Reperes_Disjoncteur, Me.ToolStripSeparator65, Me.ToolStripSplitButton_Outils})
        resources.ApplyResources(Me.ToolStrip3, "ToolStrip3")
        Me.ToolStrip3.Name = "ToolStrip3"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        resources.ApplyResources(Me.ToolStripSeparator33, "ToolStripSeparator33")
        '
        'ToolStripButton_Verification_UP
        '
        Me.ToolStripButton_Verification_UP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_Verification_UP, "ToolStripButton_Verification_UP")
        Me.ToolStripButton_Verification_UP.Name = "ToolStripButton_Verification_UP"
        '
        'ToolStripButton_Verification_DOWN
        '
        Me.ToolStripButton_Verification_DOWN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_Verification_DOWN, "ToolStripButton_Verification_DOWN")
        Me.ToolStripButton_Verification_DOWN.Name = "ToolStripButton_Verification_DOWN"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        resources.ApplyResources(Me.ToolStripSeparator34, "ToolStripSeparator34")
        '
        'ToolStripButton_Reperes_Disjoncteur
        '
        Me.ToolStripButton_Reperes_Disjoncteur.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton_Reperes_Disjoncteur.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripButton_Reperes_Disjoncteur, "ToolStripButton_Reperes_Disjoncteur")
        Me.ToolStripButton_Reperes_Disjoncteur.Name = "ToolStripButton_Reperes_Disjoncteur"
        '
        'ToolStripSeparator65
        '
        Me.ToolStripSeparator65.Name = "ToolStripSeparator65"
        resources.ApplyResources(Me.ToolStripSeparator65, "ToolStripSeparator65")
        '
        'ToolStripSplitButton_Outils
        '
        Me.ToolStripSplitButton_Outils.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSplitButton_Outils.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActualiserTailleColonnesToolStripMenuItem, Me.SupprimerDesListesLesCâblesVérifiésToolStripMenuItem})
        Me.ToolStripSplitButton_Outils.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripSplitButton_Outils, "ToolStripSplitButton_Outils")
        Me.ToolStripSplitButton_Outils.Name = "ToolStripSplitButton_Outils"
        '
        'ActualiserTailleColonnesToolStripMenuItem
        '
        Me.ActualiserTailleColonnesToolStripMenuItem.Name = "ActualiserTailleColonnesToolStripMenuItem"
        resources.ApplyResources(Me.ActualiserTailleColonnesToolStripMenuItem, "ActualiserTailleColonnesToolStripMenuItem")
        '
        'SupprimerDesListesLesCâblesVérifiésToolStripMenuItem
        '
        Me.SupprimerDesListesLesCâblesVérifiésToolStripMenuItem.Name = "SupprimerDesListesLesCâblesVérifiésToolStripMenuItem"
        resources.ApplyResources(Me.SupprimerDesListesLesCâblesVérifiésToolStripMenuItem, "SupprimerDesListesLesCâblesVérifiésToolStripMenuItem")
        '
        'TabPage_Insertion
        '
        Me.TabPage_Insertion.Controls.Add(Me.Labe100)
        Me.TabPage_Insertion.Controls.Add(Me.Button_Open_DWG)
        Me.TabPage_Insertion.Controls.Add(Me.Label4)
        Me.TabPage_Insertion.Controls.Add(Me.ToolStrip_Actualiser_Tableau_insertion)
        Me.TabPage_Insertion.Controls.Add(Me.TreeView_Liste)
        resources.ApplyResources(Me.TabPage_Insertion, "TabPage_Insertion")
        Me.TabPage_Insertion.Name = "TabPage_Insertion"
        Me.TabPage_Insertion.UseVisualStyleBackColor = True
        '
        'Labe100
        '
        resources.ApplyResources(Me.Labe100, "Labe100")
        Me.Labe100.Name = "Labe100"
        '
        'Button_Open_DWG
        '
        resources.ApplyResources(Me.Button_Open_DWG, "Button_Open_DWG")
        Me.Button_Open_DWG.Name = "Button_Open_DWG"
        Me.Button_Open_DWG.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'ToolStrip_Actualiser_Tableau_insertion
        '
        Me.ToolStrip_Actualiser_Tableau_insertion.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStrip_Actualiser_Tableau_insertion.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Actualiser_Tableau_insertion.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator9, Me.ToolStripButton5, Me.ToolStripSeparator11, Me.ToolStripDropDownButton1, Me.ToolStripSeparator12, Me.ToolStripDropDownButton2})
        resources.ApplyResources(Me.ToolStrip_Actualiser_Tableau_insertion, "ToolStrip_Actualiser_Tableau_insertion")
        Me.ToolStrip_Actualiser_Tableau_insertion.Name = "ToolStrip_Actualiser_Tableau_insertion"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Tag = "Actualiser tableau"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_insertion_etiquette_circuit, Me.ToolStripSeparator45, Me.ToolStripMenuItem11, Me.ToolStripSeparator14, Me.ToolStripMenuItem_Créer_groupe})
        Me.ToolStripDropDownButton1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'ToolStripMenuItem_insertion_etiquette_circuit
        '
        Me.ToolStripMenuItem_insertion_etiquette_circuit.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_insertion_etiquette_circuit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem_insertion_etiquette_circuit.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripMenuItem_insertion_etiquette_circuit, "ToolStripMenuItem_insertion_etiquette_circuit")
        Me.ToolStripMenuItem_insertion_etiquette_circuit.Name = "ToolStripMenuItem_insertion_etiquette_circuit"
        '
        'ToolStripSeparator45
        '
        Me.ToolStripSeparator45.Name = "ToolStripSeparator45"
        resources.ApplyResources(Me.ToolStripSeparator45, "ToolStripSeparator45")
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem11.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripMenuItem11, "ToolStripMenuItem11")
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        resources.ApplyResources(Me.ToolStripSeparator14, "ToolStripSeparator14")
        '
        'ToolStripMenuItem_Créer_groupe
        '
        Me.ToolStripMenuItem_Créer_groupe.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_Créer_groupe.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem_Créer_groupe.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripMenuItem_Créer_groupe, "ToolStripMenuItem_Créer_groupe")
        Me.ToolStripMenuItem_Créer_groupe.Name = "ToolStripMenuItem_Créer_groupe"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        resources.ApplyResources(Me.ToolStripSeparator12, "ToolStripSeparator12")
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_effacer_les_groupes_sans_etiquettes, Me.ToolStripMenuItem_effacer_sous_etiquette, Me.ToolStripSeparator46, Me.ToolStripMenuItem_Aligner_Etiquette})
        Me.ToolStripDropDownButton2.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton2, "ToolStripDropDownButton2")
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        '
        'ToolStripMenuItem_effacer_les_groupes_sans_etiquettes
        '
        Me.ToolStripMenuItem_effacer_les_groupes_sans_etiquettes.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_effacer_les_groupes_sans_etiquettes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem_effacer_les_groupes_sans_etiquettes.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripMenuItem_effacer_les_groupes_sans_etiquettes, "ToolStripMenuItem_effacer_les_groupes_sans_etiquettes")
        Me.ToolStripMenuItem_effacer_les_groupes_sans_etiquettes.Name = "ToolStripMenuItem_effacer_les_groupes_sans_etiquettes"
        '
        'ToolStripMenuItem_effacer_sous_etiquette
        '
        Me.ToolStripMenuItem_effacer_sous_etiquette.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_effacer_sous_etiquette.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem_effacer_sous_etiquette.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripMenuItem_effacer_sous_etiquette, "ToolStripMenuItem_effacer_sous_etiquette")
        Me.ToolStripMenuItem_effacer_sous_etiquette.Name = "ToolStripMenuItem_effacer_sous_etiquette"
        '
        'ToolStripSeparator46
        '
        Me.ToolStripSeparator46.Name = "ToolStripSeparator46"
        resources.ApplyResources(Me.ToolStripSeparator46, "ToolStripSeparator46")
        '
        'ToolStripMenuItem_Aligner_Etiquette
        '
        Me.ToolStripMenuItem_Aligner_Etiquette.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_Aligner_Etiquette.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem_Aligner_Etiquette.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripMenuItem_Aligner_Etiquette, "ToolStripMenuItem_Aligner_Etiquette")
        Me.ToolStripMenuItem_Aligner_Etiquette.Name = "ToolStripMenuItem_Aligner_Etiquette"
        '
        'TreeView_Liste
        '
        resources.ApplyResources(Me.TreeView_Liste, "TreeView_Liste")
        Me.TreeView_Liste.ContextMenuStrip = Me.ContextMenuStrip_Treeview_Liste_cable
        Me.TreeView_Liste.Name = "TreeView_Liste"
        '
        'ContextMenuStrip_Treeview_Liste_cable
        '
        Me.ContextMenuStrip_Treeview_Liste_cable.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InformationGroupeToolStripMenuItem, Me.ToolStripSeparator47, Me.ToolStripMenuItem_afficher_bloc, Me.ToolStripSeparator24, Me.ToolStripMenuItem_inserer_circuit_etiquette, Me.ToolStripMenuItem12, Me.ToolStripSeparator48, Me.SupprimerGroupeToolStripMenuItem})
        Me.ContextMenuStrip_Treeview_Liste_cable.Name = "ContextMenuStrip_nomenclature"
        resources.ApplyResources(Me.ContextMenuStrip_Treeview_Liste_cable, "ContextMenuStrip_Treeview_Liste_cable")
        '
        'InformationGroupeToolStripMenuItem
        '
        Me.InformationGroupeToolStripMenuItem.Name = "InformationGroupeToolStripMenuItem"
        resources.ApplyResources(Me.InformationGroupeToolStripMenuItem, "InformationGroupeToolStripMenuItem")
        '
        'ToolStripSeparator47
        '
        Me.ToolStripSeparator47.Name = "ToolStripSeparator47"
        resources.ApplyResources(Me.ToolStripSeparator47, "ToolStripSeparator47")
        '
        'ToolStripMenuItem_afficher_bloc
        '
        Me.ToolStripMenuItem_afficher_bloc.Name = "ToolStripMenuItem_afficher_bloc"
        resources.ApplyResources(Me.ToolStripMenuItem_afficher_bloc, "ToolStripMenuItem_afficher_bloc")
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        resources.ApplyResources(Me.ToolStripSeparator24, "ToolStripSeparator24")
        '
        'ToolStripMenuItem_inserer_circuit_etiquette
        '
        Me.ToolStripMenuItem_inserer_circuit_etiquette.Name = "ToolStripMenuItem_inserer_circuit_etiquette"
        resources.ApplyResources(Me.ToolStripMenuItem_inserer_circuit_etiquette, "ToolStripMenuItem_inserer_circuit_etiquette")
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        resources.ApplyResources(Me.ToolStripMenuItem12, "ToolStripMenuItem12")
        '
        'ToolStripSeparator48
        '
        Me.ToolStripSeparator48.Name = "ToolStripSeparator48"
        resources.ApplyResources(Me.ToolStripSeparator48, "ToolStripSeparator48")
        '
        'SupprimerGroupeToolStripMenuItem
        '
        Me.SupprimerGroupeToolStripMenuItem.Name = "SupprimerGroupeToolStripMenuItem"
        resources.ApplyResources(Me.SupprimerGroupeToolStripMenuItem, "SupprimerGroupeToolStripMenuItem")
        '
        'TabPage_Batiment
        '
        resources.ApplyResources(Me.TabPage_Batiment, "TabPage_Batiment")
        Me.TabPage_Batiment.Controls.Add(Me.Label180)
        Me.TabPage_Batiment.Controls.Add(Me.Label10)
        Me.TabPage_Batiment.Controls.Add(Me.DataGridView_Aligner_Etiquette)
        Me.TabPage_Batiment.Controls.Add(Me.Label9)
        Me.TabPage_Batiment.Controls.Add(Me.DataGridView_Axe)
        Me.TabPage_Batiment.Controls.Add(Me.Label170)
        Me.TabPage_Batiment.Controls.Add(Me.Label120)
        Me.TabPage_Batiment.Controls.Add(Me.Label2)
        Me.TabPage_Batiment.Controls.Add(Me.Label11)
        Me.TabPage_Batiment.Controls.Add(Me.DataGridView_Blocs)
        Me.TabPage_Batiment.Controls.Add(Me.TextBox_Echelle)
        Me.TabPage_Batiment.Controls.Add(Me.Label3)
        Me.TabPage_Batiment.Controls.Add(Me.Label15)
        Me.TabPage_Batiment.Controls.Add(Me.NumericUpDown_hauteur_bat)
        Me.TabPage_Batiment.Controls.Add(Me.Label13)
        Me.TabPage_Batiment.Controls.Add(Me.Label12)
        Me.TabPage_Batiment.Controls.Add(Me.DataGridView_Balise)
        Me.TabPage_Batiment.Name = "TabPage_Batiment"
        Me.TabPage_Batiment.UseVisualStyleBackColor = True
        '
        'Label180
        '
        resources.ApplyResources(Me.Label180, "Label180")
        Me.Label180.Name = "Label180"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'DataGridView_Aligner_Etiquette
        '
        Me.DataGridView_Aligner_Etiquette.AllowUserToAddRows = False
        Me.DataGridView_Aligner_Etiquette.AllowUserToDeleteRows = False
        Me.DataGridView_Aligner_Etiquette.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Aligner_Etiquette.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Aligner_Handle, Me.Column_Aligner_Point_sur_laxe, Me.Column_Aligner_Position_Bloc_X, Me.Column_Aligner_Position_Bloc_Y, Me.Column_Aligner_Position_X})
        resources.ApplyResources(Me.DataGridView_Aligner_Etiquette, "DataGridView_Aligner_Etiquette")
        Me.DataGridView_Aligner_Etiquette.Name = "DataGridView_Aligner_Etiquette"
        Me.DataGridView_Aligner_Etiquette.ReadOnly = True
        '
        'Column_Aligner_Handle
        '
        resources.ApplyResources(Me.Column_Aligner_Handle, "Column_Aligner_Handle")
        Me.Column_Aligner_Handle.Name = "Column_Aligner_Handle"
        Me.Column_Aligner_Handle.ReadOnly = True
        '
        'Column_Aligner_Point_sur_laxe
        '
        resources.ApplyResources(Me.Column_Aligner_Point_sur_laxe, "Column_Aligner_Point_sur_laxe")
        Me.Column_Aligner_Point_sur_laxe.Name = "Column_Aligner_Point_sur_laxe"
        Me.Column_Aligner_Point_sur_laxe.ReadOnly = True
        '
        'Column_Aligner_Position_Bloc_X
        '
        resources.ApplyResources(Me.Column_Aligner_Position_Bloc_X, "Column_Aligner_Position_Bloc_X")
        Me.Column_Aligner_Position_Bloc_X.Name = "Column_Aligner_Position_Bloc_X"
        Me.Column_Aligner_Position_Bloc_X.ReadOnly = True
        '
        'Column_Aligner_Position_Bloc_Y
        '
        resources.ApplyResources(Me.Column_Aligner_Position_Bloc_Y, "Column_Aligner_Position_Bloc_Y")
        Me.Column_Aligner_Position_Bloc_Y.Name = "Column_Aligner_Position_Bloc_Y"
        Me.Column_Aligner_Position_Bloc_Y.ReadOnly = True
        '
        'Column_Aligner_Position_X
        '
        resources.ApplyResources(Me.Column_Aligner_Position_X, "Column_Aligner_Position_X")
        Me.Column_Aligner_Position_X.Name = "Column_Aligner_Position_X"
        Me.Column_Aligner_Position_X.ReadOnly = True
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'DataGridView_Axe
        '
        Me.DataGridView_Axe.AllowUserToAddRows = False
        Me.DataGridView_Axe.AllowUserToDeleteRows = False
        Me.DataGridView_Axe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Axe.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Axe_Point, Me.Column_Axe_Distance})
        resources.ApplyResources(Me.DataGridView_Axe, "DataGridView_Axe")
        Me.DataGridView_Axe.Name = "DataGridView_Axe"
        Me.DataGridView_Axe.ReadOnly = True
        '
        'Column_Axe_Point
        '
        resources.ApplyResources(Me.Column_Axe_Point, "Column_Axe_Point")
        Me.Column_Axe_Point.Name = "Column_Axe_Point"
        Me.Column_Axe_Point.ReadOnly = True
        '
        'Column_Axe_Distance
        '
        resources.ApplyResources(Me.Column_Axe_Distance, "Column_Axe_Distance")
        Me.Column_Axe_Distance.Name = "Column_Axe_Distance"
        Me.Column_Axe_Distance.ReadOnly = True
        '
        'Label170
        '
        resources.ApplyResources(Me.Label170, "Label170")
        Me.Label170.Name = "Label170"
        '
        'Label120
        '
        resources.ApplyResources(Me.Label120, "Label120")
        Me.Label120.Name = "Label120"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'DataGridView_Blocs
        '
        Me.DataGridView_Blocs.AllowUserToAddRows = False
        Me.DataGridView_Blocs.AllowUserToDeleteRows = False
        Me.DataGridView_Blocs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Blocs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_LONG, Me.Column_BLOC_HANDLE, Me.Column_Position_X, Me.Column_Position_Y, Me.Column_Position, Me.Column_TENANT, Me.Column_DISTANCE})
        resources.ApplyResources(Me.DataGridView_Blocs, "DataGridView_Blocs")
        Me.DataGridView_Blocs.Name = "DataGridView_Blocs"
        Me.DataGridView_Blocs.ReadOnly = True
        '
        'Column_LONG
        '
        resources.ApplyResources(Me.Column_LONG, "Column_LONG")
        Me.Column_LONG.Name = "Column_LONG"
        Me.Column_LONG.ReadOnly = True
        '
        'Column_BLOC_HANDLE
        '
        resources.ApplyResources(Me.Column_BLOC_HANDLE, "Column_BLOC_HANDLE")
        Me.Column_BLOC_HANDLE.Name = "Column_BLOC_HANDLE"
        Me.Column_BLOC_HANDLE.ReadOnly = True
        '
        'Column_Position_X
        '
        resources.ApplyResources(Me.Column_Position_X, "Column_Position_X")
        Me.Column_Position_X.Name = "Column_Position_X"
        Me.Column_Position_X.ReadOnly = True
        '
        'Column_Position_Y
        '
        resources.ApplyResources(Me.Column_Position_Y, "Column_Position_Y")
        Me.Column_Position_Y.Name = "Column_Position_Y"
        Me.Column_Position_Y.ReadOnly = True
        '
        'Column_Position
        '
        resources.ApplyResources(Me.Column_Position, "Column_Position")
        Me.Column_Position.Name = "Column_Position"
        Me.Column_Position.ReadOnly = True
        '
        'Column_TENANT
        '
        resources.ApplyResources(Me.Column_TENANT, "Column_TENANT")
        Me.Column_TENANT.Name = "Column_TENANT"
        Me.Column_TENANT.ReadOnly = True
        '
        'Column_DISTANCE
        '
        resources.ApplyResources(Me.Column_DISTANCE, "Column_DISTANCE")
        Me.Column_DISTANCE.Name = "Column_DISTANCE"
        Me.Column_DISTANCE.ReadOnly = True
        '
        'TextBox_Echelle
        '
        resources.ApplyResources(Me.TextBox_Echelle, "TextBox_Echelle")
        Me.TextBox_Echelle.Name = "TextBox_Echelle"
        Me.TextBox_Echelle.ReadOnly = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'NumericUpDown_hauteur_bat
        '
        Me.NumericUpDown_hauteur_bat.DecimalPlaces = 2
        resources.ApplyResources(Me.NumericUpDown_hauteur_bat, "NumericUpDown_hauteur_bat")
        Me.NumericUpDown_hauteur_bat.Name = "NumericUpDown_hauteur_bat"
        Me.NumericUpDown_hauteur_bat.ReadOnly = True
        Me.NumericUpDown_hauteur_bat.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'DataGridView_Balise
        '
        Me.DataGridView_Balise.AllowUserToAddRows = False
        Me.DataGridView_Balise.AllowUserToDeleteRows = False
        Me.DataGridView_Balise.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Balise.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Balise_Handle, Me.Column_Balise_Position_X, Me.Column_Balise_Position_Y, Me.Column_Balise_Tenant, Me.Column_Balise_Distance, Me.Column_Balise_Long})
        resources.ApplyResources(Me.DataGridView_Balise, "DataGridView_Balise")
        Me.DataGridView_Balise.Name = "DataGridView_Balise"
        Me.DataGridView_Balise.ReadOnly = True
        '
        'Column_Balise_Handle
        '
        resources.ApplyResources(Me.Column_Balise_Handle, "Column_Balise_Handle")
        Me.Column_Balise_Handle.Name = "Column_Balise_Handle"
        Me.Column_Balise_Handle.ReadOnly = True
        '
        'Column_Balise_Position_X
        '
        resources.ApplyResources(Me.Column_Balise_Position_X, "Column_Balise_Position_X")
        Me.Column_Balise_Position_X.Name = "Column_Balise_Position_X"
        Me.Column_Balise_Position_X.ReadOnly = True
        '
        'Column_Balise_Position_Y
        '
        resources.ApplyResources(Me.Column_Balise_Position_Y, "Column_Balise_Position_Y")
        Me.Column_Balise_Position_Y.Name = "Column_Balise_Position_Y"
        Me.Column_Balise_Position_Y.ReadOnly = True
        '
        'Column_Balise_Tenant
        '
        resources.ApplyResources(Me.Column_Balise_Tenant, "Column_Balise_Tenant")
        Me.Column_Balise_Tenant.Name = "Column_Balise_Tenant"
        Me.Column_Balise_Tenant.ReadOnly = True
        '
        'Column_Balise_Distance
        '
        resources.ApplyResources(Me.Column_Balise_Distance, "Column_Balise_Distance")
        Me.Column_Balise_Distance.Name = "Column_Balise_Distance"
        Me.Column_Balise_Distance.ReadOnly = True
        '
        'Column_Balise_Long
        '
        resources.ApplyResources(Me.Column_Balise_Long, "Column_Balise_Long")
        Me.Column_Balise_Long.Name = "Column_Balise_Long"
        Me.Column_Balise_Long.ReadOnly = True
        '
        'TabPage_Nomenclature
        '
        Me.TabPage_Nomenclature.Controls.Add(Me.DataGridView_Nomenclature)
        Me.TabPage_Nomenclature.Controls.Add(Me.ToolStrip_Nomenclature)
        resources.ApplyResources(Me.TabPage_Nomenclature, "TabPage_Nomenclature")
        Me.TabPage_Nomenclature.Name = "TabPage_Nomenclature"
        Me.TabPage_Nomenclature.UseVisualStyleBackColor = True
        '
        'DataGridView_Nomenclature
        '
        Me.DataGridView_Nomenclature.AllowUserToAddRows = False
        Me.DataGridView_Nomenclature.AllowUserToOrderColumns = True
        Me.DataGridView_Nomenclature.AllowUserToResizeRows = False
        Me.DataGridView_Nomenclature.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridView_Nomenclature.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Nomenclature.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Nom_Bloc, Me.Column_IMAGE, Me.Column_Nomenclature_Description, Me.Column_Nomenclature_Description_Visible, Me.Column_Quantité, Me.Column_Block_Dyn_Visiblite, Me.Column_Block_Reference, Me.Column_Quantité_Attribut, Me.Column_Att_Quantite, Me.Column_Att_Reference, Me.Column_HANDLE, Me.Fabricant, Me.REFERENCE})
        Me.DataGridView_Nomenclature.ContextMenuStrip = Me.ContextMenuStrip_nomenclature
        resources.ApplyResources(Me.DataGridView_Nomenclature, "DataGridView_Nomenclature")
        Me.DataGridView_Nomenclature.Name = "DataGridView_Nomenclature"
        Me.DataGridView_Nomenclature.RowHeadersVisible = False
        Me.DataGridView_Nomenclature.RowTemplate.Height = 75
        '
        'Column_Nom_Bloc
        '
        Me.Column_Nom_Bloc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Column_Nom_Bloc, "Column_Nom_Bloc")
        Me.Column_Nom_Bloc.Name = "Column_Nom_Bloc"
        Me.Column_Nom_Bloc.ReadOnly = True
        Me.Column_Nom_Bloc.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Column_IMAGE
        '
        Me.Column_IMAGE.FillWeight = 155.0!
        resources.ApplyResources(Me.Column_IMAGE, "Column_IMAGE")
        Me.Column_IMAGE.Image = CType(resources.GetObject("Column_IMAGE.Image"), System.Drawing.Image)
        Me.Column_IMAGE.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column_IMAGE.Name = "Column_IMAGE"
        '
        'Column_Nomenclature_Description
        '
        Me.Column_Nomenclature_Description.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.Column_Nomenclature_Description, "Column_Nomenclature_Description")
        Me.Column_Nomenclature_Description.Name = "Column_Nomenclature_Description"
        '
        'Column_Nomenclature_Description_Visible
        '
        resources.ApplyResources(Me.Column_Nomenclature_Description_Visible, "Column_Nomenclature_Description_Visible")
        Me.Column_Nomenclature_Description_Visible.Name = "Column_Nomenclature_Description_Visible"
        '
        'Column_Quantité
        '
        Me.Column_Quantité.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        resources.ApplyResources(Me.Column_Quantité, "Column_Quantité")
        Me.Column_Quantité.Name = "Column_Quantité"
        '
        'Column_Block_Dyn_Visiblite
        '
        resources.ApplyResources(Me.Column_Block_Dyn_Visiblite, "Column_Block_Dyn_Visiblite")
        Me.Column_Block_Dyn_Visiblite.Name = "Column_Block_Dyn_Visiblite"
        '
        'Column_Block_Reference
        '
        resources.ApplyResources(Me.Column_Block_Reference, "Column_Block_Reference")
        Me.Column_Block_Reference.Name = "Column_Block_Reference"
        '
        'Column_Quantité_Attribut
        '
        resources.ApplyResources(Me.Column_Quantité_Attribut, "Column_Quantité_Attribut")
        Me.Column_Quantité_Attribut.Name = "Column_Quantité_Attribut"
        '
        'Column_Att_Quantite
        '
        resources.ApplyResources(Me.Column_Att_Quantite, "Column_Att_Quantite")
        Me.Column_Att_Quantite.Name = "Column_Att_Quantite"
        '
        'Column_Att_Reference
        '
        resources.ApplyResources(Me.Column_Att_Reference, "Column_Att_Reference")
        Me.Column_Att_Reference.Name = "Column_Att_Reference"
        '
        'Column_HANDLE
        '
        resources.ApplyResources(Me.Column_HANDLE, "Column_HANDLE")
        Me.Column_HANDLE.Name = "Column_HANDLE"
        '
        'Fabricant
        '
        resources.ApplyResources(Me.Fabricant, "Fabricant")
        Me.Fabricant.Name = "Fabricant"
        '
        'REFERENCE
        '
        resources.ApplyResources(Me.REFERENCE, "REFERENCE")
        Me.REFERENCE.Name = "REFERENCE"
        '
        'ContextMenuStrip_nomenclature
        '
        Me.ContextMenuStrip_nomenclature.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip_nomenclature.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AfficherBlocToolStripMenuItem, Me.SupprimerToolStripMenuItem, Me.ToolStripSeparator59, Me.CopierToolStripMenuItem2, Me.CollerToolStripMenuItem2})
        Me.ContextMenuStrip_nomenclature.Name = "ContextMenuStrip_nomenclature"
        resources.ApplyResources(Me.ContextMenuStrip_nomenclature, "ContextMenuStrip_nomenclature")
        '
        'AfficherBlocToolStripMenuItem
        '
        Me.AfficherBlocToolStripMenuItem.Name = "AfficherBlocToolStripMenuItem"
        resources.ApplyResources(Me.AfficherBlocToolStripMenuItem, "AfficherBlocToolStripMenuItem")
        '
        'SupprimerToolStripMenuItem
        '
        Me.SupprimerToolStripMenuItem.Name = "SupprimerToolStripMenuItem"
        resources.ApplyResources(Me.SupprimerToolStripMenuItem, "SupprimerToolStripMenuItem")
        '
        'ToolStripSeparator59
        '
        Me.ToolStripSeparator59.Name = "ToolStripSeparator59"
        resources.ApplyResources(Me.ToolStripSeparator59, "ToolStripSeparator59")
        '
        'CopierToolStripMenuItem2
        '
        Me.CopierToolStripMenuItem2.Name = "CopierToolStripMenuItem2"
        resources.ApplyResources(Me.CopierToolStripMenuItem2, "CopierToolStripMenuItem2")
        '
        'CollerToolStripMenuItem2
        '
        Me.CollerToolStripMenuItem2.Name = "CollerToolStripMenuItem2"
        resources.ApplyResources(Me.CollerToolStripMenuItem2, "CollerToolStripMenuItem2")
        '
        'ToolStrip_Nomenclature
        '
        Me.ToolStrip_Nomenclature.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStrip_Nomenclature.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Nomenclature.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip_Nomenclature.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator51, Me.ToolStripButton_Nomenclature_UP, Me.ToolStripButton_Nomenclature_DOWN, Me.ToolStripSeparator52, Me.ToolStripButton_mise_a_jour, Me.ToolStripSeparator53, Me.ToolStripDropDownButton4, Me.ToolStripSeparator54, Me.ToolStripDropDownButton5, Me.ToolStripSeparator55, Me.ToolStripDropDownButton13, Me.ToolStripSeparator58, Me.ToolStripDropDownButton12, Me.ToolStripSeparator57, Me.ToolStripDropDownButton14, Me.ToolStripDropDownButton6, Me.ToolStripSeparator56})
        resources.ApplyResources(Me.ToolStrip_Nomenclature, "ToolStrip_Nomenclature")
        Me.ToolStrip_Nomenclature.Name = "ToolStrip_Nomenclature"
        '
        'ToolStripSeparator51
        '
        Me.ToolStripSeparator51.Name = "ToolStripSeparator51"
        resources.ApplyResources(Me.ToolStripSeparator51, "ToolStripSeparator51")
        '
        'ToolStripButton_Nomenclature_UP
        '
        Me.ToolStripButton_Nomenclature_UP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_Nomenclature_UP, "ToolStripButton_Nomenclature_UP")
        Me.ToolStripButton_Nomenclature_UP.Name = "ToolStripButton_Nomenclature_UP"
        '
        'ToolStripButton_Nomenclature_DOWN
        '
        Me.ToolStripButton_Nomenclature_DOWN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_Nomenclature_DOWN, "ToolStripButton_Nomenclature_DOWN")
        Me.ToolStripButton_Nomenclature_DOWN.Name = "ToolStripButton_Nomenclature_DOWN"
        '
        'ToolStripSeparator52
        '
        Me.ToolStripSeparator52.Name = "ToolStripSeparator52"
        resources.ApplyResources(Me.ToolStripSeparator52, "ToolStripSeparator52")
        '
        'ToolStripButton_mise_a_jour
        '
        Me.ToolStripButton_mise_a_jour.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripButton_mise_a_jour, "ToolStripButton_mise_a_jour")
        Me.ToolStripButton_mise_a_jour.Name = "ToolStripButton_mise_a_jour"
        Me.ToolStripButton_mise_a_jour.Tag = "Actualiser tableau"
        '
        'ToolStripSeparator53
        '
        Me.ToolStripSeparator53.Name = "ToolStripSeparator53"
        resources.ApplyResources(Me.ToolStripSeparator53, "ToolStripSeparator53")
        '
        'ToolStripDropDownButton4
        '
        Me.ToolStripDropDownButton4.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripDropDownButton4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_NOMENCLATURE_INSERER, Me.ToolStripMenuItem_inserer_legende})
        Me.ToolStripDropDownButton4.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton4, "ToolStripDropDownButton4")
        Me.ToolStripDropDownButton4.Name = "ToolStripDropDownButton4"
        '
        'ToolStripMenuItem_NOMENCLATURE_INSERER
        '
        Me.ToolStripMenuItem_NOMENCLATURE_INSERER.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_NOMENCLATURE_INSERER.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripMenuItem_NOMENCLATURE_INSERER, "ToolStripMenuItem_NOMENCLATURE_INSERER")
        Me.ToolStripMenuItem_NOMENCLATURE_INSERER.Name = "ToolStripMenuItem_NOMENCLATURE_INSERER"
        '
        'ToolStripMenuItem_inserer_legende
        '
        Me.ToolStripMenuItem_inserer_legende.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_inserer_legende.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripMenuItem_inserer_legende, "ToolStripMenuItem_inserer_legende")
        Me.ToolStripMenuItem_inserer_legende.Name = "ToolStripMenuItem_inserer_legende"
        '
        'ToolStripSeparator54
        '
        Me.ToolStripSeparator54.Name = "ToolStripSeparator54"
        resources.ApplyResources(Me.ToolStripSeparator54, "ToolStripSeparator54")
        '
        'ToolStripDropDownButton5
        '
        Me.ToolStripDropDownButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_Mise_a_jour})
        Me.ToolStripDropDownButton5.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton5, "ToolStripDropDownButton5")
        Me.ToolStripDropDownButton5.Name = "ToolStripDropDownButton5"
        Me.ToolStripDropDownButton5.Tag = "Mise à jour de la nomenclature insérée dans votre dessin DWG"
        '
        'ToolStripMenuItem_Mise_a_jour
        '
        Me.ToolStripMenuItem_Mise_a_jour.Name = "ToolStripMenuItem_Mise_a_jour"
        resources.ApplyResources(Me.ToolStripMenuItem_Mise_a_jour, "ToolStripMenuItem_Mise_a_jour")
        Me.ToolStripMenuItem_Mise_a_jour.Tag = ""
        '
        'ToolStripSeparator55
        '
        Me.ToolStripSeparator55.Name = "ToolStripSeparator55"
        resources.ApplyResources(Me.ToolStripSeparator55, "ToolStripSeparator55")
        '
        'ToolStripDropDownButton13
        '
        Me.ToolStripDropDownButton13.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_Afficher_images, Me.ToolStripMenuItem_MAJ_IMAGES})
        Me.ToolStripDropDownButton13.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton13, "ToolStripDropDownButton13")
        Me.ToolStripDropDownButton13.Name = "ToolStripDropDownButton13"
        '
        'ToolStripMenuItem_Afficher_images
        '
        Me.ToolStripMenuItem_Afficher_images.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_Afficher_images.Checked = True
        Me.ToolStripMenuItem_Afficher_images.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem_Afficher_images.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_Afficher_images.Name = "ToolStripMenuItem_Afficher_images"
        resources.ApplyResources(Me.ToolStripMenuItem_Afficher_images, "ToolStripMenuItem_Afficher_images")
        '
        'ToolStripMenuItem_MAJ_IMAGES
        '
        Me.ToolStripMenuItem_MAJ_IMAGES.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_MAJ_IMAGES.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripMenuItem_MAJ_IMAGES, "ToolStripMenuItem_MAJ_IMAGES")
        Me.ToolStripMenuItem_MAJ_IMAGES.Name = "ToolStripMenuItem_MAJ_IMAGES"
        '
        'ToolStripSeparator58
        '
        Me.ToolStripSeparator58.Name = "ToolStripSeparator58"
        resources.ApplyResources(Me.ToolStripSeparator58, "ToolStripSeparator58")
        '
        'ToolStripDropDownButton12
        '
        Me.ToolStripDropDownButton12.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripDropDownButton12.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_NOMENCLATURE_Exporter_vers_excel, Me.ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende, Me.ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature})
        Me.ToolStripDropDownButton12.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton12, "ToolStripDropDownButton12")
        Me.ToolStripDropDownButton12.Name = "ToolStripDropDownButton12"
        '
        'ToolStripMenuItem_NOMENCLATURE_Exporter_vers_excel
        '
        Me.ToolStripMenuItem_NOMENCLATURE_Exporter_vers_excel.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_NOMENCLATURE_Exporter_vers_excel.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripMenuItem_NOMENCLATURE_Exporter_vers_excel, "ToolStripMenuItem_NOMENCLATURE_Exporter_vers_excel")
        Me.ToolStripMenuItem_NOMENCLATURE_Exporter_vers_excel.Name = "ToolStripMenuItem_NOMENCLATURE_Exporter_vers_excel"
        '
        'ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende
        '
        Me.ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende, "ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende")
        Me.ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende.Name = "ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende"
        '
        'ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature
        '
        Me.ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature, "ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature")
        Me.ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature.Name = "ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature"
        '
        'ToolStripSeparator57
        '
        Me.ToolStripSeparator57.Name = "ToolStripSeparator57"
        resources.ApplyResources(Me.ToolStripSeparator57, "ToolStripSeparator57")
        '
        'ToolStripDropDownButton14
        '
        Me.ToolStripDropDownButton14.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_ajouter_etude_elec, Me.ToolStripMenuItem_Ajouter_une_colonne})
        Me.ToolStripDropDownButton14.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton14, "ToolStripDropDownButton14")
        Me.ToolStripDropDownButton14.Name = "ToolStripDropDownButton14"
        '
        'ToolStripMenuItem_ajouter_etude_elec
        '
        Me.ToolStripMenuItem_ajouter_etude_elec.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_ajouter_etude_elec.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_ajouter_etude_elec.Name = "ToolStripMenuItem_ajouter_etude_elec"
        resources.ApplyResources(Me.ToolStripMenuItem_ajouter_etude_elec, "ToolStripMenuItem_ajouter_etude_elec")
        '
        'ToolStripMenuItem_Ajouter_une_colonne
        '
        Me.ToolStripMenuItem_Ajouter_une_colonne.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_Ajouter_une_colonne.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_Ajouter_une_colonne.Name = "ToolStripMenuItem_Ajouter_une_colonne"
        resources.ApplyResources(Me.ToolStripMenuItem_Ajouter_une_colonne, "ToolStripMenuItem_Ajouter_une_colonne")
        '
        'ToolStripDropDownButton6
        '
        Me.ToolStripDropDownButton6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_NOVA, Me.ToolStripMenuItem_importer_seuelement_bloc_visible, Me.ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description, Me.ToolStripMenuItem_effacer_calque, Me.ToolStripMenuItem_NOMENCLATURE_Importer_description_bloc_depuis_excel})
        Me.ToolStripDropDownButton6.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.ToolStripDropDownButton6, "ToolStripDropDownButton6")
        Me.ToolStripDropDownButton6.Name = "ToolStripDropDownButton6"
        '
        'ToolStripMenuItem_NOVA
        '
        Me.ToolStripMenuItem_NOVA.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_NOVA.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_NOVA.Name = "ToolStripMenuItem_NOVA"
        resources.ApplyResources(Me.ToolStripMenuItem_NOVA, "ToolStripMenuItem_NOVA")
        '
        'ToolStripMenuItem_importer_seuelement_bloc_visible
        '
        Me.ToolStripMenuItem_importer_seuelement_bloc_visible.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_importer_seuelement_bloc_visible.Checked = True
        Me.ToolStripMenuItem_importer_seuelement_bloc_visible.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem_importer_seuelement_bloc_visible.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_importer_seuelement_bloc_visible.Name = "ToolStripMenuItem_importer_seuelement_bloc_visible"
        resources.ApplyResources(Me.ToolStripMenuItem_importer_seuelement_bloc_visible, "ToolStripMenuItem_importer_seuelement_bloc_visible")
        '
        'ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description
        '
        Me.ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description.Name = "ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description"
        resources.ApplyResources(Me.ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description, "ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description")
        '
        'ToolStripMenuItem_effacer_calque
        '
        Me.ToolStripMenuItem_effacer_calque.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_effacer_calque.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_effacer_calque.Name = "ToolStripMenuItem_effacer_calque"
        resources.ApplyResources(Me.ToolStripMenuItem_effacer_calque, "ToolStripMenuItem_effacer_calque")
        '
        'ToolStripMenuItem_NOMENCLATURE_Importer_description_bloc_depuis_excel
        '
        Me.ToolStripMenuItem_NOMENCLATURE_Importer_description_bloc_depuis_excel.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripMenuItem_NOMENCLATURE_Importer_description_bloc_depuis_excel.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripMenuItem_NOMENCLATURE_Importer_description_bloc_depuis_excel.Name = "ToolStripMenuItem_NOMENCLATURE_Importer_description_bloc_depuis_excel"
        resources.ApplyResources(Me.ToolStripMenuItem_NOMENCLATURE_Importer_description_bloc_depuis_excel, "ToolStripMenuItem_NOMENCLATURE_Importer_description_bloc_depuis_excel")
        '
        'ToolStripSeparator56
        '
        Me.ToolStripSeparator56.Name = "ToolStripSeparator56"
        resources.ApplyResources(Me.ToolStripSeparator56, "ToolStripSeparator56")
        '
        'ContextMenuStrip_Attriuts
        '
        Me.ContextMenuStrip_Attriuts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_afficher_bloc_attributs, Me.ToolStripMenuItem_ATTRIBUTS_supprimer_liste, Me.ToolStripSeparator39, Me.CopierToolStripMenuItem, Me.CollerToolStripMenuItem})
        Me.ContextMenuStrip_Attriuts.Name = "ContextMenuStrip_nomenclature"
        resources.ApplyResources(Me.ContextMenuStrip_Attriuts, "ContextMenuStrip_Attriuts")
        '
        'ToolStripMenuItem_afficher_bloc_attributs
        '
        Me.ToolStripMenuItem_afficher_bloc_attributs.Name = "ToolStripMenuItem_afficher_bloc_attributs"
        resources.ApplyResources(Me.ToolStripMenuItem_afficher_bloc_attributs, "ToolStripMenuItem_afficher_bloc_attributs")
        '
        'ToolStripMenuItem_ATTRIBUTS_supprimer_liste
        '
        Me.ToolStripMenuItem_ATTRIBUTS_supprimer_liste.Name = "ToolStripMenuItem_ATTRIBUTS_supprimer_liste"
        resources.ApplyResources(Me.ToolStripMenuItem_ATTRIBUTS_supprimer_liste, "ToolStripMenuItem_ATTRIBUTS_supprimer_liste")
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        resources.ApplyResources(Me.ToolStripSeparator39, "ToolStripSeparator39")
        '
        'CopierToolStripMenuItem
        '
        Me.CopierToolStripMenuItem.Name = "CopierToolStripMenuItem"
        resources.ApplyResources(Me.CopierToolStripMenuItem, "CopierToolStripMenuItem")
        '
        'CollerToolStripMenuItem
        '
        Me.CollerToolStripMenuItem.Name = "CollerToolStripMenuItem"
        resources.ApplyResources(Me.CollerToolStripMenuItem, "CollerToolStripMenuItem")
        '
        'OpenFileDialog_Excel
        '
        resources.ApplyResources(Me.OpenFileDialog_Excel, "OpenFileDialog_Excel")
        '
        'SaveFileDialog_Excel
        '
        resources.ApplyResources(Me.SaveFileDialog_Excel, "SaveFileDialog_Excel")
        '
        'SaveFileDialog_DWG
        '
        resources.ApplyResources(Me.SaveFileDialog_DWG, "SaveFileDialog_DWG")
        '
        'SaveFileDialog_Excel_XLSX
        '
        resources.ApplyResources(Me.SaveFileDialog_Excel_XLSX, "SaveFileDialog_Excel_XLSX")
        '
        'OpenFileDialog_Excel_XLSX
        '
        resources.ApplyResources(Me.OpenFileDialog_Excel_XLSX, "OpenFileDialog_Excel_XLSX")
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.FillWeight = 155.0!
        resources.ApplyResources(Me.DataGridViewImageColumn1, "DataGridViewImageColumn1")
        Me.DataGridViewImageColumn1.Image = My.Resources.Resources.appareil1
        Me.DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        '
        'Timer_USB
        '
        Me.Timer_USB.Interval = 100000
        '
        'SaveFileDialog_WORD
        '
        resources.ApplyResources(Me.SaveFileDialog_WORD, "SaveFileDialog_WORD")
        '
        'Form_DRANERO_BrasaNix
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer_DWG)
        Me.Controls.Add(Me.ToolStrip_Icones)
        Me.Controls.Add(Me.ToolStrip_Texte_haut)
        Me.Name = "Form_DRANERO_BrasaNix"
        CType(Me.DataGridView_Carnet_Cables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip_carnet_de_cables.ResumeLayout(False)
        Me.ToolStrip_Texte_haut.ResumeLayout(False)
        Me.ToolStrip_Texte_haut.PerformLayout()
        Me.ToolStrip_Icones.ResumeLayout(False)
        Me.ToolStrip_Icones.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer_DWG.Panel1.ResumeLayout(False)
        Me.SplitContainer_DWG.Panel1.PerformLayout()
        Me.SplitContainer_DWG.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer_DWG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer_DWG.ResumeLayout(False)
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.StatusStrip_Présentations.ResumeLayout(False)
        Me.StatusStrip_Présentations.PerformLayout()
        Me.TabControl_Applications.ResumeLayout(False)
        Me.TabPage_Aide_Licence.ResumeLayout(False)
        Me.TabPage_Aide_Licence.PerformLayout()
        Me.TabPage_Carnet_Cables.ResumeLayout(False)
        Me.TabPage_Carnet_Cables.PerformLayout()
        Me.ToolStrip_Carnet_de_cable.ResumeLayout(False)
        Me.ToolStrip_Carnet_de_cable.PerformLayout()
        Me.TabPage_Verification.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ToolStrip_ouvrir_paln_verif.ResumeLayout(False)
        Me.ToolStrip_ouvrir_paln_verif.PerformLayout()
        CType(Me.DataGridView_Verification, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip_Schema.ResumeLayout(False)
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.TabPage_Insertion.ResumeLayout(False)
        Me.TabPage_Insertion.PerformLayout()
        Me.ToolStrip_Actualiser_Tableau_insertion.ResumeLayout(False)
        Me.ToolStrip_Actualiser_Tableau_insertion.PerformLayout()
        Me.ContextMenuStrip_Treeview_Liste_cable.ResumeLayout(False)
        Me.TabPage_Batiment.ResumeLayout(False)
        Me.TabPage_Batiment.PerformLayout()
        CType(Me.DataGridView_Aligner_Etiquette, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_Axe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_Blocs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_hauteur_bat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_Balise, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Nomenclature.ResumeLayout(False)
        Me.TabPage_Nomenclature.PerformLayout()
        CType(Me.DataGridView_Nomenclature, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip_nomenclature.ResumeLayout(False)
        Me.ToolStrip_Nomenclature.ResumeLayout(False)
        Me.ToolStrip_Nomenclature.PerformLayout()
        Me.ContextMenuStrip_Attriuts.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
