<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Informations_groupe
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("BLOCS")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TEXTES")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ATTRIBUTS")
        Me.GroupBox_Carnet = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_Repere = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_Section_cable = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_Type_cable = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_Disjoncteur = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox_Armoire = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_Description = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox_Commentaire = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox_Longueur = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox_Puissance = New System.Windows.Forms.TextBox()
        Me.GroupBox_Longueurs = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox_Tenant = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox_AVEC_TENANT_Groupe = New System.Windows.Forms.TextBox()
        Me.TextBox_AVEC_TENANT_Balise = New System.Windows.Forms.TextBox()
        Me.TextBox_AVEC_TENANT_TOTAl = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox_SANS_TENANT_Groupe = New System.Windows.Forms.TextBox()
        Me.TextBox_SANS_TENANT_Balise = New System.Windows.Forms.TextBox()
        Me.TextBox_SANS_TENANT_TOTAl = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox_Hauteur = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox_Longueur_cables = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TreeView_Groupe = New System.Windows.Forms.TreeView()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.DataGridView_Puissance = New System.Windows.Forms.DataGridView()
        Me.Column_HANDLE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Nom_Bloc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Quantité = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Nomenclature_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Nomenclature_Description_Visible = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox_Info_puissance = New System.Windows.Forms.TextBox()
        Me.Button_Precedent = New System.Windows.Forms.Button()
        Me.Button_Suivant = New System.Windows.Forms.Button()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Button_Annuler = New System.Windows.Forms.Button()
        Me.GroupBox_Carnet.SuspendLayout()
        Me.GroupBox_Longueurs.SuspendLayout()
        CType(Me.DataGridView_Puissance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox_Carnet
        '
        Me.GroupBox_Carnet.Controls.Add(Me.TextBox_Puissance)
        Me.GroupBox_Carnet.Controls.Add(Me.Label9)
        Me.GroupBox_Carnet.Controls.Add(Me.TextBox_Longueur)
        Me.GroupBox_Carnet.Controls.Add(Me.Label8)
        Me.GroupBox_Carnet.Controls.Add(Me.TextBox_Commentaire)
        Me.GroupBox_Carnet.Controls.Add(Me.Label7)
        Me.GroupBox_Carnet.Controls.Add(Me.TextBox_Description)
        Me.GroupBox_Carnet.Controls.Add(Me.Label6)
        Me.GroupBox_Carnet.Controls.Add(Me.TextBox_Armoire)
        Me.GroupBox_Carnet.Controls.Add(Me.Label5)
        Me.GroupBox_Carnet.Controls.Add(Me.TextBox_Disjoncteur)
        Me.GroupBox_Carnet.Controls.Add(Me.Label4)
        Me.GroupBox_Carnet.Controls.Add(Me.TextBox_Type_cable)
        Me.GroupBox_Carnet.Controls.Add(Me.Label3)
        Me.GroupBox_Carnet.Controls.Add(Me.TextBox_Section_cable)
        Me.GroupBox_Carnet.Controls.Add(Me.Label2)
        Me.GroupBox_Carnet.Controls.Add(Me.TextBox_Repere)
        Me.GroupBox_Carnet.Controls.Add(Me.Label1)
        Me.GroupBox_Carnet.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox_Carnet.Name = "GroupBox_Carnet"
        Me.GroupBox_Carnet.Size = New System.Drawing.Size(420, 265)
        Me.GroupBox_Carnet.TabIndex = 0
        Me.GroupBox_Carnet.TabStop = False
        Me.GroupBox_Carnet.Text = "Carnet de câbles"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "Repère"
        '
        'TextBox_Repere
        '
        Me.TextBox_Repere.Location = New System.Drawing.Point(130, 22)
        Me.TextBox_Repere.Name = "TextBox_Repere"
        Me.TextBox_Repere.Size = New System.Drawing.Size(275, 20)
        Me.TextBox_Repere.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 102
        Me.Label2.Text = "Section"
        '
        'TextBox_Section_cable
        '
        Me.TextBox_Section_cable.Location = New System.Drawing.Point(130, 48)
        Me.TextBox_Section_cable.Name = "TextBox_Section_cable"
        Me.TextBox_Section_cable.Size = New System.Drawing.Size(275, 20)
        Me.TextBox_Section_cable.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 103
        Me.Label3.Text = "Type de câble"
        '
        'TextBox_Type_cable
        '
        Me.TextBox_Type_cable.Location = New System.Drawing.Point(130, 74)
        Me.TextBox_Type_cable.Name = "TextBox_Type_cable"
        Me.TextBox_Type_cable.Size = New System.Drawing.Size(275, 20)
        Me.TextBox_Type_cable.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 104
        Me.Label4.Text = "Disjoncteur"
        '
        'TextBox_Disjoncteur
        '
        Me.TextBox_Disjoncteur.Location = New System.Drawing.Point(130, 100)
        Me.TextBox_Disjoncteur.Name = "TextBox_Disjoncteur"
        Me.TextBox_Disjoncteur.Size = New System.Drawing.Size(275, 20)
        Me.TextBox_Disjoncteur.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 129)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 105
        Me.Label5.Text = "Armoire / tenant"
        '
        'TextBox_Armoire
        '
        Me.TextBox_Armoire.Location = New System.Drawing.Point(130, 126)
        Me.TextBox_Armoire.Name = "TextBox_Armoire"
        Me.TextBox_Armoire.Size = New System.Drawing.Size(275, 20)
        Me.TextBox_Armoire.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 155)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 106
        Me.Label6.Text = "Description"
        '
        'TextBox_Description
        '
        Me.TextBox_Description.Location = New System.Drawing.Point(130, 152)
        Me.TextBox_Description.Name = "TextBox_Description"
        Me.TextBox_Description.Size = New System.Drawing.Size(275, 20)
        Me.TextBox_Description.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 181)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 107
        Me.Label7.Text = "Commentaire"
        '
        'TextBox_Commentaire
        '
        Me.TextBox_Commentaire.Location = New System.Drawing.Point(130, 178)
        Me.TextBox_Commentaire.Name = "TextBox_Commentaire"
        Me.TextBox_Commentaire.Size = New System.Drawing.Size(275, 20)
        Me.TextBox_Commentaire.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 207)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 108
        Me.Label8.Text = "Longueur"
        '
        'TextBox_Longueur
        '
        Me.TextBox_Longueur.Location = New System.Drawing.Point(130, 204)
        Me.TextBox_Longueur.Name = "TextBox_Longueur"
        Me.TextBox_Longueur.Size = New System.Drawing.Size(275, 20)
        Me.TextBox_Longueur.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 233)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 109
        Me.Label9.Text = "Puissance"
        '
        'TextBox_Puissance
        '
        Me.TextBox_Puissance.Location = New System.Drawing.Point(130, 230)
        Me.TextBox_Puissance.Name = "TextBox_Puissance"
        Me.TextBox_Puissance.Size = New System.Drawing.Size(275, 20)
        Me.TextBox_Puissance.TabIndex = 8
        '
        'GroupBox_Longueurs
        '
        Me.GroupBox_Longueurs.Controls.Add(Me.TextBox_Longueur_cables)
        Me.GroupBox_Longueurs.Controls.Add(Me.Label17)
        Me.GroupBox_Longueurs.Controls.Add(Me.TextBox_Hauteur)
        Me.GroupBox_Longueurs.Controls.Add(Me.Label16)
        Me.GroupBox_Longueurs.Controls.Add(Me.TextBox_SANS_TENANT_TOTAl)
        Me.GroupBox_Longueurs.Controls.Add(Me.TextBox_SANS_TENANT_Balise)
        Me.GroupBox_Longueurs.Controls.Add(Me.TextBox_SANS_TENANT_Groupe)
        Me.GroupBox_Longueurs.Controls.Add(Me.Label15)
        Me.GroupBox_Longueurs.Controls.Add(Me.TextBox_AVEC_TENANT_TOTAl)
        Me.GroupBox_Longueurs.Controls.Add(Me.TextBox_AVEC_TENANT_Balise)
        Me.GroupBox_Longueurs.Controls.Add(Me.TextBox_AVEC_TENANT_Groupe)
        Me.GroupBox_Longueurs.Controls.Add(Me.Label14)
        Me.GroupBox_Longueurs.Controls.Add(Me.Label13)
        Me.GroupBox_Longueurs.Controls.Add(Me.Label12)
        Me.GroupBox_Longueurs.Controls.Add(Me.Label11)
        Me.GroupBox_Longueurs.Controls.Add(Me.TextBox_Tenant)
        Me.GroupBox_Longueurs.Controls.Add(Me.Label10)
        Me.GroupBox_Longueurs.Location = New System.Drawing.Point(12, 285)
        Me.GroupBox_Longueurs.Name = "GroupBox_Longueurs"
        Me.GroupBox_Longueurs.Size = New System.Drawing.Size(420, 185)
        Me.GroupBox_Longueurs.TabIndex = 1
        Me.GroupBox_Longueurs.TabStop = False
        Me.GroupBox_Longueurs.Text = "Longueurs calculées ( m )"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 110
        Me.Label10.Text = "Tenant de l'étiquette"
        '
        'TextBox_Tenant
        '
        Me.TextBox_Tenant.Location = New System.Drawing.Point(130, 22)
        Me.TextBox_Tenant.Name = "TextBox_Tenant"
        Me.TextBox_Tenant.ReadOnly = True
        Me.TextBox_Tenant.Size = New System.Drawing.Size(275, 20)
        Me.TextBox_Tenant.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(130, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 111
        Me.Label11.Text = "Groupe"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(225, 50)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 112
        Me.Label12.Text = "Balise"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(320, 50)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 113
        Me.Label13.Text = "Total"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 71)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 114
        Me.Label14.Text = "Avec tenant"
        '
        'TextBox_AVEC_TENANT_Groupe
        '
        Me.TextBox_AVEC_TENANT_Groupe.Location = New System.Drawing.Point(130, 68)
        Me.TextBox_AVEC_TENANT_Groupe.Name = "TextBox_AVEC_TENANT_Groupe"
        Me.TextBox_AVEC_TENANT_Groupe.ReadOnly = True
        Me.TextBox_AVEC_TENANT_Groupe.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_AVEC_TENANT_Groupe.TabIndex = 1
        '
        'TextBox_AVEC_TENANT_Balise
        '
        Me.TextBox_AVEC_TENANT_Balise.Location = New System.Drawing.Point(225, 68)
        Me.TextBox_AVEC_TENANT_Balise.Name = "TextBox_AVEC_TENANT_Balise"
        Me.TextBox_AVEC_TENANT_Balise.ReadOnly = True
        Me.TextBox_AVEC_TENANT_Balise.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_AVEC_TENANT_Balise.TabIndex = 2
        '
        'TextBox_AVEC_TENANT_TOTAl
        '
        Me.TextBox_AVEC_TENANT_TOTAl.Location = New System.Drawing.Point(320, 68)
        Me.TextBox_AVEC_TENANT_TOTAl.Name = "TextBox_AVEC_TENANT_TOTAl"
        Me.TextBox_AVEC_TENANT_TOTAl.ReadOnly = True
        Me.TextBox_AVEC_TENANT_TOTAl.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_AVEC_TENANT_TOTAl.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 97)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 115
        Me.Label15.Text = "Sans tenant"
        '
        'TextBox_SANS_TENANT_Groupe
        '
        Me.TextBox_SANS_TENANT_Groupe.Location = New System.Drawing.Point(130, 94)
        Me.TextBox_SANS_TENANT_Groupe.Name = "TextBox_SANS_TENANT_Groupe"
        Me.TextBox_SANS_TENANT_Groupe.ReadOnly = True
        Me.TextBox_SANS_TENANT_Groupe.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_SANS_TENANT_Groupe.TabIndex = 4
        '
        'TextBox_SANS_TENANT_Balise
        '
        Me.TextBox_SANS_TENANT_Balise.Location = New System.Drawing.Point(225, 94)
        Me.TextBox_SANS_TENANT_Balise.Name = "TextBox_SANS_TENANT_Balise"
        Me.TextBox_SANS_TENANT_Balise.ReadOnly = True
        Me.TextBox_SANS_TENANT_Balise.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_SANS_TENANT_Balise.TabIndex = 5
        '
        'TextBox_SANS_TENANT_TOTAl
        '
        Me.TextBox_SANS_TENANT_TOTAl.Location = New System.Drawing.Point(320, 94)
        Me.TextBox_SANS_TENANT_TOTAl.Name = "TextBox_SANS_TENANT_TOTAl"
        Me.TextBox_SANS_TENANT_TOTAl.ReadOnly = True
        Me.TextBox_SANS_TENANT_TOTAl.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_SANS_TENANT_TOTAl.TabIndex = 6
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 127)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 116
        Me.Label16.Text = "Hauteurs ( descentes )"
        '
        'TextBox_Hauteur
        '
        Me.TextBox_Hauteur.Location = New System.Drawing.Point(130, 124)
        Me.TextBox_Hauteur.Name = "TextBox_Hauteur"
        Me.TextBox_Hauteur.ReadOnly = True
        Me.TextBox_Hauteur.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_Hauteur.TabIndex = 7
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 153)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 117
        Me.Label17.Text = "Câbles entre blocs"
        '
        'TextBox_Longueur_cables
        '
        Me.TextBox_Longueur_cables.Location = New System.Drawing.Point(130, 150)
        Me.TextBox_Longueur_cables.Name = "TextBox_Longueur_cables"
        Me.TextBox_Longueur_cables.ReadOnly = True
        Me.TextBox_Longueur_cables.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_Longueur_cables.TabIndex = 8
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(445, 12)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 118
        Me.Label18.Text = "Blocs, textes et attributs du groupe"
        '
        'TreeView_Groupe
        '
        TreeNode1.Name = "BLOCS"
        TreeNode1.Text = "BLOCS"
        TreeNode2.Name = "TEXTES"
        TreeNode2.Text = "TEXTES"
        TreeNode3.Name = "ATTRIBUTS"
        TreeNode3.Text = "ATTRIBUTS"
        Me.TreeView_Groupe.Location = New System.Drawing.Point(445, 30)
        Me.TreeView_Groupe.Name = "TreeView_Groupe"
        Me.TreeView_Groupe.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3})
        Me.TreeView_Groupe.Size = New System.Drawing.Size(443, 247)
        Me.TreeView_Groupe.TabIndex = 2
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(445, 285)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 119
        Me.Label19.Text = "Puissances ( nomenclature du groupe )"
        '
        'DataGridView_Puissance
        '
        Me.DataGridView_Puissance.AllowUserToAddRows = False
        Me.DataGridView_Puissance.AllowUserToDeleteRows = False
        Me.DataGridView_Puissance.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Puissance.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_HANDLE, Me.Column_Nom_Bloc, Me.Column_Quantité, Me.Column_Nomenclature_Description, Me.Column_Nomenclature_Description_Visible})
        Me.DataGridView_Puissance.Location = New System.Drawing.Point(445, 303)
        Me.DataGridView_Puissance.Name = "DataGridView_Puissance"
        Me.DataGridView_Puissance.ReadOnly = True
        Me.DataGridView_Puissance.RowHeadersVisible = False
        Me.DataGridView_Puissance.Size = New System.Drawing.Size(443, 220)
        Me.DataGridView_Puissance.TabIndex = 3
        '
        'Column_HANDLE
        '
        Me.Column_HANDLE.HeaderText = "Handle"
        Me.Column_HANDLE.Name = "Column_HANDLE"
        Me.Column_HANDLE.ReadOnly = True
        Me.Column_HANDLE.Visible = False
        '
        'Column_Nom_Bloc
        '
        Me.Column_Nom_Bloc.HeaderText = "Bloc"
        Me.Column_Nom_Bloc.Name = "Column_Nom_Bloc"
        Me.Column_Nom_Bloc.ReadOnly = True
        '
        'Column_Quantité
        '
        Me.Column_Quantité.HeaderText = "Quantité"
        Me.Column_Quantité.Name = "Column_Quantité"
        Me.Column_Quantité.ReadOnly = True
        '
        'Column_Nomenclature_Description
        '
        Me.Column_Nomenclature_Description.HeaderText = "Description bloc"
        Me.Column_Nomenclature_Description.Name = "Column_Nomenclature_Description"
        Me.Column_Nomenclature_Description.ReadOnly = True
        Me.Column_Nomenclature_Description.Visible = False
        '
        'Column_Nomenclature_Description_Visible
        '
        Me.Column_Nomenclature_Description_Visible.HeaderText = "Description"
        Me.Column_Nomenclature_Description_Visible.Name = "Column_Nomenclature_Description_Visible"
        Me.Column_Nomenclature_Description_Visible.ReadOnly = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(445, 538)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 120
        Me.Label20.Text = "Puissance totale ( W )"
        '
        'TextBox_Info_puissance
        '
        Me.TextBox_Info_puissance.Location = New System.Drawing.Point(580, 535)
        Me.TextBox_Info_puissance.Name = "TextBox_Info_puissance"
        Me.TextBox_Info_puissance.ReadOnly = True
        Me.TextBox_Info_puissance.Size = New System.Drawing.Size(120, 20)
        Me.TextBox_Info_puissance.TabIndex = 4
        '
        'Button_Precedent
        '
        Me.Button_Precedent.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Button_Precedent.Location = New System.Drawing.Point(12, 580)
        Me.Button_Precedent.Name = "Button_Precedent"
        Me.Button_Precedent.Size = New System.Drawing.Size(100, 25)
        Me.Button_Precedent.TabIndex = 5
        Me.Button_Precedent.Text = "< Précédent"
        Me.Button_Precedent.UseVisualStyleBackColor = True
        '
        'Button_Suivant
        '
        Me.Button_Suivant.DialogResult = System.Windows.Forms.DialogResult.No
        Me.Button_Suivant.Location = New System.Drawing.Point(118, 580)
        Me.Button_Suivant.Name = "Button_Suivant"
        Me.Button_Suivant.Size = New System.Drawing.Size(100, 25)
        Me.Button_Suivant.TabIndex = 6
        Me.Button_Suivant.Text = "Suivant >"
        Me.Button_Suivant.UseVisualStyleBackColor = True
        '
        'Button_OK
        '
        Me.Button_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_OK.Location = New System.Drawing.Point(682, 580)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(100, 25)
        Me.Button_OK.TabIndex = 7
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Button_Annuler
        '
        Me.Button_Annuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Annuler.Location = New System.Drawing.Point(788, 580)
        Me.Button_Annuler.Name = "Button_Annuler"
        Me.Button_Annuler.Size = New System.Drawing.Size(100, 25)
        Me.Button_Annuler.TabIndex = 8
        Me.Button_Annuler.Text = "Annuler"
        Me.Button_Annuler.UseVisualStyleBackColor = True
        '
        'Form_Informations_groupe
        '
        Me.AcceptButton = Me.Button_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.CancelButton = Me.Button_Annuler
        Me.ClientSize = New System.Drawing.Size(900, 617)
        Me.Controls.Add(Me.Button_Annuler)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.Button_Suivant)
        Me.Controls.Add(Me.Button_Precedent)
        Me.Controls.Add(Me.TextBox_Info_puissance)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.DataGridView_Puissance)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.TreeView_Groupe)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.GroupBox_Longueurs)
        Me.Controls.Add(Me.GroupBox_Carnet)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Informations_groupe"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Informations groupe"
        Me.GroupBox_Carnet.ResumeLayout(False)
        Me.GroupBox_Carnet.PerformLayout()
        Me.GroupBox_Longueurs.ResumeLayout(False)
        Me.GroupBox_Longueurs.PerformLayout()
        CType(Me.DataGridView_Puissance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox_Carnet As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Repere As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Section_cable As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Type_cable As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Disjoncteur As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Armoire As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Description As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Commentaire As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Longueur As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Puissance As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_Longueurs As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Tenant As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox_AVEC_TENANT_Groupe As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_AVEC_TENANT_Balise As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_AVEC_TENANT_TOTAl As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox_SANS_TENANT_Groupe As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_SANS_TENANT_Balise As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_SANS_TENANT_TOTAl As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Hauteur As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Longueur_cables As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TreeView_Groupe As System.Windows.Forms.TreeView
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents DataGridView_Puissance As System.Windows.Forms.DataGridView
    Friend WithEvents Column_HANDLE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Nom_Bloc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Quantité As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Nomenclature_Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Nomenclature_Description_Visible As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Info_puissance As System.Windows.Forms.TextBox
    Friend WithEvents Button_Precedent As System.Windows.Forms.Button
    Friend WithEvents Button_Suivant As System.Windows.Forms.Button
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Annuler As System.Windows.Forms.Button

End Class
