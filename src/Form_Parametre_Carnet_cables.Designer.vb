<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Parametre_Carnet_cables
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
        Me.TabControl_DRANERO = New System.Windows.Forms.TabControl()
        Me.TabPage_Nomenclature = New System.Windows.Forms.TabPage()
        Me.DataGridView_Liste_variable = New System.Windows.Forms.DataGridView()
        Me.Column_Attribut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Liste = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TabPage_Etiquettes = New System.Windows.Forms.TabPage()
        Me.Label_Nom_bloc_etiquette = New System.Windows.Forms.Label()
        Me.TextBox_Nom_bloc_etiquette = New System.Windows.Forms.TextBox()
        Me.Label_Bloc_Sous_Repere = New System.Windows.Forms.Label()
        Me.TextBox_Bloc_Sous_Repere = New System.Windows.Forms.TextBox()
        Me.Label_Sous_Etiquette_Repere = New System.Windows.Forms.Label()
        Me.TextBox_Sous_Etiquette_Repere = New System.Windows.Forms.TextBox()
        Me.Label_Sous_Etiquette_Section = New System.Windows.Forms.Label()
        Me.TextBox_Sous_Etiquette_Section = New System.Windows.Forms.TextBox()
        Me.Label_Sous_Etiquette_Type_cable = New System.Windows.Forms.Label()
        Me.TextBox_Sous_Etiquette_Type_cable = New System.Windows.Forms.TextBox()
        Me.Label_Sous_Etiquette_Disjoncteur = New System.Windows.Forms.Label()
        Me.TextBox_Sous_Etiquette_Disjoncteur = New System.Windows.Forms.TextBox()
        Me.Label_Sous_Etiquette_Tenant = New System.Windows.Forms.Label()
        Me.TextBox_Sous_Etiquette_Tenant = New System.Windows.Forms.TextBox()
        Me.Label_Largeur_etiquette = New System.Windows.Forms.Label()
        Me.NumericUpDown_Largeur_etiquette = New System.Windows.Forms.NumericUpDown()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TabControl_DRANERO.SuspendLayout()
        Me.TabPage_Nomenclature.SuspendLayout()
        CType(Me.DataGridView_Liste_variable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Etiquettes.SuspendLayout()
        CType(Me.NumericUpDown_Largeur_etiquette, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl_DRANERO
        '
        Me.TabControl_DRANERO.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl_DRANERO.Controls.Add(Me.TabPage_Nomenclature)
        Me.TabControl_DRANERO.Controls.Add(Me.TabPage_Etiquettes)
        Me.TabControl_DRANERO.Location = New System.Drawing.Point(12, 12)
        Me.TabControl_DRANERO.Name = "TabControl_DRANERO"
        Me.TabControl_DRANERO.SelectedIndex = 0
        Me.TabControl_DRANERO.Size = New System.Drawing.Size(600, 320)
        '
        'TabPage_Nomenclature
        '
        Me.TabPage_Nomenclature.Controls.Add(Me.DataGridView_Liste_variable)
        Me.TabPage_Nomenclature.Name = "TabPage_Nomenclature"
        Me.TabPage_Nomenclature.Text = "Attributs des blocs"
        '
        'DataGridView_Liste_variable
        '
        Me.DataGridView_Liste_variable.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Attribut, Me.Column_Name, Me.Column_Description, Me.Column_Liste})
        Me.DataGridView_Liste_variable.AllowUserToAddRows = False
        Me.DataGridView_Liste_variable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_Liste_variable.Name = "DataGridView_Liste_variable"
        '
        'Column_Attribut
        '
        Me.Column_Attribut.HeaderText = "Attribut"
        Me.Column_Attribut.Name = "Column_Attribut"
        '
        'Column_Name
        '
        Me.Column_Name.HeaderText = "Nom du bloc"
        Me.Column_Name.Name = "Column_Name"
        '
        'Column_Description
        '
        Me.Column_Description.HeaderText = "Description"
        Me.Column_Description.Name = "Column_Description"
        '
        'Column_Liste
        '
        Me.Column_Liste.HeaderText = "Colonne du carnet"
        Me.Column_Liste.Items.AddRange(New Object() {"Repère câble", "Section câble", "Type de câble", "Tenant", "Repère Disjoncteur", "Description", "Description2", "Description3", "Longueur", "Puissance", "Commentaire", "Commentaire2", "Commentaire3", "DRANERO-Texte1", "DRANERO-Texte2", "DRANERO-Texte3", "DRANERO-Texte4", "Mark cable", "Section cable", "Cable type", "Taking"})
        Me.Column_Liste.Name = "Column_Liste"
        Me.Column_Liste.Width = 150
        '
        'TabPage_Etiquettes
        '
        Me.TabPage_Etiquettes.Controls.Add(Me.Label_Nom_bloc_etiquette)
        Me.TabPage_Etiquettes.Controls.Add(Me.TextBox_Nom_bloc_etiquette)
        Me.TabPage_Etiquettes.Controls.Add(Me.Label_Bloc_Sous_Repere)
        Me.TabPage_Etiquettes.Controls.Add(Me.TextBox_Bloc_Sous_Repere)
        Me.TabPage_Etiquettes.Controls.Add(Me.Label_Sous_Etiquette_Repere)
        Me.TabPage_Etiquettes.Controls.Add(Me.TextBox_Sous_Etiquette_Repere)
        Me.TabPage_Etiquettes.Controls.Add(Me.Label_Sous_Etiquette_Section)
        Me.TabPage_Etiquettes.Controls.Add(Me.TextBox_Sous_Etiquette_Section)
        Me.TabPage_Etiquettes.Controls.Add(Me.Label_Sous_Etiquette_Type_cable)
        Me.TabPage_Etiquettes.Controls.Add(Me.TextBox_Sous_Etiquette_Type_cable)
        Me.TabPage_Etiquettes.Controls.Add(Me.Label_Sous_Etiquette_Disjoncteur)
        Me.TabPage_Etiquettes.Controls.Add(Me.TextBox_Sous_Etiquette_Disjoncteur)
        Me.TabPage_Etiquettes.Controls.Add(Me.Label_Sous_Etiquette_Tenant)
        Me.TabPage_Etiquettes.Controls.Add(Me.TextBox_Sous_Etiquette_Tenant)
        Me.TabPage_Etiquettes.Controls.Add(Me.Label_Largeur_etiquette)
        Me.TabPage_Etiquettes.Controls.Add(Me.NumericUpDown_Largeur_etiquette)
        Me.TabPage_Etiquettes.Name = "TabPage_Etiquettes"
        Me.TabPage_Etiquettes.Text = "Etiquettes"
        '
        'Label_Nom_bloc_etiquette
        '
        Me.Label_Nom_bloc_etiquette.AutoSize = True
        Me.Label_Nom_bloc_etiquette.Location = New System.Drawing.Point(15, 23)
        Me.Label_Nom_bloc_etiquette.Name = "Label_Nom_bloc_etiquette"
        Me.Label_Nom_bloc_etiquette.Text = "Bloc étiquette de câble"
        '
        'TextBox_Nom_bloc_etiquette
        '
        Me.TextBox_Nom_bloc_etiquette.Location = New System.Drawing.Point(260, 20)
        Me.TextBox_Nom_bloc_etiquette.Name = "TextBox_Nom_bloc_etiquette"
        Me.TextBox_Nom_bloc_etiquette.Size = New System.Drawing.Size(300, 20)
        '
        'Label_Bloc_Sous_Repere
        '
        Me.Label_Bloc_Sous_Repere.AutoSize = True
        Me.Label_Bloc_Sous_Repere.Location = New System.Drawing.Point(15, 53)
        Me.Label_Bloc_Sous_Repere.Name = "Label_Bloc_Sous_Repere"
        Me.Label_Bloc_Sous_Repere.Text = "Bloc sous-étiquette"
        '
        'TextBox_Bloc_Sous_Repere
        '
        Me.TextBox_Bloc_Sous_Repere.Location = New System.Drawing.Point(260, 50)
        Me.TextBox_Bloc_Sous_Repere.Name = "TextBox_Bloc_Sous_Repere"
        Me.TextBox_Bloc_Sous_Repere.Size = New System.Drawing.Size(300, 20)
        '
        'Label_Sous_Etiquette_Repere
        '
        Me.Label_Sous_Etiquette_Repere.AutoSize = True
        Me.Label_Sous_Etiquette_Repere.Location = New System.Drawing.Point(15, 83)
        Me.Label_Sous_Etiquette_Repere.Name = "Label_Sous_Etiquette_Repere"
        Me.Label_Sous_Etiquette_Repere.Text = "Attribut repère (sous-étiquette)"
        '
        'TextBox_Sous_Etiquette_Repere
        '
        Me.TextBox_Sous_Etiquette_Repere.Location = New System.Drawing.Point(260, 80)
        Me.TextBox_Sous_Etiquette_Repere.Name = "TextBox_Sous_Etiquette_Repere"
        Me.TextBox_Sous_Etiquette_Repere.Size = New System.Drawing.Size(300, 20)
        '
        'Label_Sous_Etiquette_Section
        '
        Me.Label_Sous_Etiquette_Section.AutoSize = True
        Me.Label_Sous_Etiquette_Section.Location = New System.Drawing.Point(15, 113)
        Me.Label_Sous_Etiquette_Section.Name = "Label_Sous_Etiquette_Section"
        Me.Label_Sous_Etiquette_Section.Text = "Attribut section (sous-étiquette)"
        '
        'TextBox_Sous_Etiquette_Section
        '
        Me.TextBox_Sous_Etiquette_Section.Location = New System.Drawing.Point(260, 110)
        Me.TextBox_Sous_Etiquette_Section.Name = "TextBox_Sous_Etiquette_Section"
        Me.TextBox_Sous_Etiquette_Section.Size = New System.Drawing.Size(300, 20)
        '
        'Label_Sous_Etiquette_Type_cable
        '
        Me.Label_Sous_Etiquette_Type_cable.AutoSize = True
        Me.Label_Sous_Etiquette_Type_cable.Location = New System.Drawing.Point(15, 143)
        Me.Label_Sous_Etiquette_Type_cable.Name = "Label_Sous_Etiquette_Type_cable"
        Me.Label_Sous_Etiquette_Type_cable.Text = "Attribut type de câble (sous-étiquette)"
        '
        'TextBox_Sous_Etiquette_Type_cable
        '
        Me.TextBox_Sous_Etiquette_Type_cable.Location = New System.Drawing.Point(260, 140)
        Me.TextBox_Sous_Etiquette_Type_cable.Name = "TextBox_Sous_Etiquette_Type_cable"
        Me.TextBox_Sous_Etiquette_Type_cable.Size = New System.Drawing.Size(300, 20)
        '
        'Label_Sous_Etiquette_Disjoncteur
        '
        Me.Label_Sous_Etiquette_Disjoncteur.AutoSize = True
        Me.Label_Sous_Etiquette_Disjoncteur.Location = New System.Drawing.Point(15, 173)
        Me.Label_Sous_Etiquette_Disjoncteur.Name = "Label_Sous_Etiquette_Disjoncteur"
        Me.Label_Sous_Etiquette_Disjoncteur.Text = "Attribut disjoncteur (sous-étiquette)"
        '
        'TextBox_Sous_Etiquette_Disjoncteur
        '
        Me.TextBox_Sous_Etiquette_Disjoncteur.Location = New System.Drawing.Point(260, 170)
        Me.TextBox_Sous_Etiquette_Disjoncteur.Name = "TextBox_Sous_Etiquette_Disjoncteur"
        Me.TextBox_Sous_Etiquette_Disjoncteur.Size = New System.Drawing.Size(300, 20)
        '
        'Label_Sous_Etiquette_Tenant
        '
        Me.Label_Sous_Etiquette_Tenant.AutoSize = True
        Me.Label_Sous_Etiquette_Tenant.Location = New System.Drawing.Point(15, 203)
        Me.Label_Sous_Etiquette_Tenant.Name = "Label_Sous_Etiquette_Tenant"
        Me.Label_Sous_Etiquette_Tenant.Text = "Attribut tenant (sous-étiquette)"
        '
        'TextBox_Sous_Etiquette_Tenant
        '
        Me.TextBox_Sous_Etiquette_Tenant.Location = New System.Drawing.Point(260, 200)
        Me.TextBox_Sous_Etiquette_Tenant.Name = "TextBox_Sous_Etiquette_Tenant"
        Me.TextBox_Sous_Etiquette_Tenant.Size = New System.Drawing.Size(300, 20)
        '
        'Label_Largeur_etiquette
        '
        Me.Label_Largeur_etiquette.AutoSize = True
        Me.Label_Largeur_etiquette.Location = New System.Drawing.Point(15, 233)
        Me.Label_Largeur_etiquette.Name = "Label_Largeur_etiquette"
        Me.Label_Largeur_etiquette.Text = "Largeur d'une étiquette (alignement)"
        '
        'NumericUpDown_Largeur_etiquette
        '
        Me.NumericUpDown_Largeur_etiquette.DecimalPlaces = 2
        Me.NumericUpDown_Largeur_etiquette.Location = New System.Drawing.Point(260, 230)
        Me.NumericUpDown_Largeur_etiquette.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDown_Largeur_etiquette.Name = "NumericUpDown_Largeur_etiquette"
        Me.NumericUpDown_Largeur_etiquette.Size = New System.Drawing.Size(100, 20)
        Me.NumericUpDown_Largeur_etiquette.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(456, 342)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(537, 342)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.Text = "Annuler"
        '
        'Form_Parametre_Carnet_cables
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(624, 377)
        Me.Controls.Add(Me.TabControl_DRANERO)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Name = "Form_Parametre_Carnet_cables"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DRANERO-BrasaNix - Paramètres du carnet de câbles"
        Me.TabControl_DRANERO.ResumeLayout(False)
        Me.TabPage_Nomenclature.ResumeLayout(False)
        CType(Me.DataGridView_Liste_variable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Etiquettes.ResumeLayout(False)
        Me.TabPage_Etiquettes.PerformLayout()
        CType(Me.NumericUpDown_Largeur_etiquette, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl_DRANERO As TabControl
    Friend WithEvents TabPage_Nomenclature As TabPage
    Friend WithEvents DataGridView_Liste_variable As DataGridView
    Friend WithEvents Column_Attribut As DataGridViewTextBoxColumn
    Friend WithEvents Column_Name As DataGridViewTextBoxColumn
    Friend WithEvents Column_Description As DataGridViewTextBoxColumn
    Friend WithEvents Column_Liste As DataGridViewComboBoxColumn
    Friend WithEvents TabPage_Etiquettes As TabPage
    Friend WithEvents Label_Nom_bloc_etiquette As Label
    Friend WithEvents TextBox_Nom_bloc_etiquette As TextBox
    Friend WithEvents Label_Bloc_Sous_Repere As Label
    Friend WithEvents TextBox_Bloc_Sous_Repere As TextBox
    Friend WithEvents Label_Sous_Etiquette_Repere As Label
    Friend WithEvents TextBox_Sous_Etiquette_Repere As TextBox
    Friend WithEvents Label_Sous_Etiquette_Section As Label
    Friend WithEvents TextBox_Sous_Etiquette_Section As TextBox
    Friend WithEvents Label_Sous_Etiquette_Type_cable As Label
    Friend WithEvents TextBox_Sous_Etiquette_Type_cable As TextBox
    Friend WithEvents Label_Sous_Etiquette_Disjoncteur As Label
    Friend WithEvents TextBox_Sous_Etiquette_Disjoncteur As TextBox
    Friend WithEvents Label_Sous_Etiquette_Tenant As Label
    Friend WithEvents TextBox_Sous_Etiquette_Tenant As TextBox
    Friend WithEvents Label_Largeur_etiquette As Label
    Friend WithEvents NumericUpDown_Largeur_etiquette As NumericUpDown
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
End Class
