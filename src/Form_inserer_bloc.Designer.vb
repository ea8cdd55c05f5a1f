<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Inserer_Bloc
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
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox_Echelle = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ComboBox_Layer = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox_Bloc = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_Color = New System.Windows.Forms.TextBox()
        Me.Label_message = New System.Windows.Forms.Label()
        Me.Label_Message_bloc = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(40, 146)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 65
        Me.Label8.Text = "Calque"
        Me.Label8.Visible = False
        '
        'TextBox_Echelle
        '
        Me.TextBox_Echelle.Location = New System.Drawing.Point(197, 167)
        Me.TextBox_Echelle.Name = "TextBox_Echelle"
        Me.TextBox_Echelle.Size = New System.Drawing.Size(405, 20)
        Me.TextBox_Echelle.TabIndex = 63
        Me.TextBox_Echelle.Text = "1"
        Me.TextBox_Echelle.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(318, 117)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 62
        Me.Button1.Text = "Valider"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ComboBox_Layer
        '
        Me.ComboBox_Layer.FormattingEnabled = True
        Me.ComboBox_Layer.Location = New System.Drawing.Point(197, 146)
        Me.ComboBox_Layer.Name = "ComboBox_Layer"
        Me.ComboBox_Layer.Size = New System.Drawing.Size(405, 21)
        Me.ComboBox_Layer.TabIndex = 61
        Me.ComboBox_Layer.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "Bloc à inserer"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(38, 174)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "Echelle"
        Me.Label1.Visible = False
        '
        'ComboBox_Bloc
        '
        Me.ComboBox_Bloc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Bloc.FormattingEnabled = True
        Me.ComboBox_Bloc.Location = New System.Drawing.Point(197, 73)
        Me.ComboBox_Bloc.Name = "ComboBox_Bloc"
        Me.ComboBox_Bloc.Size = New System.Drawing.Size(405, 21)
        Me.ComboBox_Bloc.Sorted = True
        Me.ComboBox_Bloc.TabIndex = 57
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 196)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 99
        Me.Label3.Text = "Couleur"
        Me.Label3.Visible = False
        '
        'TextBox_Color
        '
        Me.TextBox_Color.Location = New System.Drawing.Point(197, 193)
        Me.TextBox_Color.Name = "TextBox_Color"
        Me.TextBox_Color.Size = New System.Drawing.Size(405, 20)
        Me.TextBox_Color.TabIndex = 100
        Me.TextBox_Color.Visible = False
        '
        'Label_message
        '
        Me.Label_message.AutoSize = True
        Me.Label_message.Location = New System.Drawing.Point(37, 25)
        Me.Label_message.Name = "Label_message"
        Me.Label_message.Size = New System.Drawing.Size(19, 13)
        Me.Label_message.TabIndex = 101
        Me.Label_message.Text = "...."
        '
        'Label_Message_bloc
        '
        Me.Label_Message_bloc.AutoSize = True
        Me.Label_Message_bloc.Location = New System.Drawing.Point(194, 97)
        Me.Label_Message_bloc.Name = "Label_Message_bloc"
        Me.Label_Message_bloc.Size = New System.Drawing.Size(19, 13)
        Me.Label_Message_bloc.TabIndex = 102
        Me.Label_Message_bloc.Text = "...."
        '
        'Form_Inserer_Bloc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(656, 197)
        Me.Controls.Add(Me.Label_Message_bloc)
        Me.Controls.Add(Me.Label_message)
        Me.Controls.Add(Me.TextBox_Color)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBox_Echelle)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ComboBox_Layer)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox_Bloc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Form_Inserer_Bloc"
        Me.ShowIcon = False
        Me.Text = "DRANERO-BRASANIX - Inserer Bloc"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox_Echelle As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents ComboBox_Layer As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox_Bloc As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox_Color As TextBox
    Friend WithEvents Label_message As Label
    Friend WithEvents Label_Message_bloc As Label
End Class
