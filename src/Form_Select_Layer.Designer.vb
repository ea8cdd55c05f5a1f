<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Select_Layer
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
        Me.Label_Texte_haut = New System.Windows.Forms.Label()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Label_texte_bas = New System.Windows.Forms.Label()
        Me.TextBox_texte_bas = New System.Windows.Forms.TextBox()
        Me.Button_Cocher = New System.Windows.Forms.Button()
        Me.Button_Decocher = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label_Texte_haut
        '
        Me.Label_Texte_haut.AutoSize = True
        Me.Label_Texte_haut.Location = New System.Drawing.Point(12, 9)
        Me.Label_Texte_haut.Name = "Label_Texte_haut"
        Me.Label_Texte_haut.Size = New System.Drawing.Size(125, 13)
        Me.Label_Texte_haut.TabIndex = 0
        Me.Label_Texte_haut.Text = "Sélectionner les calques :"
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(12, 30)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(496, 334)
        Me.CheckedListBox1.Sorted = True
        Me.CheckedListBox1.TabIndex = 1
        '
        'Label_texte_bas
        '
        Me.Label_texte_bas.AutoSize = True
        Me.Label_texte_bas.Location = New System.Drawing.Point(12, 377)
        Me.Label_texte_bas.Name = "Label_texte_bas"
        Me.Label_texte_bas.Size = New System.Drawing.Size(330, 13)
        Me.Label_texte_bas.TabIndex = 2
        Me.Label_texte_bas.Text = "Outils : Cocher ou Décocher les calques comportant le texte suivant :"
        '
        'TextBox_texte_bas
        '
        Me.TextBox_texte_bas.Location = New System.Drawing.Point(12, 396)
        Me.TextBox_texte_bas.Name = "TextBox_texte_bas"
        Me.TextBox_texte_bas.Size = New System.Drawing.Size(334, 20)
        Me.TextBox_texte_bas.TabIndex = 3
        '
        'Button_Cocher
        '
        Me.Button_Cocher.Location = New System.Drawing.Point(352, 394)
        Me.Button_Cocher.Name = "Button_Cocher"
        Me.Button_Cocher.Size = New System.Drawing.Size(75, 23)
        Me.Button_Cocher.TabIndex = 4
        Me.Button_Cocher.Text = "Cocher"
        Me.Button_Cocher.UseVisualStyleBackColor = True
        '
        'Button_Decocher
        '
        Me.Button_Decocher.Location = New System.Drawing.Point(433, 394)
        Me.Button_Decocher.Name = "Button_Decocher"
        Me.Button_Decocher.Size = New System.Drawing.Size(75, 23)
        Me.Button_Decocher.TabIndex = 5
        Me.Button_Decocher.Text = "Décocher"
        Me.Button_Decocher.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(362, 430)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'Form_Select_Layer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(520, 468)
        Me.Controls.Add(Me.Label_Texte_haut)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.Label_texte_bas)
        Me.Controls.Add(Me.TextBox_texte_bas)
        Me.Controls.Add(Me.Button_Cocher)
        Me.Controls.Add(Me.Button_Decocher)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Select_Layer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DRANERO-BrasaNix - Sélectionner les calques"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_Texte_haut As Label
    Friend WithEvents CheckedListBox1 As CheckedListBox
    Friend WithEvents Label_texte_bas As Label
    Friend WithEvents TextBox_texte_bas As TextBox
    Friend WithEvents Button_Cocher As Button
    Friend WithEvents Button_Decocher As Button
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
