Imports Teigha.DatabaseServices

Public Class Form_Select_Layer
    ''' <summary>
    ''' Liste des calques de la base de données. Avec Bool_check_en_fonction_affichage, les calques
    ''' allumés et non gelés sont cochés ; sinon rien n'est coché.
    ''' </summary>
    Public Sub Load_DB(ByVal db As Database, ByVal Bool_check_en_fonction_affichage As Boolean)
        CheckedListBox1.Items.Clear()
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using acLyrTbl As LayerTable = ta.GetObject(db.LayerTableId, OpenMode.ForRead)
                For Each acObjId As ObjectId In acLyrTbl
                    Using acLyrTblRec As LayerTableRecord = ta.GetObject(acObjId, OpenMode.ForRead)
                        CheckedListBox1.Items.Add(acLyrTblRec.Name, Bool_check_en_fonction_affichage And Not acLyrTblRec.IsOff And Not acLyrTblRec.IsFrozen)
                    End Using
                Next
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Liste des blocs de la base de données (sans les blocs anonymes, vides ou de xref)
    ''' </summary>
    Public Sub Load_DB_bloc(ByVal db As Database)
        Using Class_Carnet_Cables As New Class_Outils_Carnet_Cables
            Class_Carnet_Cables.Liste_Blocks_BD_dans_Checklistbox(CheckedListBox1, db)
        End Using
    End Sub

    'Coche ou décoche les éléments contenant le texte, sans tenir compte de la casse
    Private Sub Cocher_elements_texte(ByVal Bool_cocher As Boolean)
        For i = 0 To CheckedListBox1.Items.Count - 1
            If InStr(CheckedListBox1.Items(i).ToString.ToUpper, TextBox_texte_bas.Text.ToUpper) Then
                CheckedListBox1.SetItemChecked(i, Bool_cocher)
            End If
        Next
    End Sub

    Private Sub Button_Cocher_Click(sender As Object, e As EventArgs) Handles Button_Cocher.Click
        Cocher_elements_texte(True)
    End Sub

    Private Sub Button_Decocher_Click(sender As Object, e As EventArgs) Handles Button_Decocher.Click
        Cocher_elements_texte(False)
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
