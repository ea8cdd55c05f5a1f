<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Repere_VDI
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel_Tri = New System.Windows.Forms.Panel()
        Me.RadioButton_Sort_NON = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Sort_X_asc = New System.Windows.Forms.RadioButton()
        Me.RadioButton_sort_X_desc = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Sort_Xet_Y = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Axe = New System.Windows.Forms.RadioButton()
        Me.RadioButton_sort_y_asc = New System.Windows.Forms.RadioButton()
        Me.RadioButton_sort_Y_desc = New System.Windows.Forms.RadioButton()
        Me.RadioButton_SOrt_Yet_X = New System.Windows.Forms.RadioButton()
        Me.Panel_Reperage = New System.Windows.Forms.Panel()
        Me.RadioButton_reperage_type_1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_reperage_type_2 = New System.Windows.Forms.RadioButton()
        Me.TextBox_repererage = New System.Windows.Forms.TextBox()
        Me.ComboBox_LEttre = New System.Windows.Forms.ComboBox()
        Me.NumericUpDown_Position_1 = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel_Tri.SuspendLayout()
        Me.Panel_Reperage.SuspendLayout()
        CType(Me.NumericUpDown_Position_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(286, 235)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 5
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
        'Panel_Tri
        '
        Me.Panel_Tri.Controls.Add(Me.RadioButton_Sort_NON)
        Me.Panel_Tri.Controls.Add(Me.RadioButton_Sort_X_asc)
        Me.Panel_Tri.Controls.Add(Me.RadioButton_sort_X_desc)
        Me.Panel_Tri.Controls.Add(Me.RadioButton_Sort_Xet_Y)
        Me.Panel_Tri.Controls.Add(Me.RadioButton_Axe)
        Me.Panel_Tri.Controls.Add(Me.RadioButton_sort_y_asc)
        Me.Panel_Tri.Controls.Add(Me.RadioButton_sort_Y_desc)
        Me.Panel_Tri.Controls.Add(Me.RadioButton_SOrt_Yet_X)
        Me.Panel_Tri.Location = New System.Drawing.Point(12, 28)
        Me.Panel_Tri.Name = "Panel_Tri"
        Me.Panel_Tri.Size = New System.Drawing.Size(420, 55)
        Me.Panel_Tri.TabIndex = 0
        '
        'RadioButton_Sort_NON
        '
        Me.RadioButton_Sort_NON.AutoSize = True
        Me.RadioButton_Sort_NON.Checked = True
        Me.RadioButton_Sort_NON.Location = New System.Drawing.Point(5, 5)
        Me.RadioButton_Sort_NON.Name = "RadioButton_Sort_NON"
        Me.RadioButton_Sort_NON.TabIndex = 0
        Me.RadioButton_Sort_NON.TabStop = True
        Me.RadioButton_Sort_NON.Text = "Aucun tri"
        Me.RadioButton_Sort_NON.UseVisualStyleBackColor = True
        '
        'RadioButton_Sort_X_asc
        '
        Me.RadioButton_Sort_X_asc.AutoSize = True
        Me.RadioButton_Sort_X_asc.Location = New System.Drawing.Point(105, 5)
        Me.RadioButton_Sort_X_asc.Name = "RadioButton_Sort_X_asc"
        Me.RadioButton_Sort_X_asc.TabIndex = 1
        Me.RadioButton_Sort_X_asc.Text = "X croissant"
        Me.RadioButton_Sort_X_asc.UseVisualStyleBackColor = True
        '
        'RadioButton_sort_X_desc
        '
        Me.RadioButton_sort_X_desc.AutoSize = True
        Me.RadioButton_sort_X_desc.Location = New System.Drawing.Point(205, 5)
        Me.RadioButton_sort_X_desc.Name = "RadioButton_sort_X_desc"
        Me.RadioButton_sort_X_desc.TabIndex = 2
        Me.RadioButton_sort_X_desc.Text = "X décroissant"
        Me.RadioButton_sort_X_desc.UseVisualStyleBackColor = True
        '
        'RadioButton_Sort_Xet_Y
        '
        Me.RadioButton_Sort_Xet_Y.AutoSize = True
        Me.RadioButton_Sort_Xet_Y.Location = New System.Drawing.Point(315, 5)
        Me.RadioButton_Sort_Xet_Y.Name = "RadioButton_Sort_Xet_Y"
        Me.RadioButton_Sort_Xet_Y.TabIndex = 3
        Me.RadioButton_Sort_Xet_Y.Text = "X puis Y"
        Me.RadioButton_Sort_Xet_Y.UseVisualStyleBackColor = True
        '
        'RadioButton_Axe
        '
        Me.RadioButton_Axe.AutoSize = True
        Me.RadioButton_Axe.Location = New System.Drawing.Point(5, 30)
        Me.RadioButton_Axe.Name = "RadioButton_Axe"
        Me.RadioButton_Axe.TabIndex = 4
        Me.RadioButton_Axe.Text = "Suivant l'axe"
        Me.RadioButton_Axe.UseVisualStyleBackColor = True
        '
        'RadioButton_sort_y_asc
        '
        Me.RadioButton_sort_y_asc.AutoSize = True
        Me.RadioButton_sort_y_asc.Location = New System.Drawing.Point(105, 30)
        Me.RadioButton_sort_y_asc.Name = "RadioButton_sort_y_asc"
        Me.RadioButton_sort_y_asc.TabIndex = 5
        Me.RadioButton_sort_y_asc.Text = "Y croissant"
        Me.RadioButton_sort_y_asc.UseVisualStyleBackColor = True
        '
        'RadioButton_sort_Y_desc
        '
        Me.RadioButton_sort_Y_desc.AutoSize = True
        Me.RadioButton_sort_Y_desc.Location = New System.Drawing.Point(205, 30)
        Me.RadioButton_sort_Y_desc.Name = "RadioButton_sort_Y_desc"
        Me.RadioButton_sort_Y_desc.TabIndex = 6
        Me.RadioButton_sort_Y_desc.Text = "Y décroissant"
        Me.RadioButton_sort_Y_desc.UseVisualStyleBackColor = True
        '
        'RadioButton_SOrt_Yet_X
        '
        Me.RadioButton_SOrt_Yet_X.AutoSize = True
        Me.RadioButton_SOrt_Yet_X.Location = New System.Drawing.Point(315, 30)
        Me.RadioButton_SOrt_Yet_X.Name = "RadioButton_SOrt_Yet_X"
        Me.RadioButton_SOrt_Yet_X.TabIndex = 7
        Me.RadioButton_SOrt_Yet_X.Text = "Y puis X"
        Me.RadioButton_SOrt_Yet_X.UseVisualStyleBackColor = True
        '
        'Panel_Reperage
        '
        Me.Panel_Reperage.Controls.Add(Me.RadioButton_reperage_type_1)
        Me.Panel_Reperage.Controls.Add(Me.RadioButton_reperage_type_2)
        Me.Panel_Reperage.Controls.Add(Me.TextBox_repererage)
        Me.Panel_Reperage.Location = New System.Drawing.Point(12, 134)
        Me.Panel_Reperage.Name = "Panel_Reperage"
        Me.Panel_Reperage.Size = New System.Drawing.Size(420, 55)
        Me.Panel_Reperage.TabIndex = 1
        '
        'RadioButton_reperage_type_1
        '
        Me.RadioButton_reperage_type_1.AutoSize = True
        Me.RadioButton_reperage_type_1.Checked = True
        Me.RadioButton_reperage_type_1.Location = New System.Drawing.Point(5, 5)
        Me.RadioButton_reperage_type_1.Name = "RadioButton_reperage_type_1"
        Me.RadioButton_reperage_type_1.TabIndex = 0
        Me.RadioButton_reperage_type_1.TabStop = True
        Me.RadioButton_reperage_type_1.Text = "Armoire-Lettre-Numéro"
        Me.RadioButton_reperage_type_1.UseVisualStyleBackColor = True
        '
        'RadioButton_reperage_type_2
        '
        Me.RadioButton_reperage_type_2.AutoSize = True
        Me.RadioButton_reperage_type_2.Location = New System.Drawing.Point(5, 30)
        Me.RadioButton_reperage_type_2.Name = "RadioButton_reperage_type_2"
        Me.RadioButton_reperage_type_2.TabIndex = 1
        Me.RadioButton_reperage_type_2.Text = "Texte-Lettre-Numéro"
        Me.RadioButton_reperage_type_2.UseVisualStyleBackColor = True
        '
        'TextBox_repererage
        '
        Me.TextBox_repererage.Enabled = False
        Me.TextBox_repererage.Location = New System.Drawing.Point(175, 29)
        Me.TextBox_repererage.Name = "TextBox_repererage"
        Me.TextBox_repererage.Size = New System.Drawing.Size(200, 20)
        Me.TextBox_repererage.TabIndex = 2
        '
        'ComboBox_LEttre
        '
        Me.ComboBox_LEttre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_LEttre.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"})
        Me.ComboBox_LEttre.Location = New System.Drawing.Point(120, 197)
        Me.ComboBox_LEttre.Name = "ComboBox_LEttre"
        Me.ComboBox_LEttre.Size = New System.Drawing.Size(50, 21)
        Me.ComboBox_LEttre.TabIndex = 2
        '
        'NumericUpDown_Position_1
        '
        Me.NumericUpDown_Position_1.Location = New System.Drawing.Point(310, 198)
        Me.NumericUpDown_Position_1.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.NumericUpDown_Position_1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_Position_1.Name = "NumericUpDown_Position_1"
        Me.NumericUpDown_Position_1.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown_Position_1.TabIndex = 3
        Me.NumericUpDown_Position_1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Tri des lignes avant repérage"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 115)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Format du repère"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 200)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Lettre de départ"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(200, 200)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Numéro de départ"
        '
        'Dialog_Repere_VDI
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(444, 276)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumericUpDown_Position_1)
        Me.Controls.Add(Me.ComboBox_LEttre)
        Me.Controls.Add(Me.Panel_Reperage)
        Me.Controls.Add(Me.Panel_Tri)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Repere_VDI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Repérer les câbles VDI"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel_Tri.ResumeLayout(False)
        Me.Panel_Tri.PerformLayout()
        Me.Panel_Reperage.ResumeLayout(False)
        Me.Panel_Reperage.PerformLayout()
        CType(Me.NumericUpDown_Position_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Panel_Tri As System.Windows.Forms.Panel
    Friend WithEvents RadioButton_Sort_NON As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Sort_X_asc As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_sort_X_desc As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Sort_Xet_Y As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Axe As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_sort_y_asc As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_sort_Y_desc As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_SOrt_Yet_X As System.Windows.Forms.RadioButton
    Friend WithEvents Panel_Reperage As System.Windows.Forms.Panel
    Friend WithEvents RadioButton_reperage_type_1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_reperage_type_2 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox_repererage As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox_LEttre As System.Windows.Forms.ComboBox
    Friend WithEvents NumericUpDown_Position_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
