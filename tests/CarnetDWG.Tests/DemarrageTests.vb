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

End Class
