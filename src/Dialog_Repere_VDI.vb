''' <summary>
''' Choix du tri et du format des repères VDI, lus par Class_Outils_Carnet_Cables.Reperer_Carnet_VDI.
''' </summary>
Public Class Dialog_Repere_VDI

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog_Repere_VDI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'la lettre de départ ne doit jamais être vide ( lue comme Char )
        ComboBox_LEttre.SelectedIndex = 0
    End Sub

    'le texte libre ne sert qu'au repérage type 2
    Private Sub RadioButton_reperage_type_1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_reperage_type_1.CheckedChanged
        TextBox_repererage.Enabled = Not RadioButton_reperage_type_1.Checked
    End Sub

End Class
