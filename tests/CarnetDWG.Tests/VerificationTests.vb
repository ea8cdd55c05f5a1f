Imports System.Drawing

''' <summary>
''' Onglet Vérification : le carnet de câbles de Verification_carnet.dwg (C1 du tenant TD1, puis C1,
''' C2, C3 du TGBT) contre le schéma Verification_schema.dwg (C1 ; C2 d'une autre section ; C4
''' absent du carnet ; un départ sans repère ; pas de C3).
''' </summary>
Public Class VerificationTests

    ''' <summary>
    ''' Répond à la prochaine fenêtre modale de type T (à appeler sur le fil des fenêtres).
    ''' </summary>
    Private Shared Sub Repondre(Of T As Form)(Reponse As Action(Of T))
        ' A WinForms Timer, so its ticks run on the UI thread; the modal dialog opened right after
        ' keeps pumping messages, which lets the handler find that dialog.
        Dim Minuteur As New Timer With {.Interval = 50}
        AddHandler Minuteur.Tick, Sub()
                                      For Each Boite In Application.OpenForms.OfType(Of T).ToList
                                          ' Disposing on the first match stops the timer, so a
                                          ' dialog of type T opened later is not answered.
                                          Minuteur.Dispose()
                                          ' Reponse runs inside the tick; clicking OK there closes
                                          ' the modal dialog and lets the waiting call return.
                                          Reponse(Boite)
                                      Next
                                  End Sub
        Minuteur.Start()
    End Sub

    ''' <summary>
    ''' Ouvre le plan et son carnet, puis le schéma à vérifier, le dialogue répondu par Choix.
    ''' </summary>
    Private Shared Function Ouvrir_verification(Optional Choix As Action(Of Dialog_Vérification) = Nothing) As Form_DRANERO_BrasaNix
        Dim f = Ouvrir(Copie("Verification_carnet.dwg"))
        Sur_UI(Sub()
                   ' Cleared and then refreshed, so the carnet holds only what
                   ' Actualiser_Datagridview_cables puts back, not rows left by earlier tests on
                   ' the shared window.
                   f.DataGridView_Carnet_Cables.Rows.Clear()
                   f.Actualiser_Datagridview_cables()
                   f.CheckBox_Attribut_Tenant.Checked = True
                   f.TabControl_Applications.SelectedTab = f.TabPage_Verification
                   ' The answer is set up before Ouvrir_plan_verification, because that call shows
                   ' Dialog_Vérification modally and does not return until it is closed.
                   Repondre(Of Dialog_Vérification)(Sub(d)
                                                         d.ComboBox_Liste_tenant.Text = "TGBT"
                                                         ' Choix runs after the tenant is set and before OK,
                                                         ' so a test can change other options of the dialog.
                                                         If Choix IsNot Nothing Then Choix(d)
                                                         d.OK_Button.PerformClick()
                                                     End Sub)
                   f.Ouvrir_plan_verification(Copie("Verification_schema.dwg"))
               End Sub)
        Return f
    End Function

    ''' <summary>
    ''' Gives the Column_Vérification cell of the first row whose Column_Reperer is Str_repere and,
    ''' when Str_tenant is not empty, whose Column_Armoire is Str_tenant; First throws when no row
    ''' matches, which fails the test.
    ''' </summary>
    Private Shared Function Verif(g As DataGridView, Str_repere As String, Optional Str_tenant As String = "") As DataGridViewCell
        Return g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Column_Reperer").Value = Str_repere AndAlso (Str_tenant = "" OrElse r.Cells("Column_Armoire").Value = Str_tenant)).Cells("Column_Vérification")
    End Function

    <Fact>
    Public Sub Ouvrir_un_plan_a_verifier_le_compare_au_carnet_dans_les_deux_sens()
        Dim f = Ouvrir_verification()
        Sur_UI(Sub()
                   Dim V = f.DataGridView_Verification
                   Assert.True(Champ(f, "bool_schema_is_open"))
                   ' The schema's cables in order: C3 is not in the schema, and the departure
                   ' without a mark is left out by default.
                   Assert.Equal({"C1", "C2", "C4"}, V.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Column_Reperer").Value)))
                   Assert.Equal("Vérification effectuée", Verif(V, "C1").Value)
                   Assert.NotEqual(Color.White.ToArgb, V("Column_Reperer", 0).InheritedStyle.ForeColor.ToArgb)
                   Assert.Equal(Color.LightGreen, Verif(V, "C1").Style.BackColor)
                   ' C2 is found, but its section differs; the message carries the carnet's value,
                   ' 3G1.5.
                   Assert.Equal(" Erreur Séction de câble : 3G1.5", Verif(V, "C2").Value)
                   Assert.Equal(Color.LightCoral, Verif(V, "C2").Style.BackColor)
                   Assert.Equal("Câble introuvable", Verif(V, "C4").Value)
                   ' The reverse direction: a carnet cable missing from the schema is flagged in
                   ' the carnet's own grid.
                   Assert.Equal("Câble introuvable", Verif(f.DataGridView_Carnet_Cables, "C3").Value)
                   ' Tenant TGBT : le C1 du TD1 est masqué et ne sert pas de modèle.
                   Assert.False(Verif(f.DataGridView_Carnet_Cables, "C1", "TD1").OwningRow.Visible)
                   Assert.Equal({"TD1", "TGBT"}, f.ComboBox_Liste_tenant.Items.Cast(Of String))
               End Sub)
        ' Un nouveau dessin ferme le plan à vérifier.
        Ouvrir(Copie("Exemple.dwg"))
        Sur_UI(Sub()
                   ' Opening another drawing must reset the schema state: flag off, database field
                   ' Nothing, check grid empty.
                   Assert.False(Champ(f, "bool_schema_is_open"))
                   Assert.Null(Champ(f, "db_SCHEMA"))
                   Assert.Equal(0, f.DataGridView_Verification.RowCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub Reperer_des_cellules_du_carnet_les_verifie_contre_le_plan()
        Dim f = Ouvrir_verification()
        Sur_UI(Sub()
                   Dim C = f.DataGridView_Carnet_Cables
                   C.ClearSelection()
                   ' Only C3's mark cell is selected, so the menu acts on that one row.
                   Verif(C, "C3").OwningRow.Cells("Column_Reperer").Selected = True
                   Repondre(Of Dialog_Reperer_attributs)(Sub(d)
                                                             d.TextBox_Texte_1.Text = "C4"
                                                             d.OK_Button.PerformClick()
                                                         End Sub)
                   f.RepérerLesCellulesSélectionnéesToolStripMenuItem.PerformClick()
                   ' The renamed row is checked again at once: C4 is in the schema with another
                   ' section, so the section error replaces "not found".
                   Assert.Equal(" Erreur Séction de câble : 3G1.5", Verif(C, "C4").Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub Importer_des_valeurs_du_carnet_les_ecrit_dans_le_plan_a_verifier()
        Dim f = Ouvrir_verification()
        Dim Str_schema As String = Nothing
        Sur_UI(Sub()
                   Dim V = f.DataGridView_Verification
                   ' Kept so the saved file can be read back after the save and after the final
                   ' Yes.
                   Str_schema = CType(Champ(f, "db_SCHEMA"), Teigha.DatabaseServices.Database).Filename
                   V.ClearSelection()
                   Verif(V, "C2").Selected = True
                   ' Copies only the section from the carnet row into the schema row, which then
                   ' passes the check.
                   f.ImporterValeursSectionCâbleToolStripMenuItem.PerformClick()
                   Assert.Equal("3G1.5", Verif(V, "C2").OwningRow.Cells("Column_Section").Value)
                   Assert.Equal("Vérification effectuée", Verif(V, "C2").Value)
                   f.ToolStripButton1.PerformClick()
                   ' After the text T=C2, every following line may be anything not starting with
                   ' T=, up to a line T=3G1.5, so the new section must be the next T= value after
                   ' C2.
                   Assert.Matches("T=C2(\n(?!T=).*)*\nT=3G1\.5", IO.File.ReadAllText(Str_schema))
                   ' « L'ensemble des valeurs » copie tous les champs ; le plan modifié est proposé à
                   ' l'enregistrement quand un autre dessin s'ouvre.
                   V.ClearSelection()
                   Verif(V, "C1").Selected = True
                   ' Copies every field of carnet row C1, the breaker mark Q1 included.
                   f.ImporterLensembleDesValeursToolStripMenuItem.PerformClick()
                   Assert.Equal("Q1", Verif(V, "C1").OwningRow.Cells("Column_Repere_disjoncteur").Value)
                   ' The schema is now changed and not saved; the box asking to save when another
                   ' drawing opens will be answered Yes.
                   Reponse_MsgBox = DialogResult.Yes
               End Sub)
        Ouvrir(Copie("Exemple.dwg"))
        ' Reponse_MsgBox is shared by every test, so OK is put back for the others.
        Reponse_MsgBox = DialogResult.OK
        ' T=25 in the file shows that the full import was saved by the Yes answer.
        Assert.Contains("T=25", IO.File.ReadAllLines(Str_schema))
    End Sub

    <Fact>
    Public Sub Regles_du_tenant_des_champs_verifies_et_des_reperes_disjoncteur()
        ' Unchecking keeps the departure without a mark, so the check list has four rows.
        Dim f = Ouvrir_verification(Sub(d) d.CheckBox_ne_pas_importer_sans_repere.Checked = False)
        Sur_UI(Sub()
                   Dim V = f.DataGridView_Verification
                   ' Le départ sans repère est listé quand on ne l'écarte pas.
                   Assert.Equal(4, V.RowCount)
                   ' Repères disjoncteur : le schéma n'en porte pas.
                   f.ToolStripButton_Reperes_Disjoncteur.PerformClick()
                   ' The schema carries no breaker marks, so C1 is flagged with the carnet's Q1,
                   ' in Coral.
                   Assert.Equal(" Erreur Repére : Q1", Verif(V, "C1").Value)
                   Assert.Equal(Color.Coral, Verif(V, "C1").Style.BackColor)
                   ' Sans tenant choisi, le premier C1 du carnet (TD1) sert de modèle.
                   f.ComboBox_Liste_tenant.Text = ""
                   ' With no tenant chosen, the first C1 of the carnet, the TD1 one, is the
                   ' reference, and its section differs.
                   f.Button_Verification_tenant_valider.PerformClick()
                   Assert.Equal(" Erreur Séction de câble : 3G1.5", Verif(V, "C1").Value)
                   ' Tenant pris en compte : le schéma sans tenant ne trouve aucun câble du carnet.
                   f.CheckBox_Attribut_Tenant.Checked = False
                   f.Button_Verification_tenant_valider.PerformClick()
                   ' Both directions now fail to match: C1 in the check list and C2 in the carnet.
                   Assert.Equal("Câble introuvable", Verif(V, "C1").Value)
                   Assert.Equal("Câble introuvable", Verif(f.DataGridView_Carnet_Cables, "C2").Value)
                   ' Un écart par champ coché.
                   f.CheckBox_Attribut_Tenant.Checked = True
                   f.ComboBox_Liste_tenant.Text = "TGBT"
                   ' Section check off, so in each pass only the box being tested can raise an
                   ' error.
                   f.CheckBox_Verif_section.Checked = False
                   Dim Ligne = Verif(V, "C1").OwningRow
                   ' Each tuple gives the box, the column changed in the schema row, the expected
                   ' message with the carnet's value, and the expected colour: Coral for
                   ' description and comment, LightCoral for the others.
                   For Each Champ_verifie In {(f.CheckBox_Verif_description, "Column_Description", " Erreur Description : Prises bureau", Color.Coral),
                                              (f.CheckBox_Verif_type, "Column_Type", " Erreur Type de câble : U1000R2V", Color.LightCoral),
                                              (f.CheckBox_Verif_Puissance, "Column_Puissance", " Erreur Puissance : 3000", Color.LightCoral),
                                              (f.CheckBox_Verif_Longueur, "Column_Longueur", " Erreur Longueur : 25", Color.LightCoral),
                                              (f.CheckBox_Verif_Commentaire, "Column_Commentaire", " Erreur Commentaire : ", Color.Coral)}
                       ' The original value is restored after the pass, so each pass starts from
                       ' the same row.
                       Dim Str_valeur = Ligne.Cells(Champ_verifie.Item2).Value
                       ' Ligne is C1's row in the check grid, the schema side; "autre" makes it
                       ' differ from the carnet.
                       Ligne.Cells(Champ_verifie.Item2).Value = "autre"
                       Champ_verifie.Item1.Checked = True
                       ' Runs the check again with only this field enabled.
                       f.Button_Verification_tenant_valider.PerformClick()
                       Assert.Equal(Champ_verifie.Item3, Verif(V, "C1").Value)
                       Assert.Equal(Champ_verifie.Item4, Verif(V, "C1").Style.BackColor)
                       Champ_verifie.Item1.Checked = False
                       Ligne.Cells(Champ_verifie.Item2).Value = Str_valeur
                   Next
                   ' Section check back on, as it was, for later tests on the shared window.
                   f.CheckBox_Verif_section.Checked = True
               End Sub)
    End Sub

End Class
