<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Export_WORD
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
        Me.TextBox_lien_WORD = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.OpenFileDialog_WORD = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog_WORD = New System.Windows.Forms.SaveFileDialog()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBox_CABLE = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBox_DISJONCTEUR = New System.Windows.Forms.CheckBox()
        Me.CheckBox_TENANT = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DESCRIPTION = New System.Windows.Forms.CheckBox()
        Me.CheckBox_SECTION = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBox_LONGUEUR = New System.Windows.Forms.CheckBox()
        Me.CheckBox_COMMENTAIRE = New System.Windows.Forms.CheckBox()
        Me.CheckBox_TYPE_CABLE = New System.Windows.Forms.CheckBox()
        Me.CheckBox_PUISSANCE = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox_lien_WORD
        '
        Me.TextBox_lien_WORD.Enabled = False
        Me.TextBox_lien_WORD.Location = New System.Drawing.Point(72, 35)
        Me.TextBox_lien_WORD.Name = "TextBox_lien_WORD"
        Me.TextBox_lien_WORD.Size = New System.Drawing.Size(321, 20)
        Me.TextBox_lien_WORD.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(421, 35)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(124, 20)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Ouvrir Modèle Word"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'OpenFileDialog_WORD
        '
        Me.OpenFileDialog_WORD.Filter = "Fichiers WORD(*.doc)|*.doc"
        '
        'SaveFileDialog_WORD
        '
        Me.SaveFileDialog_WORD.Filter = "Fichiers WORD(*.doc)|*.doc"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(238, 296)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(124, 20)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Créer WORD"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CheckBox_CABLE
        '
        Me.CheckBox_CABLE.AutoSize = True
        Me.CheckBox_CABLE.Checked = True
        Me.CheckBox_CABLE.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_CABLE.Location = New System.Drawing.Point(95, 118)
        Me.CheckBox_CABLE.Name = "CheckBox_CABLE"
        Me.CheckBox_CABLE.Size = New System.Drawing.Size(164, 17)
        Me.CheckBox_CABLE.TabIndex = 4
        Me.CheckBox_CABLE.Text = "Repère Cable ( #REPERE# )"
        Me.CheckBox_CABLE.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(485, 26)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Merci de sélectionner les élements à rechercher dans votre fichier WORD et à remp" &
    "lacer par la valeur" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " du carrnet de câble"
        '
        'CheckBox_DISJONCTEUR
        '
        Me.CheckBox_DISJONCTEUR.AutoSize = True
        Me.CheckBox_DISJONCTEUR.Checked = True
        Me.CheckBox_DISJONCTEUR.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_DISJONCTEUR.Location = New System.Drawing.Point(95, 141)
        Me.CheckBox_DISJONCTEUR.Name = "CheckBox_DISJONCTEUR"
        Me.CheckBox_DISJONCTEUR.Size = New System.Drawing.Size(184, 17)
        Me.CheckBox_DISJONCTEUR.TabIndex = 6
        Me.CheckBox_DISJONCTEUR.Text = "Disjoncteur ( #DISJONCTEUR# )"
        Me.CheckBox_DISJONCTEUR.UseVisualStyleBackColor = True
        '
        'CheckBox_TENANT
        '
        Me.CheckBox_TENANT.AutoSize = True
        Me.CheckBox_TENANT.Checked = True
        Me.CheckBox_TENANT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_TENANT.Location = New System.Drawing.Point(95, 164)
        Me.CheckBox_TENANT.Name = "CheckBox_TENANT"
        Me.CheckBox_TENANT.Size = New System.Drawing.Size(133, 17)
        Me.CheckBox_TENANT.TabIndex = 7
        Me.CheckBox_TENANT.Text = "Tenant ( #TENANT# )"
        Me.CheckBox_TENANT.UseVisualStyleBackColor = True
        '
        'CheckBox_DESCRIPTION
        '
        Me.CheckBox_DESCRIPTION.AutoSize = True
        Me.CheckBox_DESCRIPTION.Checked = True
        Me.CheckBox_DESCRIPTION.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_DESCRIPTION.Location = New System.Drawing.Point(95, 187)
        Me.CheckBox_DESCRIPTION.Name = "CheckBox_DESCRIPTION"
        Me.CheckBox_DESCRIPTION.Size = New System.Drawing.Size(181, 17)
        Me.CheckBox_DESCRIPTION.TabIndex = 8
        Me.CheckBox_DESCRIPTION.Text = "Description ( #DESCRIPTION# )"
        Me.CheckBox_DESCRIPTION.UseVisualStyleBackColor = True
        '
        'CheckBox_SECTION
        '
        Me.CheckBox_SECTION.AutoSize = True
        Me.CheckBox_SECTION.Location = New System.Drawing.Point(307, 118)
        Me.CheckBox_SECTION.Name = "CheckBox_SECTION"
        Me.CheckBox_SECTION.Size = New System.Drawing.Size(138, 17)
        Me.CheckBox_SECTION.TabIndex = 10
        Me.CheckBox_SECTION.Text = "Section ( #SECTION# )"
        Me.CheckBox_SECTION.UseVisualStyleBackColor = True
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(351, 251)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(120, 20)
        Me.NumericUpDown1.TabIndex = 11
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 251)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(143, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Nombre d'étiquette par câble"
        '
        'CheckBox_LONGUEUR
        '
        Me.CheckBox_LONGUEUR.AutoSize = True
        Me.CheckBox_LONGUEUR.Location = New System.Drawing.Point(307, 141)
        Me.CheckBox_LONGUEUR.Name = "CheckBox_LONGUEUR"
        Me.CheckBox_LONGUEUR.Size = New System.Drawing.Size(161, 17)
        Me.CheckBox_LONGUEUR.TabIndex = 13
        Me.CheckBox_LONGUEUR.Text = "Longueur ( #LONGUEUR# )"
        Me.CheckBox_LONGUEUR.UseVisualStyleBackColor = True
        '
        'CheckBox_COMMENTAIRE
        '
        Me.CheckBox_COMMENTAIRE.AutoSize = True
        Me.CheckBox_COMMENTAIRE.Location = New System.Drawing.Point(307, 164)
        Me.CheckBox_COMMENTAIRE.Name = "CheckBox_COMMENTAIRE"
        Me.CheckBox_COMMENTAIRE.Size = New System.Drawing.Size(196, 17)
        Me.CheckBox_COMMENTAIRE.TabIndex = 14
        Me.CheckBox_COMMENTAIRE.Text = "Commentaire ( #COMMENTAIRE# )"
        Me.CheckBox_COMMENTAIRE.UseVisualStyleBackColor = True
        '
        'CheckBox_TYPE_CABLE
        '
        Me.CheckBox_TYPE_CABLE.AutoSize = True
        Me.CheckBox_TYPE_CABLE.Location = New System.Drawing.Point(307, 187)
        Me.CheckBox_TYPE_CABLE.Name = "CheckBox_TYPE_CABLE"
        Me.CheckBox_TYPE_CABLE.Size = New System.Drawing.Size(151, 17)
        Me.CheckBox_TYPE_CABLE.TabIndex = 15
        Me.CheckBox_TYPE_CABLE.Text = "Type de câble ( #TYPE# )"
        Me.CheckBox_TYPE_CABLE.UseVisualStyleBackColor = True
        '
        'CheckBox_PUISSANCE
        '
        Me.CheckBox_PUISSANCE.AutoSize = True
        Me.CheckBox_PUISSANCE.Location = New System.Drawing.Point(307, 210)
        Me.CheckBox_PUISSANCE.Name = "CheckBox_PUISSANCE"
        Me.CheckBox_PUISSANCE.Size = New System.Drawing.Size(165, 17)
        Me.CheckBox_PUISSANCE.TabIndex = 16
        Me.CheckBox_PUISSANCE.Text = "Puissance ( #PUISSANCE# )"
        Me.CheckBox_PUISSANCE.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(199, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Sélectionner votre fichier modèle WORD"
        '
        'Dialog_Export_WORD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(633, 338)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CheckBox_PUISSANCE)
        Me.Controls.Add(Me.CheckBox_TYPE_CABLE)
        Me.Controls.Add(Me.CheckBox_COMMENTAIRE)
        Me.Controls.Add(Me.CheckBox_LONGUEUR)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.CheckBox_SECTION)
        Me.Controls.Add(Me.CheckBox_DESCRIPTION)
        Me.Controls.Add(Me.CheckBox_TENANT)
        Me.Controls.Add(Me.CheckBox_DISJONCTEUR)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBox_CABLE)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox_lien_WORD)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Export_WORD"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Exporter vers Word"
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox_lien_WORD As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog_WORD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog_WORD As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CheckBox_CABLE As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_DISJONCTEUR As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_TENANT As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_DESCRIPTION As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_SECTION As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_LONGUEUR As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_COMMENTAIRE As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_TYPE_CABLE As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_PUISSANCE As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
