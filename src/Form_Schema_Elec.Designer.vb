<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Schema_Elec
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView_Départs = New System.Windows.Forms.DataGridView()
        Me.HANDLE_DEPART = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HANDLE_PROTECTION = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HANDLE_ACCESSOIRE_PROTECTION = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HANDLE_APRES_PROT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HANDLE_RACCORDEMENT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HANDLE_AMONT_RAC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NOM_DEPART = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DESCRIPTION = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TYPE_CABLE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CABLE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PUISSANCE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LONGUEUR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Depart_type_Protection = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Reference = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Depart_Calibre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COMMENTAIRE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TYPE_PROTECTION = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.PROTECTION = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.REPERE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.INTENSITE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DIFFERENTIEL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TYPE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AMONT_RAC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.APRES_PROT = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.REPERE_APRES_PROT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ACCESSOIRE_PROTECTION = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.REPERE_ACCESSOIRE_PROTECTION = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RACCORDEMENT = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.REPERE_RACCORDEMENT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridView_Départs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView_Départs
        '
        Me.DataGridView_Départs.AllowDrop = True
        Me.DataGridView_Départs.AllowUserToAddRows = False
        Me.DataGridView_Départs.AllowUserToDeleteRows = False
        Me.DataGridView_Départs.AllowUserToResizeRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.LightSkyBlue
        Me.DataGridView_Départs.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView_Départs.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView_Départs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridView_Départs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Départs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.HANDLE_DEPART, Me.HANDLE_PROTECTION, Me.HANDLE_ACCESSOIRE_PROTECTION, Me.HANDLE_APRES_PROT, Me.HANDLE_RACCORDEMENT, Me.HANDLE_AMONT_RAC, Me.NOM_DEPART, Me.DESCRIPTION, Me.TYPE_CABLE, Me.CABLE, Me.PUISSANCE, Me.LONGUEUR, Me.Column_Depart_type_Protection, Me.Column_Reference, Me.Column_Depart_Calibre, Me.COMMENTAIRE, Me.TYPE_PROTECTION, Me.PROTECTION, Me.REPERE, Me.INTENSITE, Me.DIFFERENTIEL, Me.TYPE, Me.AMONT_RAC, Me.APRES_PROT, Me.REPERE_APRES_PROT, Me.ACCESSOIRE_PROTECTION, Me.REPERE_ACCESSOIRE_PROTECTION, Me.RACCORDEMENT, Me.REPERE_RACCORDEMENT})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView_Départs.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridView_Départs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_Départs.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView_Départs.Name = "DataGridView_Départs"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView_Départs.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridView_Départs.RowHeadersVisible = False
        Me.DataGridView_Départs.Size = New System.Drawing.Size(899, 422)
        Me.DataGridView_Départs.TabIndex = 2
        '
        'HANDLE_DEPART
        '
        Me.HANDLE_DEPART.Frozen = True
        Me.HANDLE_DEPART.HeaderText = "HANDLE_DEPART"
        Me.HANDLE_DEPART.Name = "HANDLE_DEPART"
        Me.HANDLE_DEPART.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.HANDLE_DEPART.Visible = False
        '
        'HANDLE_PROTECTION
        '
        Me.HANDLE_PROTECTION.Frozen = True
        Me.HANDLE_PROTECTION.HeaderText = "HANDLE_PROTECTION"
        Me.HANDLE_PROTECTION.Name = "HANDLE_PROTECTION"
        Me.HANDLE_PROTECTION.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.HANDLE_PROTECTION.Visible = False
        '
        'HANDLE_ACCESSOIRE_PROTECTION
        '
        Me.HANDLE_ACCESSOIRE_PROTECTION.Frozen = True
        Me.HANDLE_ACCESSOIRE_PROTECTION.HeaderText = "HANDLE_ACCESSOIRE_PROTECTION"
        Me.HANDLE_ACCESSOIRE_PROTECTION.Name = "HANDLE_ACCESSOIRE_PROTECTION"
        Me.HANDLE_ACCESSOIRE_PROTECTION.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.HANDLE_ACCESSOIRE_PROTECTION.Visible = False
        '
        'HANDLE_APRES_PROT
        '
        Me.HANDLE_APRES_PROT.Frozen = True
        Me.HANDLE_APRES_PROT.HeaderText = "HANDLE_APRES_PROT"
        Me.HANDLE_APRES_PROT.Name = "HANDLE_APRES_PROT"
        Me.HANDLE_APRES_PROT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.HANDLE_APRES_PROT.Visible = False
        '
        'HANDLE_RACCORDEMENT
        '
        Me.HANDLE_RACCORDEMENT.Frozen = True
        Me.HANDLE_RACCORDEMENT.HeaderText = "HANDLE_RACCORDEMENT"
        Me.HANDLE_RACCORDEMENT.Name = "HANDLE_RACCORDEMENT"
        Me.HANDLE_RACCORDEMENT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.HANDLE_RACCORDEMENT.Visible = False
        '
        'HANDLE_AMONT_RAC
        '
        Me.HANDLE_AMONT_RAC.Frozen = True
        Me.HANDLE_AMONT_RAC.HeaderText = "HANDLE_AMONT_RAC"
        Me.HANDLE_AMONT_RAC.Name = "HANDLE_AMONT_RAC"
        Me.HANDLE_AMONT_RAC.Visible = False
        '
        'NOM_DEPART
        '
        Me.NOM_DEPART.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.GreenYellow
        Me.NOM_DEPART.DefaultCellStyle = DataGridViewCellStyle13
        Me.NOM_DEPART.Frozen = True
        Me.NOM_DEPART.HeaderText = "Nom du départ"
        Me.NOM_DEPART.MaxInputLength = 100
        Me.NOM_DEPART.MinimumWidth = 100
        Me.NOM_DEPART.Name = "NOM_DEPART"
        Me.NOM_DEPART.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DESCRIPTION
        '
        Me.DESCRIPTION.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.GreenYellow
        Me.DESCRIPTION.DefaultCellStyle = DataGridViewCellStyle1
        Me.DESCRIPTION.Frozen = True
        Me.DESCRIPTION.HeaderText = "Description"
        Me.DESCRIPTION.MaxInputLength = 100
        Me.DESCRIPTION.Name = "DESCRIPTION"
        Me.DESCRIPTION.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DESCRIPTION.Width = 66
        '
        'TYPE_CABLE
        '
        Me.TYPE_CABLE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.GreenYellow
        Me.TYPE_CABLE.DefaultCellStyle = DataGridViewCellStyle2
        Me.TYPE_CABLE.Frozen = True
        Me.TYPE_CABLE.HeaderText = "Type de câble"
        Me.TYPE_CABLE.MaxInputLength = 100
        Me.TYPE_CABLE.MinimumWidth = 100
        Me.TYPE_CABLE.Name = "TYPE_CABLE"
        Me.TYPE_CABLE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CABLE
        '
        Me.CABLE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.GreenYellow
        Me.CABLE.DefaultCellStyle = DataGridViewCellStyle3
        Me.CABLE.Frozen = True
        Me.CABLE.HeaderText = "Câble"
        Me.CABLE.MaxInputLength = 100
        Me.CABLE.Name = "CABLE"
        Me.CABLE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CABLE.Width = 40
        '
        'PUISSANCE
        '
        Me.PUISSANCE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.GreenYellow
        Me.PUISSANCE.DefaultCellStyle = DataGridViewCellStyle4
        Me.PUISSANCE.Frozen = True
        Me.PUISSANCE.HeaderText = "Puissance"
        Me.PUISSANCE.MaxInputLength = 100
        Me.PUISSANCE.Name = "PUISSANCE"
        Me.PUISSANCE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PUISSANCE.Width = 62
        '
        'LONGUEUR
        '
        Me.LONGUEUR.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.GreenYellow
        Me.LONGUEUR.DefaultCellStyle = DataGridViewCellStyle5
        Me.LONGUEUR.Frozen = True
        Me.LONGUEUR.HeaderText = "Longueur"
        Me.LONGUEUR.MaxInputLength = 100
        Me.LONGUEUR.Name = "LONGUEUR"
        Me.LONGUEUR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LONGUEUR.Width = 58
        '
        'Column_Depart_type_Protection
        '
        Me.Column_Depart_type_Protection.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.GreenYellow
        Me.Column_Depart_type_Protection.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column_Depart_type_Protection.FillWeight = 150.0!
        Me.Column_Depart_type_Protection.HeaderText = "Départ Type Protection"
        Me.Column_Depart_type_Protection.MaxInputLength = 100
        Me.Column_Depart_type_Protection.Name = "Column_Depart_type_Protection"
        Me.Column_Depart_type_Protection.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column_Depart_type_Protection.Width = 111
        '
        'Column_Reference
        '
        Me.Column_Reference.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.GreenYellow
        Me.Column_Reference.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column_Reference.FillWeight = 150.0!
        Me.Column_Reference.HeaderText = "Départ Reference"
        Me.Column_Reference.MaxInputLength = 100
        Me.Column_Reference.Name = "Column_Reference"
        Me.Column_Reference.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column_Reference.Width = 88
        '
        'Column_Depart_Calibre
        '
        Me.Column_Depart_Calibre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.GreenYellow
        Me.Column_Depart_Calibre.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column_Depart_Calibre.HeaderText = "Départ Calibre"
        Me.Column_Depart_Calibre.MaxInputLength = 100
        Me.Column_Depart_Calibre.Name = "Column_Depart_Calibre"
        Me.Column_Depart_Calibre.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column_Depart_Calibre.Width = 72
        '
        'COMMENTAIRE
        '
        Me.COMMENTAIRE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.GreenYellow
        Me.COMMENTAIRE.DefaultCellStyle = DataGridViewCellStyle14
        Me.COMMENTAIRE.HeaderText = "Commentaire"
        Me.COMMENTAIRE.MaxInputLength = 100
        Me.COMMENTAIRE.Name = "COMMENTAIRE"
        Me.COMMENTAIRE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.COMMENTAIRE.Width = 74
        '
        'TYPE_PROTECTION
        '
        Me.TYPE_PROTECTION.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.TYPE_PROTECTION.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.TYPE_PROTECTION.DisplayStyleForCurrentCellOnly = True
        Me.TYPE_PROTECTION.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.TYPE_PROTECTION.HeaderText = "Types de Protection"
        Me.TYPE_PROTECTION.Items.AddRange(New Object() {"", "Mono", "Tétra", "Tri", "Tri TNC-TNS", "Uni+Neutre", "Unifilaire"})
        Me.TYPE_PROTECTION.MinimumWidth = 150
        Me.TYPE_PROTECTION.Name = "TYPE_PROTECTION"
        Me.TYPE_PROTECTION.Sorted = True
        Me.TYPE_PROTECTION.Width = 150
        '
        'PROTECTION
        '
        Me.PROTECTION.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.PROTECTION.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.PROTECTION.DisplayStyleForCurrentCellOnly = True
        Me.PROTECTION.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PROTECTION.HeaderText = "Protection"
        Me.PROTECTION.Items.AddRange(New Object() {"", "Aucune", "Disjoncteur", "Interrupteur", "Sectionneur"})
        Me.PROTECTION.MinimumWidth = 100
        Me.PROTECTION.Name = "PROTECTION"
        Me.PROTECTION.Sorted = True
        '
        'REPERE
        '
        Me.REPERE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.REPERE.HeaderText = "Repère"
        Me.REPERE.MaxInputLength = 100
        Me.REPERE.Name = "REPERE"
        Me.REPERE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.REPERE.Width = 48
        '
        'INTENSITE
        '
        Me.INTENSITE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.INTENSITE.HeaderText = "Calibre"
        Me.INTENSITE.MaxInputLength = 100
        Me.INTENSITE.Name = "INTENSITE"
        Me.INTENSITE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.INTENSITE.Width = 45
        '
        'DIFFERENTIEL
        '
        Me.DIFFERENTIEL.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DIFFERENTIEL.HeaderText = "Différentiel"
        Me.DIFFERENTIEL.MaxInputLength = 100
        Me.DIFFERENTIEL.Name = "DIFFERENTIEL"
        Me.DIFFERENTIEL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DIFFERENTIEL.Width = 63
        '
        'TYPE
        '
        Me.TYPE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.TYPE.HeaderText = "Type"
        Me.TYPE.MaxInputLength = 100
        Me.TYPE.Name = "TYPE"
        Me.TYPE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TYPE.Width = 37
        '
        'AMONT_RAC
        '
        Me.AMONT_RAC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.AMONT_RAC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.AMONT_RAC.DisplayStyleForCurrentCellOnly = True
        Me.AMONT_RAC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.AMONT_RAC.HeaderText = "Raccordement Amont"
        Me.AMONT_RAC.Items.AddRange(New Object() {"", "Sur JDB Aval", "Sur JDB Aval - Phase 2", "Sur JDB Aval - Phase 3", "Sur JDB Amont", "Sur JDB Amont - Phase 2", "Sur JDB Amont - Phase 3"})
        Me.AMONT_RAC.MinimumWidth = 130
        Me.AMONT_RAC.Name = "AMONT_RAC"
        Me.AMONT_RAC.Width = 130
        '
        'APRES_PROT
        '
        Me.APRES_PROT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.GreenYellow
        Me.APRES_PROT.DefaultCellStyle = DataGridViewCellStyle15
        Me.APRES_PROT.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.APRES_PROT.DisplayStyleForCurrentCellOnly = True
        Me.APRES_PROT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.APRES_PROT.HeaderText = "Après la protéction"
        Me.APRES_PROT.Items.AddRange(New Object() {"", "1 Prise", "2 Prises", "3 Prises", "Alimentation", "Aucun", "Centrale de mesure", "Compteur Direct", "Contacteur", "Cpi", "Horloge", "Inter crepusculaire", "Parafoudre", "Symbole Horloge", "Telecommande BAES", "Telerupteur", "Transformateur", "Voyant"})
        Me.APRES_PROT.MinimumWidth = 120
        Me.APRES_PROT.Name = "APRES_PROT"
        Me.APRES_PROT.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.APRES_PROT.Width = 120
        '
        'REPERE_APRES_PROT
        '
        Me.REPERE_APRES_PROT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.GreenYellow
        Me.REPERE_APRES_PROT.DefaultCellStyle = DataGridViewCellStyle16
        Me.REPERE_APRES_PROT.HeaderText = "Repère Après la protéction"
        Me.REPERE_APRES_PROT.MinimumWidth = 180
        Me.REPERE_APRES_PROT.Name = "REPERE_APRES_PROT"
        Me.REPERE_APRES_PROT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.REPERE_APRES_PROT.Width = 180
        '
        'ACCESSOIRE_PROTECTION
        '
        Me.ACCESSOIRE_PROTECTION.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ACCESSOIRE_PROTECTION.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ACCESSOIRE_PROTECTION.DisplayStyleForCurrentCellOnly = True
        Me.ACCESSOIRE_PROTECTION.HeaderText = "Accessoire du disjoncteur"
        Me.ACCESSOIRE_PROTECTION.Items.AddRange(New Object() {"", "Bobine MX", "Contact NO", "Contact NF", "Contact SD"})
        Me.ACCESSOIRE_PROTECTION.MinimumWidth = 160
        Me.ACCESSOIRE_PROTECTION.Name = "ACCESSOIRE_PROTECTION"
        Me.ACCESSOIRE_PROTECTION.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ACCESSOIRE_PROTECTION.Width = 160
        '
        'REPERE_ACCESSOIRE_PROTECTION
        '
        Me.REPERE_ACCESSOIRE_PROTECTION.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.REPERE_ACCESSOIRE_PROTECTION.HeaderText = "Repère Accessoire"
        Me.REPERE_ACCESSOIRE_PROTECTION.MinimumWidth = 150
        Me.REPERE_ACCESSOIRE_PROTECTION.Name = "REPERE_ACCESSOIRE_PROTECTION"
        Me.REPERE_ACCESSOIRE_PROTECTION.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.REPERE_ACCESSOIRE_PROTECTION.Width = 150
        '
        'RACCORDEMENT
        '
        Me.RACCORDEMENT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.GreenYellow
        Me.RACCORDEMENT.DefaultCellStyle = DataGridViewCellStyle17
        Me.RACCORDEMENT.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.RACCORDEMENT.DisplayStyleForCurrentCellOnly = True
        Me.RACCORDEMENT.HeaderText = "Raccordement "
        Me.RACCORDEMENT.Items.AddRange(New Object() {"", "Bornes", "Bornes + BAES", "Bornes + BAES + P. Tension", "Renvois", "Aucun", "Bornes Type 2", "Bornes + BAES Type 2", "Bornes + BAES + P. Tension Type 2"})
        Me.RACCORDEMENT.MinimumWidth = 90
        Me.RACCORDEMENT.Name = "RACCORDEMENT"
        Me.RACCORDEMENT.Width = 90
        '
        'REPERE_RACCORDEMENT
        '
        Me.REPERE_RACCORDEMENT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.GreenYellow
        Me.REPERE_RACCORDEMENT.DefaultCellStyle = DataGridViewCellStyle18
        Me.REPERE_RACCORDEMENT.HeaderText = "Repère Raccordement"
        Me.REPERE_RACCORDEMENT.MinimumWidth = 160
        Me.REPERE_RACCORDEMENT.Name = "REPERE_RACCORDEMENT"
        Me.REPERE_RACCORDEMENT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.REPERE_RACCORDEMENT.Width = 160
        '
        'Form_Schema_Elec
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(899, 422)
        Me.Controls.Add(Me.DataGridView_Départs)
        Me.Name = "Form_Schema_Elec"
        Me.Text = "Form_Schema_Elec"
        CType(Me.DataGridView_Départs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView_Départs As System.Windows.Forms.DataGridView
    Friend WithEvents HANDLE_DEPART As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HANDLE_PROTECTION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HANDLE_ACCESSOIRE_PROTECTION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HANDLE_APRES_PROT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HANDLE_RACCORDEMENT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HANDLE_AMONT_RAC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NOM_DEPART As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DESCRIPTION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TYPE_CABLE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CABLE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PUISSANCE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LONGUEUR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Depart_type_Protection As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Reference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Depart_Calibre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COMMENTAIRE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TYPE_PROTECTION As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents PROTECTION As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents REPERE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents INTENSITE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DIFFERENTIEL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents [TYPE] As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AMONT_RAC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents APRES_PROT As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents REPERE_APRES_PROT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ACCESSOIRE_PROTECTION As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents REPERE_ACCESSOIRE_PROTECTION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RACCORDEMENT As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents REPERE_RACCORDEMENT As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
