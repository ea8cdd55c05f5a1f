Public Class Form_Selectionner_blocs
    ''' <summary>
    ''' Listing des blocs de la base de données
    ''' </summary>
    ''' <param name="MyDatabase"></param>
    Public Sub Load_DB(ByVal MyDatabase As Teigha.DatabaseServices.Database)
        Using DRANERO_nomenclature As Class_DRANERO_Nomenclature = New Class_DRANERO_Nomenclature
            DRANERO_nomenclature.Liste_Blocks_BD_dans_Checklistbox(CheckedListBox_liste_bloc, MyDatabase)
        End Using
    End Sub
    ''' <summary>
    ''' Bouton de recherche de bloc dans la liste
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Button_rechercher_Click(sender As Object, e As EventArgs) Handles Button_rechercher.Click
        Dim c As Integer = 0
        For i = 0 To CheckedListBox_liste_bloc.Items.Count - 1
            ' InStr gives 0 only when the text is absent, so any match ticks the item. Both sides
            ' are uppercased, making the search case-insensitive. An empty search text ticks every
            ' block. Items already ticked are counted again, and nothing is ever unticked.
            If InStr(CheckedListBox_liste_bloc.Items(i).ToString.ToUpper, TextBox_texte_calque.Text.ToString.ToUpper) Then
                CheckedListBox_liste_bloc.SetItemChecked(i, True)
                c = c + 1
            End If
        Next
        MsgBox("Vous avez sélectionné : " & (c) & " bloc(s)", MsgBoxStyle.Information, "DRANERO-BrasaNix")

    End Sub
    ''' <summary>
    ''' Clique du bouton de non validation
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Clique du bouton de validation
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' OK_Button has no DialogResult in the designer, so the result must be set here.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
