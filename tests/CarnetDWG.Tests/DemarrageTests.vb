''' <summary>
''' Checks how the main window handles its cable-book parameters at start-up. Once the window is up,
''' the parameters form and the ini file exist. Values saved with OK are read back by a fresh form,
''' Cancel restores the saved values, and an unreadable ini is replaced by the shipped one. Tests
''' that write the ini read its text first and write it back in Finally, so later tests still find
''' the default settings.
''' </summary>
Public Class DemarrageTests

    <Fact>
    Public Sub Le_demarrage_cree_les_parametres_et_le_fichier_ini()
        Dim f = Fenetre()
        Sur_UI(Sub()
                   Assert.NotNull(f.My_Form_Parametre)
                   Assert.True(IO.File.Exists(New CarnetDWG.Class_Logiciel_DRANERO_Brasanix().Path_myplsbrasanix_ini))
                   Assert.Equal("DRANERO_Repere_cable_T", f.My_Form_Parametre.TextBox_Nom_bloc_etiquette.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Les_parametres_enregistres_sont_relus()
        Fenetre()
        Dim Str_ini = New CarnetDWG.Class_Logiciel_DRANERO_Brasanix().Path_myplsbrasanix_ini
        Dim Str_sauvegarde = IO.File.ReadAllText(Str_ini)
        Try
            Sur_UI(Sub()
                       ' The first form saves through OK, and the second is a new instance, so its
                       ' values can only come from the ini file.
                       Using Parametres As New CarnetDWG.Form_Parametre_Carnet_cables
                           Parametres.Show()
                           Parametres.TextBox_Bloc_Sous_Repere.Text = "MON_SOUS_REPERE"
                           Parametres.NumericUpDown_Largeur_etiquette.Value = 12.5D
                           Parametres.DataGridView_Liste_variable.Rows.Add("REP", "MON_BLOC", "Repère", "Repère câble")
                           Parametres.OK_Button.PerformClick()
                       End Using
                       Using Relu As New CarnetDWG.Form_Parametre_Carnet_cables
                           Assert.Equal("MON_SOUS_REPERE", Relu.TextBox_Bloc_Sous_Repere.Text)
                           Assert.Equal(12.5D, Relu.NumericUpDown_Largeur_etiquette.Value)
                           ' Exactly one row, with no empty new-row line, because the parameters
                           ' grid keeps AllowUserToAddRows off, as asserted in the Cancel test.
                           Assert.Equal(1, Relu.DataGridView_Liste_variable.RowCount)
                           Assert.Equal("Repère câble", Relu.DataGridView_Liste_variable.Item("Column_Liste", 0).Value)
                       End Using
                   End Sub)
        Finally
            IO.File.WriteAllText(Str_ini, Str_sauvegarde)
        End Try
    End Sub

    <Fact>
    Public Sub Annuler_les_parametres_rend_ceux_qui_sont_enregistres()
        Dim f = Fenetre()
        Sur_UI(Sub()
                   Dim Parametres = f.My_Form_Parametre
                   ' Le message posté passe dans la boucle de la fenêtre modale ouverte par le menu
                   f.BeginInvoke(Sub()
                                     Parametres.TextBox_Nom_bloc_etiquette.Text = "AUTRE_BLOC"
                                     Parametres.NumericUpDown_Largeur_etiquette.Value = 3
                                     Parametres.Cancel_Button.PerformClick()
                                 End Sub)
                   ' The menu click opens the form modally and returns only after the posted
                   ' lambda clicks Cancel, so the edits must be gone: the saved block name and
                   ' width 10 are back.
                   f.CarnetDeCâblesToolStripMenuItem1.PerformClick()
                   Assert.Equal("DRANERO_Repere_cable_T", Parametres.TextBox_Nom_bloc_etiquette.Text)
                   Assert.Equal(10D, Parametres.NumericUpDown_Largeur_etiquette.Value)
                   Assert.False(Parametres.DataGridView_Liste_variable.AllowUserToAddRows)
               End Sub)
    End Sub

    <Fact>
    Public Sub Un_fichier_ini_illisible_est_remplace_par_celui_du_logiciel()
        Fenetre()
        Dim Str_ini = New CarnetDWG.Class_Logiciel_DRANERO_Brasanix().Path_myplsbrasanix_ini
        Dim Str_sauvegarde = IO.File.ReadAllText(Str_ini)
        Try
            ' Overwrites the ini with text that cannot be parsed before the check runs on it.
            IO.File.WriteAllText(Str_ini, "<DRANERO>")
            Dim class_ini As New CarnetDWG.Class_Fichier_Ini
            class_ini.Verification_Fichier_INI()
            ' Reading back the default label block name shows that the file was replaced rather
            ' than left unreadable.
            Assert.Equal("DRANERO_Repere_cable_T", class_ini.Function_Read_Valeur_Fichier_INI_XML("PARAMETRES-CARNET-CABLES", "TextBox_Nom_bloc_etiquette"))
        Finally
            IO.File.WriteAllText(Str_ini, Str_sauvegarde)
        End Try
    End Sub

End Class
