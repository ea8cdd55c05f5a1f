''' <summary>
''' Shows a dialog where the user composes a label pattern of two increment slots and two free
''' texts, with two preview labels showing what the first and second generated results would look
''' like. Almost every option change and text edit calls Exemple, which rebuilds both previews from
''' the current control states. Exemple keeps no state between calls. OK and Cancel only set
''' DialogResult and close, so whoever opened the dialog reads the chosen options from its controls.
''' </summary>
Public Class Dialog_Reperer_attributs

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Setting DialogResult before Close lets a ShowDialog caller tell OK apart from Cancel or
        ' the window's close box.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub RadioButton_val1_numero_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_val1_numero.CheckedChanged
        Exemple()

    End Sub

    ''' <summary>
    ''' Builds each preview line as resource prefix, first slot, first text, second slot, second
    ''' text. The second line shows each slot's following value.
    ''' </summary>
    Private Sub Exemple()
        '####### EXEMPLE #######

        Dim ValeurIncrement1 As String = ""
        Dim ValeurIncrement11 As String = ""
        ' First slot: letter gives A then B, number gives 1 then 2, the calque option gives F on
        ' both lines, and any other choice leaves the slot empty.
        If Me.RadioButton_val1_lettre.Checked = True Then
            ValeurIncrement1 = "A"
            ValeurIncrement11 = "B"

        Else
            If Me.RadioButton_val1_numero.Checked = True Then
                ValeurIncrement1 = "1"
                ValeurIncrement11 = "2"
            Else
                If Me.RadioButton_Lettre_calque.Checked = True Then
                    ValeurIncrement1 = "F"
                    ValeurIncrement11 = "F"
                Else
                    ValeurIncrement1 = ""
                    ValeurIncrement11 = ""
                End If
            End If
        End If


        Dim ValeurIncrement2 As String = ""
        Dim ValeurIncrement22 As String = ""
        If Me.RadioButton_val2_lettre.Checked = True Then
            ValeurIncrement2 = "A"
            ValeurIncrement22 = "B"

        Else
            If Me.RadioButton_val2_numero.Checked = True Then
                ' The first line shows the typed start value exactly as entered, without padding.
                ValeurIncrement2 = Me.TextBox_Incrementé_2.Text
                ' Val gives the number of the text, 0 when the box is empty. For example, "041"
                ' gives 42.
                Dim ValeurSuivante As String = Val(Me.TextBox_Incrementé_2.Text) + 1
                ' Pads the next value to three digits, so "7" becomes 8 and then "008", and "42"
                ' becomes 43 and then "043". Values of three or more digits, such as 100, are kept
                ' as they are.
                If ValeurSuivante.Count = 1 Then
                    ValeurSuivante = "00" + ValeurSuivante
                Else
                    If ValeurSuivante.Count = 2 Then
                        ValeurSuivante = "0" + ValeurSuivante
                    End If
                End If
                ValeurIncrement22 = ValeurSuivante
            Else
                ValeurIncrement2 = ""
                ValeurIncrement22 = ""
            End If
        End If

        ' The text boxes are read on every call, so typing in either box updates both previews at
        ' once.
        Me.Label_exemple_1.Text = My.Resources.Exemple_Résultat_Ligne_1 + ValeurIncrement1 + Me.TextBox_Texte_1.Text + ValeurIncrement2 + Me.TextBox_Texte_2.Text

        Me.Label_exemple_2.Text = My.Resources.Exemple_Résultat_Ligne_2 + ValeurIncrement11 + Me.TextBox_Texte_1.Text + ValeurIncrement22 + Me.TextBox_Texte_2.Text

    End Sub

    ''' <summary>
    ''' Exemple reads none of the cable, section, type, tenant or description options, so refreshing
    ''' here leaves both previews unchanged.
    ''' </summary>
    Private Sub RadioButton_Repere_Cable_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_Repere_Cable.CheckedChanged
        Exemple()
    End Sub

    Private Sub RadioButton_Section_Cable_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_Section_Cable.CheckedChanged
        Exemple()
    End Sub

    Private Sub RadioButton_Type_Cable_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_Type_Cable.CheckedChanged
        Exemple()
    End Sub

    Private Sub RadioButton_Tenant_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_Tenant.CheckedChanged
        Exemple()
    End Sub

    Private Sub RadioButton_Description_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_Description.CheckedChanged
        Exemple()
    End Sub

    Private Sub RadioButton_val1_lettre_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_val1_lettre.CheckedChanged
        Exemple()
    End Sub

    Private Sub RadioButton_val1_aucun_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_val1_aucun.CheckedChanged
        Exemple()
    End Sub

    Private Sub TextBox_Texte_1_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Texte_1.TextChanged
        Exemple()
    End Sub

    Private Sub RadioButton_val2_lettre_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_val2_lettre.CheckedChanged
        Exemple()
    End Sub

    Private Sub RadioButton_val2_numero_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_val2_numero.CheckedChanged
        Exemple()
    End Sub

    Private Sub RadioButton_val2_aucun_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_val2_aucun.CheckedChanged
        Exemple()
    End Sub

    Private Sub TextBox_Texte_2_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Texte_2.TextChanged
        Exemple()
    End Sub

    Private Sub Dialog_Reperer_attributs_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub


    Private Sub TextBox_Incrementé_2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox_Incrementé_2.KeyPress
        ' Marking the key as handled drops it, so only digits and control keys such as Backspace
        ' reach the start-value box.
        e.Handled = Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar)
    End Sub
    Private Sub RadioButton_Lettre_calque_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_Lettre_calque.CheckedChanged

    End Sub
End Class
