Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

#Region "DESCRIPTION NOMENCLATURE"

    ''' <summary>
    ''' Met d'accord la description brute (Column_Nomenclature_Description, écrite dans le bloc par
    ''' Save_description_bloc) et la description visible d'une ligne de la nomenclature.
    ''' Une saisie directe dans la brute donne la visible, comme à l'importation : la brute
    ''' elle-même, ou rien de changé pour une brute "#DRANERO#" (relue à la prochaine importation).
    ''' Tout autre changement (visible, import Excel, colonnes d'informations) refait la brute :
    ''' la visibilité et la référence ajoutées en fin de visible (" - Wall - A12", règle
    ''' Ajouter_variable_dans_description_bloc) sont enlevées, la description étant commune aux
    ''' lignes du même bloc ; les colonnes d'informations remplies (à partir de Fabricant, comme
    ''' MAJ_ALL_BLOC_similaire_Info_descrption) donnent le format
    ''' "#DRANERO##DESC#texte#FIN##COLONNE#valeur#FIN#" que relit l'importation.
    ''' </summary>
    Public Sub Mise_en_forme_description_bloc(ByVal row As Integer)
        Dim Str_brut As String = Convert.ToString(DataGridView_Nomenclature.Item("Column_Nomenclature_Description", row).Value)
        If DataGridView_Nomenclature.CurrentCell IsNot Nothing AndAlso DataGridView_Nomenclature.CurrentCell.RowIndex = row AndAlso DataGridView_Nomenclature.CurrentCell.OwningColumn.Name = "Column_Nomenclature_Description" Then
            If Not Str_brut.Contains("#DRANERO#") Then
                DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", row).Value = Str_brut
            End If
            Exit Sub
        End If

        Dim Str_visibilite As String = Trim(Convert.ToString(DataGridView_Nomenclature.Item("Column_Block_Dyn_Visiblite", row).Value))
        Dim Str_reference As String = Trim(Convert.ToString(DataGridView_Nomenclature.Item("Column_Block_Reference", row).Value))
        Dim Str_description As String = Convert.ToString(DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", row).Value)
        Using Class_Nomenclature As New Class_DRANERO_Nomenclature
            Dim Str_suffixe As String = Class_Nomenclature.Ajouter_variable_dans_description_bloc("", Str_visibilite, Str_reference)
            If Str_suffixe <> "" And Str_description.EndsWith(Str_suffixe) Then
                Str_description = Class_Nomenclature.Enlever_variable_dans_description_bloc(Str_description, Str_visibilite, Str_reference)
                DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", row).Value = Str_description
            End If
        End Using

        Dim Str_infos As String = ""
        For i As Integer = 11 To DataGridView_Nomenclature.Columns.Count - 1
            Dim Str_valeur As String = Convert.ToString(DataGridView_Nomenclature.Item(i, row).Value)
            If Str_valeur <> "" Then
                Str_infos = Str_infos & "#" & DataGridView_Nomenclature.Columns(i).Name & "#" & Str_valeur & "#FIN#"
            End If
        Next
        If Str_infos = "" Then
            DataGridView_Nomenclature.Item("Column_Nomenclature_Description", row).Value = Str_description
        Else
            DataGridView_Nomenclature.Item("Column_Nomenclature_Description", row).Value = "#DRANERO##DESC#" & Str_description & "#FIN#" & Str_infos
        End If
    End Sub

#End Region

End Class
