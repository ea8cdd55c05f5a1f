''' <summary>
''' Dialog for choosing a block: the button closes it with an OK result only once a block is chosen,
''' and the color box takes digit keystrokes only.
''' </summary>
Public Class Form_Inserer_Bloc

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If ComboBox_Bloc.Text <> "" Then
            ' A caller using ShowDialog reads this OK result; an empty choice keeps the dialog
            ' open instead.
            DialogResult = DialogResult.OK
            Me.Close()
        Else
            MsgBox("Merci de sélectionner un bloc", vbInformation, "DRANERO-BrasaNix")
        End If


    End Sub

    Private Sub TextBox_Color_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox_Color.KeyPress

        ' Setting Handled drops every non-digit keystroke before it reaches the box.
        e.Handled = Not Char.IsDigit(e.KeyChar)

    End Sub

    Private Sub Form_Inserer_Bloc_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub TextBox_Color_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Color.TextChanged

    End Sub
End Class
