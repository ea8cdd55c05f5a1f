''' <summary>
''' Drives the drawing lifecycle on copies of Exemple.dwg: opening, listing and choosing layouts,
''' saving under a new name, closing and reopening, prompting to save, and refusing files that
''' cannot be opened. The window's private flags Bool_Open_dwg and Bool_modification_du_dwg are read
''' through Champ and set through Changer_champ. This lets the save prompt be tested without editing
''' the drawing.
''' </summary>
Public Class DessinTests

    <Fact>
    Public Sub Ouvrir_enregistrer_sous_fermer_et_rouvrir_la_copie()
        Dim Str_fichier = Copie("Exemple.dwg")
        Dim Str_copie = IO.Path.Combine(IO.Path.GetDirectoryName(Str_fichier), "Copie.dwg")
        Dim f = Ouvrir(Str_fichier)
        Sur_UI(Sub()
                   Assert.True(Champ(f, "Bool_Open_dwg"))
                   Assert.Equal({"Model", "Layout1"}, f.ToolStripComboBox_Liste_presentation.Items.Cast(Of String))
                   Assert.Equal("Model", f.ToolStripComboBox_Liste_presentation.Text)
                   f.Enregistrer_dessin_sous(Str_copie)
                   f.ToolStripButton_close_dwg.PerformClick()
                   Assert.False(Champ(f, "Bool_Open_dwg"))
                   ' Closing clears the open flag and releases the database reference.
                   Assert.Null(f.db)
               End Sub)
        Ouvrir(Str_copie)
        Sur_UI(Sub() Assert.True(Champ(f, "Bool_Open_dwg")))
        ' Comparing the placed blocks of both files after reopening shows that the save-as kept
        ' the content.
        Assert.Equal(Blocs_poses(Str_fichier), Blocs_poses(Str_copie))
    End Sub

    <Fact>
    Public Sub Choisir_une_presentation_la_rend_courante()
        Dim f = Ouvrir(Copie("Exemple.dwg"))
        Sur_UI(Sub()
                   f.ToolStripComboBox_Liste_presentation.Text = "Layout1"
                   Assert.Equal("Layout1", Teigha.DatabaseServices.LayoutManager.Current.CurrentLayout)
               End Sub)
    End Sub

    <Fact>
    Public Sub Proposer_enregistrement_seulement_si_le_dessin_est_modifie()
        Dim Str_fichier = Copie("Exemple.dwg")
        Dim f = Ouvrir(Str_fichier)
        Sur_UI(Sub()
                   Messages.Clear()
                   ' An unmodified drawing answers No without showing any message.
                   Assert.Equal(MsgBoxResult.No, f.Proposer_Enregistrement())
                   Assert.Empty(Messages)
                   Changer_champ(f, "Bool_modification_du_dwg", True)
                   Reponse_MsgBox = DialogResult.Cancel
                   ' Cancel leaves the drawing marked as modified.
                   Assert.Equal(MsgBoxResult.Cancel, f.Proposer_Enregistrement())
                   Assert.True(Champ(f, "Bool_modification_du_dwg"))
                   ' The file is deleted so that its reappearance proves the Yes answer saved to
                   ' the same path, and the flag is then cleared.
                   IO.File.Delete(Str_fichier)
                   Reponse_MsgBox = DialogResult.Yes
                   Assert.Equal(MsgBoxResult.Yes, f.Proposer_Enregistrement())
                   Reponse_MsgBox = DialogResult.OK
                   Assert.False(Champ(f, "Bool_modification_du_dwg"))
                   Assert.True(IO.File.Exists(Str_fichier))
               End Sub)
    End Sub

    <Fact>
    Public Sub Un_fichier_absent_ou_illisible_ne_s_ouvre_pas()
        Dim Str_illisible = Copie("Exemple.dwg")
        IO.File.WriteAllText(Str_illisible, "pas un dessin")
        ' A path that does not exist and a copy overwritten with plain text must both fail, each
        ' with a message mentioning the opening.
        For Each Str_fichier In {Str_illisible & ".absent", Str_illisible}
            Messages.Clear()
            Dim f = Ouvrir(Str_fichier)
            Sur_UI(Sub()
                       Assert.False(Champ(f, "Bool_Open_dwg"))
                       Assert.Contains(Messages, Function(m) m.Contains("ouverture"))
                   End Sub)
        Next
    End Sub

End Class
