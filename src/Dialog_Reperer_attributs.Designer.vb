<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Reperer_attributs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dialog_Reperer_attributs))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TextBox_Texte_1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButton_val1_lettre = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RadioButton_Lettre_calque = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadioButton_val1_aucun = New System.Windows.Forms.RadioButton()
        Me.RadioButton_val1_numero = New System.Windows.Forms.RadioButton()
        Me.Label_exemple_1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.RadioButton_Repere_Cable = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RadioButton_Section_Cable = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Type_Cable = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Tenant = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Description = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TextBox_Incrementé_2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RadioButton_val2_aucun = New System.Windows.Forms.RadioButton()
        Me.RadioButton_val2_lettre = New System.Windows.Forms.RadioButton()
        Me.RadioButton_val2_numero = New System.Windows.Forms.RadioButton()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox_Texte_2 = New System.Windows.Forms.TextBox()
        Me.Label_exemple_2 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.RadioButton_Axe = New System.Windows.Forms.RadioButton()
        Me.RadioButton_SOrt_Yet_X = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Sort_Xet_Y = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Sort_NON = New System.Windows.Forms.RadioButton()
        Me.RadioButton_sort_X_desc = New System.Windows.Forms.RadioButton()
        Me.RadioButton_sort_Y_desc = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.RadioButton_Sort_X_asc = New System.Windows.Forms.RadioButton()
        Me.RadioButton_sort_y_asc = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'TextBox_Texte_1
        '
        resources.ApplyResources(Me.TextBox_Texte_1, "TextBox_Texte_1")
        Me.TextBox_Texte_1.Name = "TextBox_Texte_1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'RadioButton_val1_lettre
        '
        resources.ApplyResources(Me.RadioButton_val1_lettre, "RadioButton_val1_lettre")
        Me.RadioButton_val1_lettre.Name = "RadioButton_val1_lettre"
        Me.RadioButton_val1_lettre.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.RadioButton_Lettre_calque)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.RadioButton_val1_aucun)
        Me.Panel3.Controls.Add(Me.RadioButton_val1_lettre)
        Me.Panel3.Controls.Add(Me.RadioButton_val1_numero)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'RadioButton_Lettre_calque
        '
        resources.ApplyResources(Me.RadioButton_Lettre_calque, "RadioButton_Lettre_calque")
        Me.RadioButton_Lettre_calque.Name = "RadioButton_Lettre_calque"
        Me.RadioButton_Lettre_calque.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'RadioButton_val1_aucun
        '
        resources.ApplyResources(Me.RadioButton_val1_aucun, "RadioButton_val1_aucun")
        Me.RadioButton_val1_aucun.Checked = True
        Me.RadioButton_val1_aucun.Name = "RadioButton_val1_aucun"
        Me.RadioButton_val1_aucun.TabStop = True
        Me.RadioButton_val1_aucun.UseVisualStyleBackColor = True
        '
        'RadioButton_val1_numero
        '
        resources.ApplyResources(Me.RadioButton_val1_numero, "RadioButton_val1_numero")
        Me.RadioButton_val1_numero.Name = "RadioButton_val1_numero"
        Me.RadioButton_val1_numero.UseVisualStyleBackColor = True
        '
        'Label_exemple_1
        '
        resources.ApplyResources(Me.Label_exemple_1, "Label_exemple_1")
        Me.Label_exemple_1.Name = "Label_exemple_1"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label7.Name = "Label7"
        '
        'RadioButton_Repere_Cable
        '
        resources.ApplyResources(Me.RadioButton_Repere_Cable, "RadioButton_Repere_Cable")
        Me.RadioButton_Repere_Cable.Checked = True
        Me.RadioButton_Repere_Cable.Name = "RadioButton_Repere_Cable"
        Me.RadioButton_Repere_Cable.TabStop = True
        Me.RadioButton_Repere_Cable.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label2.Name = "Label2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label4.Name = "Label4"
        '
        'RadioButton_Section_Cable
        '
        resources.ApplyResources(Me.RadioButton_Section_Cable, "RadioButton_Section_Cable")
        Me.RadioButton_Section_Cable.Name = "RadioButton_Section_Cable"
        Me.RadioButton_Section_Cable.TabStop = True
        Me.RadioButton_Section_Cable.UseVisualStyleBackColor = True
        '
        'RadioButton_Type_Cable
        '
        resources.ApplyResources(Me.RadioButton_Type_Cable, "RadioButton_Type_Cable")
        Me.RadioButton_Type_Cable.Name = "RadioButton_Type_Cable"
        Me.RadioButton_Type_Cable.TabStop = True
        Me.RadioButton_Type_Cable.UseVisualStyleBackColor = True
        '
        'RadioButton_Tenant
        '
        resources.ApplyResources(Me.RadioButton_Tenant, "RadioButton_Tenant")
        Me.RadioButton_Tenant.Name = "RadioButton_Tenant"
        Me.RadioButton_Tenant.TabStop = True
        Me.RadioButton_Tenant.UseVisualStyleBackColor = True
        '
        'RadioButton_Description
        '
        resources.ApplyResources(Me.RadioButton_Description, "RadioButton_Description")
        Me.RadioButton_Description.Name = "RadioButton_Description"
        Me.RadioButton_Description.TabStop = True
        Me.RadioButton_Description.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.RadioButton_Description)
        Me.Panel1.Controls.Add(Me.RadioButton_Repere_Cable)
        Me.Panel1.Controls.Add(Me.RadioButton_Tenant)
        Me.Panel1.Controls.Add(Me.RadioButton_Section_Cable)
        Me.Panel1.Controls.Add(Me.RadioButton_Type_Cable)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.TextBox_Texte_1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.TextBox_Incrementé_2)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.RadioButton_val2_aucun)
        Me.Panel4.Controls.Add(Me.RadioButton_val2_lettre)
        Me.Panel4.Controls.Add(Me.RadioButton_val2_numero)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'TextBox_Incrementé_2
        '
        resources.ApplyResources(Me.TextBox_Incrementé_2, "TextBox_Incrementé_2")
        Me.TextBox_Incrementé_2.Name = "TextBox_Incrementé_2"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'RadioButton_val2_aucun
        '
        resources.ApplyResources(Me.RadioButton_val2_aucun, "RadioButton_val2_aucun")
        Me.RadioButton_val2_aucun.Checked = True
        Me.RadioButton_val2_aucun.Name = "RadioButton_val2_aucun"
        Me.RadioButton_val2_aucun.TabStop = True
        Me.RadioButton_val2_aucun.UseVisualStyleBackColor = True
        '
        'RadioButton_val2_lettre
        '
        resources.ApplyResources(Me.RadioButton_val2_lettre, "RadioButton_val2_lettre")
        Me.RadioButton_val2_lettre.Name = "RadioButton_val2_lettre"
        Me.RadioButton_val2_lettre.UseVisualStyleBackColor = True
        '
        'RadioButton_val2_numero
        '
        resources.ApplyResources(Me.RadioButton_val2_numero, "RadioButton_val2_numero")
        Me.RadioButton_val2_numero.Name = "RadioButton_val2_numero"
        Me.RadioButton_val2_numero.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.TextBox_Texte_2)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'TextBox_Texte_2
        '
        resources.ApplyResources(Me.TextBox_Texte_2, "TextBox_Texte_2")
        Me.TextBox_Texte_2.Name = "TextBox_Texte_2"
        '
        'Label_exemple_2
        '
        resources.ApplyResources(Me.Label_exemple_2, "Label_exemple_2")
        Me.Label_exemple_2.Name = "Label_exemple_2"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.RadioButton_Axe)
        Me.Panel6.Controls.Add(Me.RadioButton_SOrt_Yet_X)
        Me.Panel6.Controls.Add(Me.RadioButton_Sort_Xet_Y)
        Me.Panel6.Controls.Add(Me.RadioButton_Sort_NON)
        Me.Panel6.Controls.Add(Me.RadioButton_sort_X_desc)
        Me.Panel6.Controls.Add(Me.RadioButton_sort_Y_desc)
        Me.Panel6.Controls.Add(Me.Label8)
        Me.Panel6.Controls.Add(Me.RadioButton_Sort_X_asc)
        Me.Panel6.Controls.Add(Me.RadioButton_sort_y_asc)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'RadioButton_Axe
        '
        resources.ApplyResources(Me.RadioButton_Axe, "RadioButton_Axe")
        Me.RadioButton_Axe.Name = "RadioButton_Axe"
        Me.RadioButton_Axe.UseVisualStyleBackColor = True
        '
        'RadioButton_SOrt_Yet_X
        '
        resources.ApplyResources(Me.RadioButton_SOrt_Yet_X, "RadioButton_SOrt_Yet_X")
        Me.RadioButton_SOrt_Yet_X.Name = "RadioButton_SOrt_Yet_X"
        Me.RadioButton_SOrt_Yet_X.UseVisualStyleBackColor = True
        '
        'RadioButton_Sort_Xet_Y
        '
        resources.ApplyResources(Me.RadioButton_Sort_Xet_Y, "RadioButton_Sort_Xet_Y")
        Me.RadioButton_Sort_Xet_Y.Name = "RadioButton_Sort_Xet_Y"
        Me.RadioButton_Sort_Xet_Y.UseVisualStyleBackColor = True
        '
        'RadioButton_Sort_NON
        '
        resources.ApplyResources(Me.RadioButton_Sort_NON, "RadioButton_Sort_NON")
        Me.RadioButton_Sort_NON.Checked = True
        Me.RadioButton_Sort_NON.Name = "RadioButton_Sort_NON"
        Me.RadioButton_Sort_NON.TabStop = True
        Me.RadioButton_Sort_NON.UseVisualStyleBackColor = True
        '
        'RadioButton_sort_X_desc
        '
        resources.ApplyResources(Me.RadioButton_sort_X_desc, "RadioButton_sort_X_desc")
        Me.RadioButton_sort_X_desc.Name = "RadioButton_sort_X_desc"
        Me.RadioButton_sort_X_desc.UseVisualStyleBackColor = True
        '
        'RadioButton_sort_Y_desc
        '
        resources.ApplyResources(Me.RadioButton_sort_Y_desc, "RadioButton_sort_Y_desc")
        Me.RadioButton_sort_Y_desc.Name = "RadioButton_sort_Y_desc"
        Me.RadioButton_sort_Y_desc.UseVisualStyleBackColor = True
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label8.Name = "Label8"
        '
        'RadioButton_Sort_X_asc
        '
        resources.ApplyResources(Me.RadioButton_Sort_X_asc, "RadioButton_Sort_X_asc")
        Me.RadioButton_Sort_X_asc.Name = "RadioButton_Sort_X_asc"
        Me.RadioButton_Sort_X_asc.UseVisualStyleBackColor = True
        '
        'RadioButton_sort_y_asc
        '
        resources.ApplyResources(Me.RadioButton_sort_y_asc, "RadioButton_sort_y_asc")
        Me.RadioButton_sort_y_asc.Name = "RadioButton_sort_y_asc"
        Me.RadioButton_sort_y_asc.UseVisualStyleBackColor = True
        '
        'Dialog_Reperer_attributs
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Label_exemple_2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label_exemple_1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Reperer_attributs"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TextBox_Texte_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioButton_val1_lettre As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton_val1_numero As System.Windows.Forms.RadioButton
    Friend WithEvents Label_exemple_1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents RadioButton_Repere_Cable As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RadioButton_Section_Cable As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_val1_aucun As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Type_Cable As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Tenant As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Description As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton_val2_aucun As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_val2_lettre As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_val2_numero As System.Windows.Forms.RadioButton
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Texte_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label_exemple_2 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton_Sort_NON As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_sort_X_desc As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_sort_Y_desc As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents RadioButton_Sort_X_asc As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_sort_y_asc As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Lettre_calque As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox_Incrementé_2 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton_Axe As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_SOrt_Yet_X As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Sort_Xet_Y As System.Windows.Forms.RadioButton

End Class
