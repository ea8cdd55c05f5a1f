<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Importer_depuis_plan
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.OpenFileDialog_DWG = New System.Windows.Forms.OpenFileDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ComboBox_Liste_tenant = New System.Windows.Forms.ComboBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button_Masquer_texte = New System.Windows.Forms.Button()
        Me.OpenFileDialog_JPG = New System.Windows.Forms.OpenFileDialog()
        Me.DataGridView_Carnet_Cables = New System.Windows.Forms.DataGridView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label_Titre = New System.Windows.Forms.Label()
        Me.SplitContainer_Titre = New System.Windows.Forms.SplitContainer()
        Me.Column_Handel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Reperer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Section = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Armoire = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Puissance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Longueur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Commentaire = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Vérification = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_X = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Y = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Calque = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Couleur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Repere_disjoncteur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridView_Carnet_Cables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer_Titre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer_Titre.Panel1.SuspendLayout()
        Me.SplitContainer_Titre.Panel2.SuspendLayout()
        Me.SplitContainer_Titre.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog_DWG
        '
        Me.OpenFileDialog_DWG.Filter = "Fichiers DWG(*.dwg)|*.dwg"
        '
        'Button1
        '
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(513, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(200, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Actualiser câbles importés"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ComboBox_Liste_tenant
        '
        Me.ComboBox_Liste_tenant.FormattingEnabled = True
        Me.ComboBox_Liste_tenant.Location = New System.Drawing.Point(34, 50)
        Me.ComboBox_Liste_tenant.Name = "ComboBox_Liste_tenant"
        Me.ComboBox_Liste_tenant.Size = New System.Drawing.Size(473, 21)
        Me.ComboBox_Liste_tenant.TabIndex = 240
        '
        'Button2
        '
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(513, 73)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(200, 23)
        Me.Button2.TabIndex = 208
        Me.Button2.Text = "Tout afficher"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(31, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(330, 18)
        Me.Label1.TabIndex = 207
        Me.Label1.Text = "Outils : Afficher les câbles depuis le TENANT : "
        '
        'Button_Masquer_texte
        '
        Me.Button_Masquer_texte.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_Masquer_texte.Location = New System.Drawing.Point(513, 50)
        Me.Button_Masquer_texte.Name = "Button_Masquer_texte"
        Me.Button_Masquer_texte.Size = New System.Drawing.Size(200, 23)
        Me.Button_Masquer_texte.TabIndex = 206
        Me.Button_Masquer_texte.Text = "Afficher seulement ce tenant"
        Me.Button_Masquer_texte.UseVisualStyleBackColor = True
        '
        'OpenFileDialog_JPG
        '
        Me.OpenFileDialog_JPG.Filter = "Fichiers Image(*.jpg)|*.jpg"
        '
        'DataGridView_Carnet_Cables
        '
        Me.DataGridView_Carnet_Cables.AllowDrop = True
        Me.DataGridView_Carnet_Cables.AllowUserToAddRows = False
        Me.DataGridView_Carnet_Cables.AllowUserToDeleteRows = False
        Me.DataGridView_Carnet_Cables.AllowUserToResizeRows = False
        Me.DataGridView_Carnet_Cables.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridView_Carnet_Cables.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Carnet_Cables.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Handel, Me.Column_Reperer, Me.Column_Section, Me.Column_Type, Me.Column_Armoire, Me.Column_Description, Me.Column_Puissance, Me.Column_Longueur, Me.Column_Commentaire, Me.Column_Vérification, Me.Column_X, Me.Column_Y, Me.Column_Calque, Me.Column_Couleur, Me.Column_Repere_disjoncteur})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView_Carnet_Cables.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView_Carnet_Cables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_Carnet_Cables.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView_Carnet_Cables.MultiSelect = False
        Me.DataGridView_Carnet_Cables.Name = "DataGridView_Carnet_Cables"
        Me.DataGridView_Carnet_Cables.RowHeadersVisible = False
        Me.DataGridView_Carnet_Cables.RowHeadersWidth = 150
        Me.DataGridView_Carnet_Cables.RowTemplate.Height = 20
        Me.DataGridView_Carnet_Cables.Size = New System.Drawing.Size(800, 424)
        Me.DataGridView_Carnet_Cables.TabIndex = 147
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.DataGridView_Carnet_Cables)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ComboBox_Liste_tenant)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button_Masquer_texte)
        Me.SplitContainer1.Size = New System.Drawing.Size(800, 552)
        Me.SplitContainer1.SplitterDistance = 424
        Me.SplitContainer1.TabIndex = 146
        '
        'Label_Titre
        '
        Me.Label_Titre.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label_Titre.AutoSize = True
        Me.Label_Titre.Font = New System.Drawing.Font("Arial Black", 24.0!, System.Drawing.FontStyle.Bold)
        Me.Label_Titre.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label_Titre.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label_Titre.Location = New System.Drawing.Point(144, 18)
        Me.Label_Titre.Name = "Label_Titre"
        Me.Label_Titre.Size = New System.Drawing.Size(507, 45)
        Me.Label_Titre.TabIndex = 0
        Me.Label_Titre.Text = "Importations depuis un plan"
        Me.Label_Titre.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SplitContainer_Titre
        '
        Me.SplitContainer_Titre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_Titre.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer_Titre.IsSplitterFixed = True
        Me.SplitContainer_Titre.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_Titre.Name = "SplitContainer_Titre"
        Me.SplitContainer_Titre.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_Titre.Panel1
        '
        Me.SplitContainer_Titre.Panel1.AccessibleDescription = ""
        Me.SplitContainer_Titre.Panel1.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.SplitContainer_Titre.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SplitContainer_Titre.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.SplitContainer_Titre.Panel1.Controls.Add(Me.Label_Titre)
        Me.SplitContainer_Titre.Panel1.Tag = "fggf"
        '
        'SplitContainer_Titre.Panel2
        '
        Me.SplitContainer_Titre.Panel2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.SplitContainer_Titre.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer_Titre.Panel2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.SplitContainer_Titre.Size = New System.Drawing.Size(800, 633)
        Me.SplitContainer_Titre.SplitterDistance = 80
        Me.SplitContainer_Titre.SplitterWidth = 1
        Me.SplitContainer_Titre.TabIndex = 7
        '
        'Column_Handel
        '
        Me.Column_Handel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Handel.HeaderText = "Handel"
        Me.Column_Handel.Name = "Column_Handel"
        Me.Column_Handel.ReadOnly = True
        Me.Column_Handel.Visible = False
        Me.Column_Handel.Width = 47
        '
        'Column_Reperer
        '
        Me.Column_Reperer.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Reperer.HeaderText = "Repère câble"
        Me.Column_Reperer.Name = "Column_Reperer"
        Me.Column_Reperer.ReadOnly = True
        Me.Column_Reperer.Width = 96
        '
        'Column_Section
        '
        Me.Column_Section.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Section.HeaderText = "Section câble"
        Me.Column_Section.Name = "Column_Section"
        Me.Column_Section.ReadOnly = True
        Me.Column_Section.Width = 97
        '
        'Column_Type
        '
        Me.Column_Type.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Type.HeaderText = "Type de câble"
        Me.Column_Type.Name = "Column_Type"
        Me.Column_Type.ReadOnly = True
        '
        'Column_Armoire
        '
        Me.Column_Armoire.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Armoire.HeaderText = "Tenant"
        Me.Column_Armoire.Name = "Column_Armoire"
        Me.Column_Armoire.ReadOnly = True
        Me.Column_Armoire.Width = 66
        '
        'Column_Description
        '
        Me.Column_Description.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Description.HeaderText = "Description"
        Me.Column_Description.Name = "Column_Description"
        Me.Column_Description.ReadOnly = True
        Me.Column_Description.Width = 85
        '
        'Column_Puissance
        '
        Me.Column_Puissance.HeaderText = "Puissance"
        Me.Column_Puissance.Name = "Column_Puissance"
        '
        'Column_Longueur
        '
        Me.Column_Longueur.HeaderText = "Longueur"
        Me.Column_Longueur.Name = "Column_Longueur"
        '
        'Column_Commentaire
        '
        Me.Column_Commentaire.HeaderText = "Commentaire"
        Me.Column_Commentaire.Name = "Column_Commentaire"
        '
        'Column_Vérification
        '
        Me.Column_Vérification.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_Vérification.HeaderText = "Vérification"
        Me.Column_Vérification.Name = "Column_Vérification"
        Me.Column_Vérification.ReadOnly = True
        Me.Column_Vérification.Visible = False
        Me.Column_Vérification.Width = 84
        '
        'Column_X
        '
        Me.Column_X.HeaderText = "Column_X"
        Me.Column_X.Name = "Column_X"
        Me.Column_X.ReadOnly = True
        Me.Column_X.Visible = False
        '
        'Column_Y
        '
        Me.Column_Y.HeaderText = "Column_Y"
        Me.Column_Y.Name = "Column_Y"
        Me.Column_Y.ReadOnly = True
        Me.Column_Y.Visible = False
        '
        'Column_Calque
        '
        Me.Column_Calque.HeaderText = "Column_Calque"
        Me.Column_Calque.Name = "Column_Calque"
        Me.Column_Calque.Visible = False
        '
        'Column_Couleur
        '
        Me.Column_Couleur.HeaderText = "Column_Couleur"
        Me.Column_Couleur.Name = "Column_Couleur"
        Me.Column_Couleur.Visible = False
        '
        'Column_Repere_disjoncteur
        '
        Me.Column_Repere_disjoncteur.HeaderText = "Repère disjoncteur"
        Me.Column_Repere_disjoncteur.Name = "Column_Repere_disjoncteur"
        Me.Column_Repere_disjoncteur.ReadOnly = True
        '
        'Form_Importer_depuis_plan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 633)
        Me.Controls.Add(Me.SplitContainer_Titre)
        Me.Name = "Form_Importer_depuis_plan"
        Me.ShowIcon = False
        Me.Text = "DRANERO-BRASANIX - Importations départ depuis plan d'implantation"
        CType(Me.DataGridView_Carnet_Cables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer_Titre.Panel1.ResumeLayout(False)
        Me.SplitContainer_Titre.Panel1.PerformLayout()
        Me.SplitContainer_Titre.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer_Titre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer_Titre.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OpenFileDialog_DWG As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ComboBox_Liste_tenant As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button_Masquer_texte As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog_JPG As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DataGridView_Carnet_Cables As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label_Titre As System.Windows.Forms.Label
    Friend WithEvents SplitContainer_Titre As System.Windows.Forms.SplitContainer
    Friend WithEvents Column_Handel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Reperer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Section As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Armoire As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Puissance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Longueur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Commentaire As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Vérification As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_X As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Y As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Calque As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Couleur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Repere_disjoncteur As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
