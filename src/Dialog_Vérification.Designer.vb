<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Vérification
    Inherits System.Windows.Forms.Form

    'Form reremplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dialog_Vérification))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBox_Verif_section = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Verif_type = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Verif_description = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBox_ne_pas_importer_sans_repere = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox_Liste_tenant = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label7.Name = "Label7"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label2.Name = "Label2"
        '
        'CheckBox_Verif_section
        '
        resources.ApplyResources(Me.CheckBox_Verif_section, "CheckBox_Verif_section")
        Me.CheckBox_Verif_section.Checked = True
        Me.CheckBox_Verif_section.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Verif_section.Name = "CheckBox_Verif_section"
        Me.CheckBox_Verif_section.UseVisualStyleBackColor = True
        '
        'CheckBox_Verif_type
        '
        resources.ApplyResources(Me.CheckBox_Verif_type, "CheckBox_Verif_type")
        Me.CheckBox_Verif_type.Name = "CheckBox_Verif_type"
        Me.CheckBox_Verif_type.UseVisualStyleBackColor = True
        '
        'CheckBox_Verif_description
        '
        resources.ApplyResources(Me.CheckBox_Verif_description, "CheckBox_Verif_description")
        Me.CheckBox_Verif_description.Name = "CheckBox_Verif_description"
        Me.CheckBox_Verif_description.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label1.Name = "Label1"
        '
        'CheckBox_ne_pas_importer_sans_repere
        '
        resources.ApplyResources(Me.CheckBox_ne_pas_importer_sans_repere, "CheckBox_ne_pas_importer_sans_repere")
        Me.CheckBox_ne_pas_importer_sans_repere.Checked = True
        Me.CheckBox_ne_pas_importer_sans_repere.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_ne_pas_importer_sans_repere.Name = "CheckBox_ne_pas_importer_sans_repere"
        Me.CheckBox_ne_pas_importer_sans_repere.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label3.Name = "Label3"
        '
        'ComboBox_Liste_tenant
        '
        Me.ComboBox_Liste_tenant.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox_Liste_tenant, "ComboBox_Liste_tenant")
        Me.ComboBox_Liste_tenant.Name = "ComboBox_Liste_tenant"
        '
        'Dialog_Vérification
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.ComboBox_Liste_tenant)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CheckBox_ne_pas_importer_sans_repere)
        Me.Controls.Add(Me.CheckBox_Verif_description)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBox_Verif_type)
        Me.Controls.Add(Me.CheckBox_Verif_section)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Vérification"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents CheckBox_Verif_section As CheckBox
    Friend WithEvents CheckBox_Verif_type As CheckBox
    Friend WithEvents CheckBox_Verif_description As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents CheckBox_ne_pas_importer_sans_repere As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBox_Liste_tenant As ComboBox
    Friend WithEvents Button1 As Button
End Class
