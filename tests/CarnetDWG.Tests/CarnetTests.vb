Imports CarnetDWG
Imports Teigha.DatabaseServices

''' <summary>
''' Onglet Carnet de câbles sur tests/data/Carnet.dwg : quatre étiquettes DRANERO_Repere_cable_T
''' (C1/TD1 calque ELEC, C2/TD1 ELEC, C1/TD2 ECLAIRAGE, sans repère/TD2 ECLAIRAGE) et une PRISE.
''' </summary>
Public Class CarnetTests
    ''' <summary>
    ''' Flags for reaching private instance members by reflection: the file dialog internals, and
    ''' the form's handlers and fields that the tests call directly.
    ''' </summary>
    Private Const Prive As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so this runs before every test.
    ''' </summary>
    Public Sub New()
        ' Modèles livrés (dessin, classeurs) dans le dossier de l'utilisateur
        Call New Class_Logiciel_DRANERO_Brasanix().Verification_Dossier_User()
    End Sub

    ''' <summary>
    ''' Fait l'action sur le fil des fenêtres ; chaque fenêtre modale qu'elle ouvre (hors boîte de
    ''' message) est validée une fois : OK après Regler pour celles du programme, OK pour la saisie
    ''' d'InputBox, Ouvrir/Enregistrer pour une boîte de fichier (qui garde son FileName).
    ''' </summary>
    Private Shared Sub Avec_fenetres(action As Action, Optional Regler As Action(Of Form) = Nothing)
        Sur_UI(Sub()
                   ' Forms already answered are kept here; HashSet.Add returns False for them, so
                   ' a dialog still closing on the next tick is not answered twice.
                   Dim Repondues As New HashSet(Of Form)
                   ' A WinForms timer ticks on the UI thread, and it keeps ticking while the
                   ' action waits inside ShowDialog because the modal loop still pumps messages;
                   ' at 50 ms, each dialog is found soon after it opens.
                   Dim Minuteur As New System.Windows.Forms.Timer With {.Interval = 50}
                   AddHandler Minuteur.Tick, Sub()
                                                 ' ToList copies the open forms first, because
                                                 ' closing one during the loop would change
                                                 ' Application.OpenForms.
                                                 For Each Boite In Application.OpenForms.Cast(Of Form).ToList
                                                     ' Message boxes are never answered here, and only
                                                     ' modal forms are, so ordinary windows such as the
                                                     ' main form stay open.
                                                     If Boite.Modal AndAlso Boite.GetType.Name <> "MessageBoxForm" AndAlso Repondues.Add(Boite) Then
                                                         If Boite.GetType.Name = "DialogForm" Then
                                                             ' For a file dialog, the private
                                                             ' OnClickOpenSaveButton is invoked on the FileDialog
                                                             ' held in the form's owner field; this accepts the
                                                             ' dialog with the FileName the test set beforehand,
                                                             ' as a click on Open or Save would. It depends on
                                                             ' those private WinForms names.
                                                             GetType(FileDialog).GetMethod("OnClickOpenSaveButton", Prive).Invoke(Boite.GetType.GetField("owner", Prive).GetValue(Boite), {Nothing, EventArgs.Empty})
                                                         Else
                                                             ' Regler runs only on forms whose type is in the
                                                             ' CarnetDWG namespace, so the InputBox form is
                                                             ' simply confirmed with OK.
                                                             If Regler IsNot Nothing AndAlso Boite.GetType.Namespace = "CarnetDWG" Then Regler(Boite)
                                                             ' Setting DialogResult on a modal form closes it and
                                                             ' makes its ShowDialog return that result.
                                                             Boite.DialogResult = DialogResult.OK
                                                         End If
                                                     End If
                                                 Next
                                             End Sub
                   Minuteur.Start()
                   Try
                       action()
                   Finally
                       ' The timer is disposed even when the action throws, so it answers no
                       ' dialog after the action.
                       Minuteur.Dispose()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' Le dessin ouvert, onglet du carnet affiché et tableau actualisé par son bouton.
    ''' </summary>
    Private Shared Function Carnet(Optional Str_fichier As String = Nothing) As Form_DRANERO_BrasaNix
        ' Without a file name, a fresh copy of Carnet.dwg is opened; tests that reread the saved
        ' drawing pass their own copy so they know its path.
        Dim f = Ouvrir(If(Str_fichier, Copie("Carnet.dwg")))
        Sur_UI(Sub()
                   f.TabControl_Applications.SelectedTab = f.TabPage_Carnet_Cables
                   ' Clicking the refresh button fills the cable grid from the drawing's labels,
                   ' which is the starting state for every test here.
                   f.ToolStripButton_actu_tableau.PerformClick()
               End Sub)
        Return f
    End Function

    Private Shared Function Colonne(g As DataGridView, Str_colonne As String) As String()
        ' CStr keeps an empty cell as Nothing and a text cell as its text, so a row without repère
        ' shows as Nothing or as "" depending on how its cell was filled.
        Return g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(Str_colonne).Value)).ToArray
    End Function

    Private Shared Sub Selectionner(g As DataGridView, Str_colonne As String, ParamArray Lignes As Integer())
        ' The selection is cleared first, so only the listed rows of that column are selected;
        ' callers then select cells of other columns by hand.
        g.ClearSelection()
        For Each i In Lignes
            g(Str_colonne, i).Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Attributs (étiquette, texte) des références du bloc, dans tous les blocs d'un dessin enregistré.
    ''' </summary>
    Private Shared Function Attributs(Str_fichier As String, Str_bloc As String) As List(Of Dictionary(Of String, String))
        Dim Liste As New List(Of Dictionary(Of String, String))
        ' A separate Database reads the saved file with read sharing, apart from the drawing the
        ' form keeps open.
        Using db As New Database(False, True)
            db.ReadDwgFile(Str_fichier, FileOpenMode.OpenForReadAndAllShare, False, "")
            Using Trans = db.TransactionManager.StartTransaction
                ' Every block table record is walked, whether model space, a layout or a block
                ' definition, so a reference is found wherever it was placed; the list follows the
                ' order of records in the file.
                For Each Id_bloc As ObjectId In CType(Trans.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)
                    For Each Id As ObjectId In CType(Trans.GetObject(Id_bloc, OpenMode.ForRead), BlockTableRecord)
                        Dim Bloc = TryCast(Trans.GetObject(Id, OpenMode.ForRead), BlockReference)
                        ' ToDictionary throws if one reference carries the same tag twice.
                        If Bloc IsNot Nothing AndAlso Bloc.Name = Str_bloc Then Liste.Add(Bloc.AttributeCollection.Cast(Of ObjectId).Select(Function(a) CType(Trans.GetObject(a, OpenMode.ForRead), AttributeReference)).ToDictionary(Function(a) a.Tag, Function(a) a.TextString))
                    Next
                Next
            End Using
        End Using
        Return Liste
    End Function

    <Fact>
    Public Sub Actualiser_lit_les_etiquettes_du_dessin()
        Dim f = Carnet()
        Sur_UI(Sub()
                   ' Refreshing a second time must give the same four rows, not add to them.
                   f.ToolStripButton_actu_tableau.PerformClick()
                   Dim g = f.DataGridView_Carnet_Cables
                   Assert.Equal({"C1", "C2", "C1", ""}, Colonne(g, "Column_Reperer"))
                   Assert.Equal({"TD1", "TD1", "TD2", "TD2"}, Colonne(g, "Column_Armoire"))
                   Assert.Equal({"ELEC", "ELEC", "ECLAIRAGE", "ECLAIRAGE"}, Colonne(g, "Column_Calque"))
                   ' Le texte se lit sur les cellules que le code peint en blanc
                   Assert.NotEqual(System.Drawing.Color.White.ToArgb, g("Column_Reperer", 0).InheritedStyle.ForeColor.ToArgb)
                   ' Row 0 (C1/TD1) carries every other field of its label, and the description
                   ' and comment texts keep their "#" characters.
                   Assert.Equal({"3G2.5", "U1000R2V", "Q1", "Prises bureau #  # ", "25m", "2000W", "Goulotte #  # ", "100", "200"},
                                {"Column_Section", "Column_Type", "Column_Repere_disjoncteur", "Column_Description", "Column_Longueur", "Column_Puissance", "Column_Commentaire", "Column_X", "Column_Y"}.Select(Function(c) CStr(g(c, 0).Value)))
               End Sub)
    End Sub

    <Fact>
    Public Sub Afficher_ou_masquer_calque_et_couleur()
        Dim f = Carnet()
        Sur_UI(Sub()
                   ' Each menu item toggles its column's visibility; the second click restores the
                   ' state, so later steps see the columns as before.
                   For Each Menu_colonne In {(f.ToolStripMenuItem_afficher_calque, "Column_Calque"), (f.ToolStripMenuItem_afficher_couleur, "Column_Couleur")}
                       Dim Bool_avant = f.DataGridView_Carnet_Cables.Columns(Menu_colonne.Item2).Visible
                       Menu_colonne.Item1.PerformClick()
                       Assert.Equal(Not Bool_avant, f.DataGridView_Carnet_Cables.Columns(Menu_colonne.Item2).Visible)
                       Menu_colonne.Item1.PerformClick()
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub Recreer_en_fonction_des_calques_et_sans_les_cables_sans_repere()
        Dim f = Carnet()
        ' In the layer dialog only ECLAIRAGE is checked, so the grid is rebuilt from the two
        ' ECLAIRAGE labels: C1/TD2 and the one without repère.
        Avec_fenetres(Sub() f.ToolStripMenuItem_CARNET_CABLES_effacer_calque_en_fonction.PerformClick(),
                      Sub(Boite) CType(Boite, Form_Select_Layer).CheckedListBox1.SetItemChecked(CType(Boite, Form_Select_Layer).CheckedListBox1.Items.IndexOf("ECLAIRAGE"), True))
        Sur_UI(Sub()
                   Assert.Equal({"C1", ""}, Colonne(f.DataGridView_Carnet_Cables, "Column_Reperer"))
                   ' This rebuild reads the whole drawing again but leaves out the label that has
                   ' no repère, giving C1, C2, C1.
                   f.ToolStripMenuItem_CARNET_CABLE_effacer_ss_repere.PerformClick()
                   Assert.Equal({"C1", "C2", "C1"}, Colonne(f.DataGridView_Carnet_Cables, "Column_Reperer"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Copier_coller_et_supprimer_des_lignes()
        Dim f = Carnet()
        Sur_UI(Sub()
                   Dim g = f.DataGridView_Carnet_Cables
                   ' Section 3G2.5 of row 0 is copied and pasted into rows 2 and 3, while row 1
                   ' keeps its 3G1.5.
                   Selectionner(g, "Column_Section", 0)
                   f.CopierToolStripMenuItem1.PerformClick()
                   Selectionner(g, "Column_Section", 2, 3)
                   f.CollerToolStripMenuItem1.PerformClick()
                   Assert.Equal({"3G2.5", "3G1.5", "3G2.5", "3G2.5"}, Colonne(g, "Column_Section"))
                   ' The delete asks for confirmation, answered Yes here and then set back to OK;
                   ' rows 2 and 3, still selected, are removed.
                   Reponse_MsgBox = DialogResult.Yes
                   f.ToolStripMenuItem_CARNET_CABLES_Supprimer_liste.PerformClick()
                   Reponse_MsgBox = DialogResult.OK
                   Assert.Equal({"C1", "C2"}, Colonne(g, "Column_Reperer"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Reperer_automatiquement_par_lettre_et_numero_enregistre_dans_les_blocs()
        Dim Str_fichier = Copie("Carnet.dwg")
        Dim f = Carnet(Str_fichier)
        Sur_UI(Sub()
                   ' Les repères vont dans les étiquettes de l'espace objet, même depuis une présentation
                   f.ToolStripComboBox_Liste_presentation.Text = "Layout1"
                   ' Deux cellules par ligne : chaque ligne est repérée une fois, dans l'ordre du tableau
                   Selectionner(f.DataGridView_Carnet_Cables, "Column_Reperer", 0, 1, 2, 3)
                   ' Adding the section cell of each row gives two selected cells per row, yet
                   ' each row receives one repère.
                   For i = 0 To 3
                       f.DataGridView_Carnet_Cables("Column_Section", i).Selected = True
                   Next
                   ' Case du numéro vidée : l'exemple compte à partir de 0
                   Using d As New Dialog_Reperer_attributs
                       ' With the number box emptied and numbers chosen, the dialog's example text
                       ' ends in 001.
                       d.TextBox_Incrementé_2.Text = ""
                       d.RadioButton_val2_numero.Checked = True
                       Assert.EndsWith("001", d.Label_exemple_2.Text)
                   End Using
               End Sub)
        ' Letter, then "-", then number, with an empty start: the rows get A-000, B-001, C-002 and
        ' D-003 in grid order, the letter and the number both advancing once per row.
        Avec_fenetres(Sub() f.ToolStripMenuItem_CARNET_CABLE_Reperer_automatiquement.PerformClick(),
                      Sub(Boite)
                          Dim d = CType(Boite, Dialog_Reperer_attributs)
                          d.RadioButton_val1_lettre.Checked = True
                          d.TextBox_Incrementé_2.Text = ""
                          d.RadioButton_val2_numero.Checked = True
                          d.TextBox_Texte_1.Text = "-"
                      End Sub)
        ' The drawing is saved so that the labels' REPERE attributes can be reread from the file.
        Sur_UI(Sub() f.Enregistrer_dessin())
        Dim Reperes = {"A-000", "B-001", "C-002", "D-003"}
        Sur_UI(Sub() Assert.Equal(Reperes, Colonne(f.DataGridView_Carnet_Cables, "Column_Reperer")))
        ' The saved values are sorted before comparing, so only the set of repères is checked, not
        ' the order of the references in the file.
        Assert.Equal(Reperes, Attributs(Str_fichier, "DRANERO_Repere_cable_T").Select(Function(a) a("REPERE")).OrderBy(Function(r) r))
    End Sub

    <Fact>
    Public Sub Reperer_les_cellules_d_une_seule_colonne_avec_la_lettre_du_calque()
        Dim f = Carnet()
        Messages.Clear()
        Sur_UI(Sub()
                   Selectionner(f.DataGridView_Carnet_Cables, "Column_Reperer", 0)
                   f.DataGridView_Carnet_Cables("Column_Section", 1).Selected = True
                   ' Cells from two columns are selected, so the command refuses with a message
                   ' containing "une seul colonne".
                   f.RepérerLesCellulesSélectionnéesToolStripMenuItem.PerformClick()
                   Assert.Contains(Messages, Function(m) m.Contains("une seul colonne"))
                   ' Un calque absent donne une lettre vide, sans arrêter les cellules suivantes
                   f.DataGridView_Carnet_Cables("Column_Calque", 1).Value = "ABSENT"
                   ' Three cells of the tenant column are then selected; rows 0 and 2 keep their
                   ' layers ELEC and ECLAIRAGE.
                   Selectionner(f.DataGridView_Carnet_Cables, "Column_Armoire", 0, 1, 2)
               End Sub)
        Avec_fenetres(Sub() f.RepérerLesCellulesSélectionnéesToolStripMenuItem.PerformClick(),
                      Sub(Boite)
                          Dim d = CType(Boite, Dialog_Reperer_attributs)
                          ' The repère is written into the tenant column as the layer letter
                          ' followed by a number starting at 9.
                          d.RadioButton_Tenant.Checked = True
                          d.RadioButton_Lettre_calque.Checked = True
                          d.RadioButton_val2_numero.Checked = True
                          d.TextBox_Incrementé_2.Text = "9"
                      End Sub)
        Sur_UI(Sub()
                   Dim Reperes = Colonne(f.DataGridView_Carnet_Cables, "Column_Armoire")
                   ' Trimming the digits leaves the letter: E for ELEC, nothing for the absent
                   ' layer and L for ECLAIRAGE. The numbers are 009, 010 and 011 in three digits,
                   ' sorted because the test does not fix which row gets which.
                   Assert.Equal({"E", "", "L"}, Reperes.Take(3).Select(Function(r) r.TrimEnd("0123456789".ToCharArray)))
                   Assert.Equal({"009", "010", "011"}, Reperes.Take(3).Select(Function(r) r.Substring(r.Length - 3)).OrderBy(Function(r) r))
               End Sub)
    End Sub

    <Fact>
    Public Sub Reperer_en_VDI_par_armoire_lettre_et_numero()
        Dim Str_fichier = Copie("Carnet.dwg")
        Dim f = Carnet(Str_fichier)
        Sur_UI(Sub()
                   ' The power column gives the number of positions: 3 for row 0 and 1 for row 2.
                   f.DataGridView_Carnet_Cables("Column_Puissance", 0).Value = "3"
                   f.DataGridView_Carnet_Cables("Column_Puissance", 2).Value = "1"
                   Selectionner(f.DataGridView_Carnet_Cables, "Column_Reperer", 0, 2)
               End Sub)
        Avec_fenetres(Sub() f.RepérerLesCellulesSélectionnéesVDIToolStripMenuItem.PerformClick(),
                      Sub(Boite) CType(Boite, Dialog_Repere_VDI).NumericUpDown_Position_1.Value = 23)
        Sur_UI(Sub()
                   ' 24 numéros par lettre, un "#" par tiers de la quantité ; A-1 à chaque nouvelle armoire
                   Assert.Equal({" TD1-A-23#TD1-A-24#TD1-B-1", "Eclairage hall #  # ", " TD2-A-1"}, Colonne(f.DataGridView_Carnet_Cables, "Column_Description").Take(3))
                   f.Enregistrer_dessin()
               End Sub)
        Dim Etiquette = Attributs(Str_fichier, "DRANERO_Repere_cable_T")(0)
        ' After saving, the three positions of row 0 are in the label's DESCRIPTION1 to
        ' DESCRIPTION3 attributes, without the space or "#".
        Assert.Equal({"TD1-A-23", "TD1-A-24", "TD1-B-1"}, {Etiquette("DESCRIPTION1"), Etiquette("DESCRIPTION2"), Etiquette("DESCRIPTION3")})
    End Sub

    <Fact>
    Public Sub Doublons_avec_et_sans_le_tenant()
        Dim f = Carnet()
        Messages.Clear()
        Sur_UI(Sub()
                   Dim g = f.DataGridView_Carnet_Cables
                   ' A repère cell painted LightCoral marks a duplicate.
                   Dim Doublons = Function() Enumerable.Range(0, g.RowCount).Where(Function(i) g("Column_Reperer", i).Style.BackColor = System.Drawing.Color.LightCoral).ToArray
                   ' Sans le tenant (coché au départ) : les deux C1
                   f.ToolStripMenuItem_Verife_doublon.PerformClick()
                   Assert.True(f.ToolStripMenuItem_Verife_doublon.Checked)
                   ' C1/TD1 and C1/TD2 share C1, so rows 0 and 2 are flagged while the tenant is
                   ' ignored.
                   Assert.Equal({0, 2}, Doublons())
                   ' Verification goes off, the tenant is counted and verification goes back on;
                   ' C1/TD1 and C1/TD2 then differ, and both menu items are finally put back as
                   ' they started.
                   f.ToolStripMenuItem_Verife_doublon.PerformClick()
                   f.ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant.PerformClick()
                   f.ToolStripMenuItem_Verife_doublon.PerformClick()
                   f.ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant.PerformClick()
                   f.ToolStripMenuItem_Verife_doublon.PerformClick()
                   Assert.Empty(Doublons())
                   ' One message comes each time verification is switched on: duplicates found the
                   ' first time, none the second.
                   Assert.Equal(2, Messages.Count)
                   Assert.Contains("Doublons trouvés", Messages(0))
                   Assert.Contains("Aucun doublon", Messages(1))
               End Sub)
    End Sub

    <Fact>
    Public Sub Importer_valeurs_de_la_liste_de_reference_champ_par_champ()
        Dim f = Carnet()
        Sur_UI(Sub()
                   Dim g = f.DataGridView_Carnet_Cables, Reference = f.DataGridView_Verification
                   ' Colonnes de la liste de référence de l'onglet Vérification, si elle ne les a pas
                   Dim Int_colonnes = Reference.ColumnCount
                   For Each c As DataGridViewColumn In g.Columns
                       If Not Reference.Columns.Contains(c.Name) Then Reference.Columns.Add(c.Name, c.Name)
                   Next
                   Try
                       Dim i = Reference.Rows.Add()
                       ' Pairs of column name and value for one reference row that has the same
                       ' C2/TD1 as grid row 1 but a new value in every other field.
                       Dim Valeurs = {"Column_Reperer", "C2", "Column_Armoire", "TD1", "Column_Description", "Neuf", "Column_Type", "XYZ", "Column_Section", "5G6", "Column_Puissance", "9kW", "Column_Longueur", "40m", "Column_Commentaire", "Note", "Column_Repere_disjoncteur", "Q9"}
                       For k = 0 To Valeurs.Length - 1 Step 2
                           Reference(Valeurs(k), i).Value = Valeurs(k + 1)
                       Next
                       Selectionner(g, "Column_Reperer", 1)
                       ' Each import menu item is tied to one column: after each click, that cell
                       ' equals the reference value and exactly one cell of row 1 has changed.
                       For Each Menu_colonne In {(f.ImporterValeursToolStripMenuItem, "Column_Description"), (f.ImporterValeursTypeDeCâbleToolStripMenuItem, "Column_Type"), (f.ToolStripMenuItem2, "Column_Section"), (f.ToolStripMenuItem3, "Column_Puissance"), (f.ToolStripMenuItem1, "Column_Longueur"), (f.ToolStripMenuItem6, "Column_Commentaire"), (f.ImporterValeurs_repere_disj_ToolStripMenuItem, "Column_Repere_disjoncteur")}
                           Dim Avant = g.Columns.Cast(Of DataGridViewColumn).Select(Function(c) CStr(g(c.Index, 1).Value)).ToArray
                           Menu_colonne.Item1.PerformClick()
                           Assert.Equal(Reference(Menu_colonne.Item2, i).Value, g(Menu_colonne.Item2, 1).Value)
                           Assert.Equal(1, g.Columns.Cast(Of DataGridViewColumn).Count(Function(c) CStr(g(c.Index, 1).Value) <> Avant(c.Index)))
                       Next
                   Finally
                       ' The reference grid belongs to the form, so its rows and the added columns
                       ' are removed even when an assert fails.
                       Reference.Rows.Clear()
                       While Reference.ColumnCount > Int_colonnes
                           Reference.Columns.RemoveAt(Int_colonnes)
                       End While
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub La_liste_de_l_utilisateur_passe_avant_la_liste_integree_et_l_anglais_est_traduit()
        Dim Str_fichier = Copie("Carnet.dwg")
        Dim f = Carnet(Str_fichier)
        Dim Str_ini = New Class_Logiciel_DRANERO_Brasanix().Path_myplsbrasanix_ini
        ' The user parameter file is kept as text and written back in Finally, because the test
        ' changes it on disk.
        Dim Str_avant = IO.File.ReadAllText(Str_ini)
        Dim Ini As New Xml.XmlDocument
        Ini.Load(Str_ini)
        ' Une ligne manque (ROW1) : les lignes suivantes se lisent quand même
        Ini.DocumentElement.GetElementsByTagName("CARNET-CABLES-MYBLOC")(0).InnerXml = "<ROW0-0>CIRCUIT</ROW0-0><ROW0-1>PRISE</ROW0-1><ROW0-3>Mark cable</ROW0-3>" &
            "<ROW2-0>TYPE</ROW2-0><ROW2-1>DRANERO_Repere_cable_T</ROW2-1><ROW2-3>Section câble</ROW2-3>"
        ' Row 0 maps the CIRCUIT attribute of block PRISE to a column named by the English title
        ' "Mark cable"; row 2 maps the TYPE attribute of the cable label to "Section câble".
        Ini.Save(Str_ini)
        Try
            Sur_UI(Sub()
                       f.ToolStripButton_actu_tableau.PerformClick()
                       Dim g = f.DataGridView_Carnet_Cables
                       ' PRISE now appears as a fifth row, with its CIRCUIT value P7 as repère,
                       ' and the label's TYPE value U1000R2V shows under section while the type
                       ' column stays empty, so the user mapping wins.
                       Assert.Equal({"C1", "C2", "C1", "", "P7"}, Colonne(g, "Column_Reperer"))
                       Assert.Equal({"U1000R2V", ""}, {g("Column_Section", 0).Value, g("Column_Type", 0).Value})
                       Selectionner(g, "Column_Reperer", 4)
                   End Sub)
            ' The PRISE row is renamed P8 through the dialog's first text box.
            Avec_fenetres(Sub() f.RepérerLesCellulesSélectionnéesToolStripMenuItem.PerformClick(),
                          Sub(Boite) CType(Boite, Dialog_Reperer_attributs).TextBox_Texte_1.Text = "P8")
            Sur_UI(Sub() f.Enregistrer_dessin())
        Finally
            IO.File.WriteAllText(Str_ini, Str_avant)
        End Try
        ' In the saved drawing, PRISE holds P8 in CIRCUIT, and the cable label holds U1000R2V in
        ' both CABLE and TYPE.
        Assert.Equal("P8", Attributs(Str_fichier, "PRISE")(0)("CIRCUIT"))
        Assert.Equal({"U1000R2V", "U1000R2V"}, {Attributs(Str_fichier, "DRANERO_Repere_cable_T")(0)("CABLE"), Attributs(Str_fichier, "DRANERO_Repere_cable_T")(0)("TYPE")})
    End Sub

    <Fact>
    Public Sub Exporter_vers_Excel_relire_et_reimporter()
        Dim f = Carnet()
        ' The workbook is written next to the drawing copy, in the test's own folder.
        Dim Str_xlsx = IO.Path.Combine(IO.Path.GetDirectoryName(Copie("Carnet.dwg")), "Carnet.xlsx")
        Sur_UI(Sub()
                   ' Painting row 0 in the duplicate colour checks that it is exported as a red
                   ' fill.
                   f.DataGridView_Carnet_Cables("Column_Reperer", 0).Style.BackColor = System.Drawing.Color.LightCoral
                   f.SaveFileDialog_Excel.FileName = Str_xlsx
               End Sub)
        Avec_fenetres(Sub() f.ToolStripMenuItem_Carnet_Cables_exporter_vers_excel.PerformClick())
        Using Classeur As New ClosedXML.Excel.XLWorkbook(Str_xlsx)
            Dim Feuille = Classeur.Worksheet(1)
            ' Row 7, column A starts with the drawing name; the cable rows start at row 11, with
            ' twelve columns in grid order ending with the layer.
            Assert.Equal("Carnet.dwg", Feuille.Cell(7, 1).GetText.Split(" "c)(0))
            Assert.Equal({"C1", "TD1", "Q1", "3G2.5", "U1000R2V", "Prises bureau #  # ", "25m", "2000W", "Goulotte #  # ", "100", "200", "ELEC"}, Enumerable.Range(1, 12).Select(Function(c) Feuille.Cell(11, c).GetFormattedString))
            Assert.Equal({"C2", "C1", "", ""}, Enumerable.Range(12, 4).Select(Function(l) Feuille.Cell(l, 1).GetString))
            Assert.Equal(ClosedXML.Excel.XLColor.Red, Feuille.Cell(11, 1).Style.Fill.BackgroundColor)
            ' F12 is the description of the second cable, C2; it is changed and saved in the file
            ' before the reimport.
            Feuille.Cell(12, 6).Value = "Hall et couloir"
            Classeur.Save()
        End Using
        Sur_UI(Sub()
                   f.OpenFileDialog_Excel.FileName = Str_xlsx
                   ' Une ligne sans handle en tête ne reçoit rien du classeur
                   f.DataGridView_Carnet_Cables.Rows.Insert(0, 1)
               End Sub)
        ' After the blank row is inserted, the C2 row is grid row 2 and still receives the new
        ' description, so rows are matched by handle.
        Avec_fenetres(Sub() f.ToolStripMenuItem8.PerformClick())
        Sur_UI(Sub() Assert.Equal({Nothing, "Prises bureau #  # ", "Hall et couloir"}, Colonne(f.DataGridView_Carnet_Cables, "Column_Description").Take(3)))
    End Sub

    <Fact>
    Public Sub Un_modele_Excel_sans_V1_2_est_refuse()
        Dim f = Carnet()
        Dim Str_xlsx = IO.Path.Combine(IO.Path.GetDirectoryName(Copie("Carnet.dwg")), "Ancien.xlsx")
        ' A copy of the shipped template is marked V1.1 in B2, so the version check fails.
        IO.File.Copy(New Class_Logiciel_DRANERO_Brasanix().Path_Carnet_cables_Modele_Excel, Str_xlsx)
        Using Classeur As New ClosedXML.Excel.XLWorkbook(Str_xlsx)
            Classeur.Worksheet(1).Cell(2, 2).Value = "V1.1"
            Classeur.Save()
        End Using
        Messages.Clear()
        ' The message box is answered No, which cancels the export; the answer is set back to OK
        ' in Finally.
        Reponse_MsgBox = DialogResult.No
        Try
            Avec_fenetres(Sub()
                              Using Excel As New Class_DRANERO_Excel
                                  Excel.Carnet_cables_dans_excel(f.DataGridView_Carnet_Cables, Str_xlsx, "Carnet.dwg")
                              End Using
                          End Sub)
        Finally
            Reponse_MsgBox = DialogResult.OK
        End Try
        Assert.Contains(Messages, Function(m) m.Contains("Export annulé"))
        Using Classeur As New ClosedXML.Excel.XLWorkbook(Str_xlsx)
            ' Row 11, where the first cable would go, stays empty.
            Assert.True(Classeur.Worksheet(1).Cell(11, 1).IsEmpty)
        End Using
    End Sub

    <Fact>
    Public Sub Exporter_vers_Word_remplit_une_copie_du_modele()
        Dim f = Carnet()
        Dim Str_dossier = IO.Path.GetDirectoryName(Copie("Carnet.dwg"))
        Dim Str_modele = IO.Path.Combine(Str_dossier, "Modele.doc"), Str_word = IO.Path.Combine(Str_dossier, "Etiquettes.doc")
        ' Five copies of one placeholder group; with four cables, the fifth group stays as it is.
        Dim Str_texte = String.Concat(Enumerable.Repeat("[#REPERE#/#TENANT#/#DISJONCTEUR#]", 5))
        IO.File.WriteAllText(Str_modele, Str_texte)
        Sur_UI(Sub() f.SaveFileDialog_WORD.FileName = Str_word)
        ' The dialog receives the template path and the save dialog the output path, so the
        ' template is left unchanged while its copy is filled.
        Avec_fenetres(Sub() f.ToolStripMenuItem9.PerformClick(), Sub(Boite) CType(Boite, Dialog_Export_WORD).TextBox_lien_WORD.Text = Str_modele)
        Assert.Equal(Str_texte, IO.File.ReadAllText(Str_modele))
        ' The groups are filled in grid order with repère, tenant and breaker, and a missing value
        ' leaves nothing between the slashes.
        Assert.Equal("[C1/TD1/Q1][C2/TD1/Q2][C1/TD2/][/TD2/][#REPERE#/#TENANT#/#DISJONCTEUR#]", IO.File.ReadAllText(Str_word))
    End Sub

    <Fact>
    Public Sub Inserer_le_carnet_dans_le_dessin_puis_le_mettre_a_jour()
        Dim Str_fichier = Copie("Carnet.dwg")
        ' Un bloc du préfixe des carnets sans numéro ne compte pas
        IO.File.WriteAllText(Str_fichier, IO.File.ReadAllText(Str_fichier).Replace("OBJECT BlockTableRecord 1B 1", "OBJECT BlockTableRecord FFF0 1" & vbLf & "N=DRANERO_CARNET_CABLES_ANCIEN" & vbLf & "OBJECT BlockTableRecord 1B 1"))
        Dim f = Carnet(Str_fichier)
        Sur_UI(Sub()
                   f.ToolStripMenuItem_insertion_carnet_cables.PerformClick()
                   ' Bool_Insertion, read through Champ, shows that the form is waiting for a
                   ' click to place the carnet.
                   Assert.True(Champ(f, "Bool_Insertion"))
                   ' The private panel click handler is called with a left click at (10, 10), as a
                   ' click on the drawing would.
                   f.GetType.GetMethod("panel1_MouseClick", Prive).Invoke(f, {Nothing, New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)})
                   f.DataGridView_Carnet_Cables("Column_Section", 1).Value = "3G2.5"
                   ' Row 1's section is set to 3G2.5 before the update rewrites the carnet's
                   ' lines.
                   f.ToolStripMenuItem_maj_carnet_cables.PerformClick()
                   f.Enregistrer_dessin()
               End Sub)
        ' The placed carnet is numbered 1, so the unnumbered block with the same prefix is not
        ' counted.
        Assert.Contains("DRANERO_CARNET_CABLES_1", Blocs_poses(Str_fichier))
        Dim Lignes = Attributs(Str_fichier, "DRANERO_Carnet_cables_Description")
        Assert.Equal({"C1", "C2", "C1", ""}, Lignes.Select(Function(a) a("REPERE")))
        Assert.Equal({"Prises bureau    ", "3G2.5", "Q1"}, {Lignes(0)("DESCRIPTION"), Lignes(1)("SECTION"), Lignes(0)("DISJONCTEUR")})
    End Sub

    <Fact>
    Public Sub Importer_depuis_un_plan_d_implantation_et_glisser_dans_le_carnet()
        Dim Str_plan = Copie("Carnet.dwg")
        ' The plan copy renames C2 to C9, so one imported cable is not yet in the carnet.
        IO.File.WriteAllText(Str_plan, IO.File.ReadAllText(Str_plan).Replace("T=C2", "T=C9"))
        Dim f = Carnet()
        ' The import form is the one held in the main form's private field.
        Dim Import As Form_Importer_depuis_plan = Champ(f, "My_Form_Import_depuis_plan")
        Sur_UI(Sub() Import.OpenFileDialog_DWG.FileName = Str_plan)
        Avec_fenetres(Sub() f.ToolStripMenuItem10.PerformClick())
        Sur_UI(Sub()
                   Dim g = Import.DataGridView_Carnet_Cables
                   Dim Deja = Function() Enumerable.Range(0, g.RowCount).Select(Function(i) g("Column_Reperer", i).Style.BackColor = System.Drawing.Color.LightCoral).ToArray
                   ' Les câbles sans repère ne viennent pas ; ceux du carnet sont marqués
                   Assert.Equal({"C1", "C9", "C1"}, Colonne(g, "Column_Reperer"))
                   Assert.NotEqual(System.Drawing.Color.White.ToArgb, g("Column_Reperer", 1).InheritedStyle.ForeColor.ToArgb)
                   Assert.Equal({"Q2", "Eclairage hall #  # "}, {g("Column_Repere_disjoncteur", 1).Value, g("Column_Description", 1).Value})
                   ' LightCoral marks plan cables whose repère is already in the carnet: both C1
                   ' rows, but not C9.
                   Assert.Equal({True, False, True}, Deja())
                   Import.ComboBox_Liste_tenant.Text = "TD2"
                   Import.Button_Masquer_texte.PerformClick()
                   ' Filtering on tenant TD2 hides the other tenants' rows, leaving only the third
                   ' row visible.
                   Assert.Equal({False, False, True}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Visible))
                   Import.Button2.PerformClick()
                   ' Glisser la ligne C9 sur la ligne sans repère du carnet
                   Dim Valeurs = {"Column_Reperer", "Column_Section", "Column_Type", "Column_Description", "Column_Puissance", "Column_Longueur", "Column_Commentaire", "Column_Armoire"}.Select(Function(c) g(c, 1).Value).ToArray
                   Dim Donnees As New DataObject
                   Donnees.SetData(DataFormats.FileDrop, Valeurs)
                   ' The drop point is 2 pixels inside the repère cell of row 3, turned into
                   ' screen coordinates because DragEventArgs carries screen positions.
                   Dim Cellule = f.DataGridView_Carnet_Cables.GetCellDisplayRectangle(f.DataGridView_Carnet_Cables.Columns("Column_Reperer").Index, 3, False)
                   Dim Point_ecran = f.DataGridView_Carnet_Cables.PointToScreen(New System.Drawing.Point(Cellule.X + 2, Cellule.Y + 2))
                   f.GetType.GetMethod("DataGridView_Carnet_Cables_DragDrop", Prive).Invoke(f, {f.DataGridView_Carnet_Cables, New DragEventArgs(Donnees, 0, Point_ecran.X, Point_ecran.Y, DragDropEffects.Copy, DragDropEffects.Copy)})
                   ' Row 3, the cable without repère, takes C9 with its section and tenant, and C9
                   ' is then marked in the import grid as well.
                   Assert.Equal({"C9", "3G1.5", "TD1"}, {"Column_Reperer", "Column_Section", "Column_Armoire"}.Select(Function(c) f.DataGridView_Carnet_Cables(c, 3).Value))
                   Assert.Equal({True, True, True}, Deja())
                   ' Closing asks for confirmation; after Yes, the form is hidden and its grid
                   ' emptied.
                   Reponse_MsgBox = DialogResult.Yes
                   Import.Close()
                   Reponse_MsgBox = DialogResult.OK
                   Assert.False(Import.Visible)
                   Assert.Equal(0, g.RowCount)
               End Sub)
    End Sub
End Class
