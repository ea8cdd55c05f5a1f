Imports Teigha.DatabaseServices

''' <summary>
''' Onglet Nomenclature et outils blocs, sur tests/data/Nomenclature.dwg : PRISE x3 (deux
''' superposées sur ELEC, une sur le calque éteint ETEINT), INTER x3 (attribut REFERENCE S1, S1, S2),
''' ECLAIRAGE dynamique x3 (Plafonnier x2, Applique), GAINE x2 (attribut QUANTITE 2.5 et 3,5), SANS
''' (sans description), PC_A0S01O4NYP et PC_B1T02P5OZQ (noms NOVA).
''' </summary>
Public Class NomenclatureTests

    ''' <summary>
    ''' Deleting both model files before Verification_Dossier_User runs makes each test start from
    ''' freshly delivered copies rather than ones an earlier test may have changed. File.Delete
    ''' raises no error when the file is already missing.
    ''' </summary>
    Public Sub New()
        ' Modèles livrés dans le dossier de l'utilisateur, comme à la première installation
        Dim Logiciel As New CarnetDWG.Class_Logiciel_DRANERO_Brasanix
        IO.File.Delete(Logiciel.Path_Nomenclature_Modele_DWG)
        IO.File.Delete(Logiciel.Path_Nomenclature_Modele_Excel)
        Logiciel.Verification_Dossier_User()
    End Sub

    ''' <summary>
    ''' Opens a fresh copy of Nomenclature.dwg and refreshes the grid with the
    ''' NOM-DIFF-BLOC-DYNAMIQUE option set to Bool_visibilite. When it is True, dynamic blocks get
    ''' one row per visibility, for example "ECLAIRAGE #Plafonnier#". When it is False, all
    ''' ECLAIRAGE references share one row.
    ''' </summary>
    Private Function Actualiser(Optional ByVal Bool_visibilite As Boolean = False) As CarnetDWG.Form_DRANERO_BrasaNix
        Dim f = Ouvrir(Copie("Nomenclature.dwg"))
        Sur_UI(Sub()
                   Dim ini As New CarnetDWG.Class_Fichier_Ini
                   ini.Function_Save_Valeur_Fichier_INI_XML("NOMENCLATURE", "NOM-DIFF-BLOC-DYNAMIQUE", Bool_visibilite.ToString)
                   f.ToolStripButton_mise_a_jour.PerformClick()
                   ' The option is written back to "False" right after the click, so the INI value
                   ' does not carry over into later tests or later Actualiser calls.
                   ini.Function_Save_Valeur_Fichier_INI_XML("NOMENCLATURE", "NOM-DIFF-BLOC-DYNAMIQUE", "False")
               End Sub)
        Return f
    End Function

    ' Valeur d'une colonne pour chaque ligne, par nom de bloc
    Private Function Colonne(ByVal f As CarnetDWG.Form_DRANERO_BrasaNix, ByVal Str_colonne As String) As Dictionary(Of String, String)
        ' ToDictionary throws on a repeated block name, so every caller relies on one row per key.
        ' Convert.ToString turns an empty cell into "", where CStr would fail on DBNull.
        Return f.DataGridView_Nomenclature.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) CStr(r.Cells("Column_Nom_Bloc").Value), Function(r) Convert.ToString(r.Cells(Str_colonne).Value))
    End Function

    Private Function Panneau(ByVal f As CarnetDWG.Form_DRANERO_BrasaNix) As Panel
        Return Champ(f, "_panel1")
    End Function

    Private Function Ligne(ByVal f As CarnetDWG.Form_DRANERO_BrasaNix, ByVal Str_bloc As String) As DataGridViewRow
        ' First throws when no row has this block name, so a wrong name fails the test at once
        ' instead of giving Nothing.
        Return f.DataGridView_Nomenclature.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Column_Nom_Bloc").Value) = Str_bloc)
    End Function

    ' Saisie dans une cellule de la grille, comme au clavier
    Private Sub Saisir(ByVal f As CarnetDWG.Form_DRANERO_BrasaNix, ByVal Str_bloc As String, ByVal Str_colonne As String, ByVal Valeur As Object)
        ' The cell is made current before its value is set, so anything reacting to the change
        ' sees this cell as the grid's current cell, the same order as a keyboard edit.
        f.DataGridView_Nomenclature.CurrentCell = Ligne(f, Str_bloc).Cells(Str_colonne)
        f.DataGridView_Nomenclature.CurrentCell.Value = Valeur
    End Sub

    Private Sub Selectionner(ByVal f As CarnetDWG.Form_DRANERO_BrasaNix, ByVal Str_bloc As String, ParamArray Str_colonnes As String())
        ' Clearing first leaves only the listed cells selected. They are all on one row; a caller
        ' that needs a second row selects it afterwards.
        f.DataGridView_Nomenclature.ClearSelection()
        For Each Str_colonne In Str_colonnes
            Ligne(f, Str_bloc).Cells(Str_colonne).Selected = True
        Next
    End Sub

    ' Entités d'une définition de bloc (ou de l'espace objet) de db
    Private Function Entites(ByVal db As Database, ByVal Str_bloc As String) As List(Of DBObject)
        ' The BlockTable indexer throws if Str_bloc does not exist. "*Model_Space" reaches model
        ' space the same way as any named block.
        Dim BT As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
        Dim BTR As BlockTableRecord = BT(Str_bloc).GetObject(OpenMode.ForRead)
        Return BTR.Cast(Of ObjectId).Select(Function(id) id.GetObject(OpenMode.ForRead)).ToList
    End Function

    ' Lignes d'un tableau DRANERO_NOMENCLATURE_LEGENDE_ : bloc de description et valeurs de ses attributs par étiquette
    Private Function Lignes_tableau(ByVal db As Database, ByVal Str_bloc As String) As List(Of Dictionary(Of String, String))
        ' Each block reference whose name ends in "_Description" becomes one row, its attributes
        ' keyed by tag. A repeated tag inside one reference would make ToDictionary throw.
        Return Entites(db, Str_bloc).OfType(Of BlockReference).Where(Function(br) br.Name.EndsWith("_Description")).Select(Function(br) br.AttributeCollection.Cast(Of ObjectId).Select(Function(id) CType(id.GetObject(OpenMode.ForRead), AttributeReference)).ToDictionary(Function(a) a.Tag, Function(a) a.TextString)).ToList
    End Function

    ' Au prochain dialogue modal de type T (Form seul : la boîte InputBox), le test agit et le ferme
    Private Sub Repondre(Of T As Form)(ByVal action As Action(Of T))
        ' The timer ticks on the UI thread every 50 ms. A modal dialog runs its own message loop,
        ' so the tick still fires while PerformClick is blocked in ShowDialog. Repondre must
        ' therefore be called before the click that opens the dialog.
        Dim minuteur As New Timer With {.Interval = 50, .Enabled = True}
        AddHandler minuteur.Tick, Sub()
                                      ' When T is Form itself, only a modal window whose exact
                                      ' type is Form matches, so a derived dialog is not mistaken
                                      ' for the InputBox. For any other T, any modal instance of T
                                      ' matches.
                                      Dim boite = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Modal And (GetType(T) IsNot GetType(Form) OrElse x.GetType Is GetType(Form)))
                                      If boite IsNot Nothing Then
                                          ' The timer is disposed before the action runs, so it
                                          ' cannot fire again while the action is still working on
                                          ' the dialog or closing it.
                                          minuteur.Dispose()
                                          action(boite)
                                      End If
                                  End Sub
    End Sub

    Private Sub Repondre_InputBox(ByVal Str_reponse As String)
        Repondre(Of Form)(Sub(b)
                              ' Assumes the InputBox has a TextBox and an AcceptButton; clicking
                              ' that button closes it with the typed answer.
                              b.Controls.OfType(Of TextBox).First.Text = Str_reponse
                              CType(b.AcceptButton, Button).PerformClick()
                          End Sub)
    End Sub

    <Fact>
    Public Sub Actualiser_compte_par_nom_visibilite_reference_et_attribut_quantite()
        ' Worked example for GAINE: the QUANTITE attributes 2.5 and 3,5 add up to 6, so both
        ' decimal separators are read. PRISE counts 2 because the reference on the switched-off
        ' layer ETEINT is left out by default.
        Dim f = Actualiser(True)
        Sur_UI(Sub()
                   Assert.Equal(New Dictionary(Of String, String) From {{"PRISE", "2"}, {"INTER $S1$", "2"}, {"INTER $S2$", "1"}, {"ECLAIRAGE #Plafonnier#", "2"}, {"ECLAIRAGE #Applique#", "1"}, {"GAINE", "6"}, {"SANS", "1"}, {"PC_A0S01O4NYP", "1"}, {"PC_B1T02P5OZQ", "1"}}, Colonne(f, "Column_Quantité"))
                   Assert.Equal("Interrupteur", Colonne(f, "Column_Nomenclature_Description_Visible")("INTER $S2$"))
                   ' Une colonne ajoutée sans valeur dans les descriptions ne survit pas à l'actualisation
                   f.DataGridView_Nomenclature.Columns.Add("X", "X")
               End Sub)
        ' The second refresh, with the visibility option False, merges the three ECLAIRAGE
        ' references into one row of 3. The column X has no value in any description, so it is
        ' gone and 13 columns remain.
        f = Actualiser()
        Sur_UI(Sub()
                   Assert.Equal(13, f.DataGridView_Nomenclature.Columns.Count)
                   Assert.Equal("3", Colonne(f, "Column_Quantité")("ECLAIRAGE"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Options_NOVA_et_blocs_visibles_s_appliquent_a_l_actualisation()
        Dim f = Ouvrir(Copie("Nomenclature.dwg"))
        Sur_UI(Sub()
                   ' Both menu items toggle. The check after the Finally shows the default is NOVA
                   ' off and visible-only on, so these clicks turn NOVA on and visible-only off.
                   f.ToolStripMenuItem_NOVA.PerformClick()
                   f.ToolStripMenuItem_importer_seuelement_bloc_visible.PerformClick()
                   Try
                       Assert.True(f.ToolStripMenuItem_NOVA.Checked)
                       f.ToolStripButton_mise_a_jour.PerformClick()
                       ' With NOVA, PC_A0S01O4NYP and PC_B1T02P5OZQ fall into a single row "PC",
                       ' counted 2.
                       Assert.Equal("2", Colonne(f, "Column_Quantité")("PC"))
                       ' With visible-only off, the PRISE on ETEINT is counted too: 2 + 1 = 3.
                       Assert.Equal("3", Colonne(f, "Column_Quantité")("PRISE"))
                       ' Pas de tableau DWG avec l'option NOVA
                       Messages.Clear()
                       f.ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende.PerformClick()
                       Assert.Contains(Messages, Function(m) m.Contains("indisponible"))
                   Finally
                       ' The toggles are clicked again even when an assertion fails, so the
                       ' options go back to their defaults.
                       f.ToolStripMenuItem_NOVA.PerformClick()
                       f.ToolStripMenuItem_importer_seuelement_bloc_visible.PerformClick()
                   End Try
                   Assert.False(f.ToolStripMenuItem_NOVA.Checked Or Not f.ToolStripMenuItem_importer_seuelement_bloc_visible.Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub Nomenclature_des_calques_choisis()
        Dim f = Ouvrir(Copie("Nomenclature.dwg"))
        Sur_UI(Sub()
                   ' The handler is registered before the menu click that opens Form_Select_Layer.
                   ' The layers are listed in this order and none are checked at first.
                   Repondre(Of CarnetDWG.Form_Select_Layer)(Sub(b)
                                                                Assert.Equal({"0", "ECLAIRAGE", "ELEC", "ETEINT"}, b.CheckedListBox1.Items.Cast(Of String))
                                                                Assert.Empty(b.CheckedListBox1.CheckedItems)
                                                                ' Typing "elec" and using Button_Cocher checks ELEC,
                                                                ' as the result below shows. The only rows left are
                                                                ' blocks on ELEC: the two overlapping PRISE and the
                                                                ' three INTER.
                                                                b.TextBox_texte_bas.Text = "elec"
                                                                b.Button_Cocher.PerformClick()
                                                                b.OK_Button.PerformClick()
                                                            End Sub)
                   f.ToolStripMenuItem_effacer_calque.PerformClick()
                   Assert.Equal(New Dictionary(Of String, String) From {{"PRISE", "2"}, {"INTER $S1$", "2"}, {"INTER $S2$", "1"}}, Colonne(f, "Column_Quantité"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Effacer_les_lignes_sans_description()
        Dim f = Actualiser()
        Sur_UI(Sub()
                   ' SANS and the two PC_ blocks have no description and are removed. Five rows
                   ' remain, compared without regard to order.
                   f.ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description.PerformClick()
                   Assert.Equal({"ECLAIRAGE", "PRISE", "GAINE", "INTER $S1$", "INTER $S2$"}.OrderBy(Function(s) s), Colonne(f, "Column_Quantité").Keys.OrderBy(Function(s) s))
               End Sub)
    End Sub

    <Fact>
    Public Sub Modifier_une_description_garde_les_deux_colonnes_en_accord_et_l_ecrit_dans_le_bloc()
        Dim f = Actualiser()
        Sur_UI(Sub()
                   ' La référence ajoutée en fin de description visible est enlevée de la brute, commune aux lignes du bloc
                   Saisir(f, "INTER $S1$", "Column_Nomenclature_Description_Visible", "Va-et-vient - S1")
                   ' Both INTER rows come from the one INTER definition, so S2's raw description
                   ' also becomes "Va-et-vient". The " - S1" suffix typed into the visible column
                   ' is stripped.
                   Assert.Equal("Va-et-vient", Colonne(f, "Column_Nomenclature_Description")("INTER $S2$"))
                   Assert.Equal("Va-et-vient", Colonne(f, "Column_Nomenclature_Description_Visible")("INTER $S1$"))
                   ' Une colonne d'informations passe dans la brute au format relu par l'importation
                   Saisir(f, "PRISE", "Fabricant", "Legrand")
                   ' An extra column is stored in the raw text as a #Name#value#FIN# section after
                   ' the #DESC# section.
                   Assert.Equal("#DRANERO##DESC#Prise de courant#FIN##Fabricant#Legrand#FIN#", Colonne(f, "Column_Nomenclature_Description")("PRISE"))
                   ' Une saisie dans la brute donne la visible
                   Saisir(f, "GAINE", "Column_Nomenclature_Description", "Gaine annelée")
                   Assert.Equal("Gaine annelée", Colonne(f, "Column_Nomenclature_Description_Visible")("GAINE"))
                   Assert.True(Champ(f, "Bool_modification_du_dwg"))
                   ' Saving and then refreshing rereads the descriptions from the drawing. The
                   ' assertions after it show the edits were written into the blocks, not only
                   ' into the grid.
                   f.Enregistrer_dessin()
                   f.ToolStripButton_mise_a_jour.PerformClick()
                   Assert.Equal("Legrand", Colonne(f, "Fabricant")("PRISE"))
                   Assert.Equal("Prise de courant", Colonne(f, "Column_Nomenclature_Description_Visible")("PRISE"))
                   Assert.Equal("Va-et-vient", Colonne(f, "Column_Nomenclature_Description_Visible")("INTER $S2$"))
                   ' The raw description of GAINE is kept in the Comments of its block definition,
                   ' reached here through a reference in model space.
                   Assert.Equal("Gaine annelée", CType(Entites(f.db, "*Model_Space").OfType(Of BlockReference).First(Function(br) br.Name = "GAINE").BlockTableRecord.GetObject(OpenMode.ForRead), BlockTableRecord).Comments)
               End Sub)
    End Sub

    <Fact>
    Public Sub Ajouter_les_colonnes_d_etude_electrique_et_une_colonne()
        Dim f = Actualiser()
        Sur_UI(Sub()
                   f.ToolStripMenuItem_ajouter_etude_elec.PerformClick()
                   ' Each row gets the same default values in the four study columns: NON, xxxW,
                   ' NON, NON.
                   Assert.All(f.DataGridView_Nomenclature.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.Equal({"NON", "xxxW", "NON", "NON"}, {r.Cells("DRANERO_CALCUL_PUISSANCE").Value, r.Cells("PUISSANCE").Value, r.Cells("DRANERO_SOUS_REPERE").Value, r.Cells("DRANERO_INSERER_CABLES").Value}))
                   ' The InputBox answer is queued before the click. The header text "Prix
                   ' unitaire" gives the column name PRIX_UNITAIRE.
                   Repondre_InputBox("Prix unitaire")
                   f.ToolStripMenuItem_Ajouter_une_colonne.PerformClick()
                   Assert.Equal("Prix unitaire", f.DataGridView_Nomenclature.Columns("PRIX_UNITAIRE").HeaderText)
                   ' Les colonnes d'étude sont gardées dans les descriptions des blocs et reviennent à l'actualisation
                   f.ToolStripButton_mise_a_jour.PerformClick()
                   Assert.Equal("xxxW", Colonne(f, "PUISSANCE")("SANS"))
                   Assert.IsType(Of DataGridViewComboBoxColumn)(f.DataGridView_Nomenclature.Columns("DRANERO_INSERER_CABLES"))
                   ' The study columns come back after the refresh, and DRANERO_INSERER_CABLES as
                   ' a combo column. PRIX_UNITAIRE holds no value in any description, so it is
                   ' dropped like X in the first test.
                   Assert.False(f.DataGridView_Nomenclature.Columns.Contains("PRIX_UNITAIRE"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Supprimer_copier_et_coller_des_lignes()
        Dim f = Actualiser()
        Sur_UI(Sub()
                   Saisir(f, "PRISE", "Fabricant", "Legrand")
                   Selectionner(f, "PRISE", "Column_Nom_Bloc", "Column_Nomenclature_Description_Visible", "Fabricant")
                   f.CopierToolStripMenuItem2.PerformClick()
                   ' Le nom du bloc, en lecture seule, n'est pas collé
                   Selectionner(f, "GAINE", "Column_Nom_Bloc", "Column_Nomenclature_Description_Visible", "Fabricant")
                   f.CollerToolStripMenuItem2.PerformClick()
                   ' GAINE receives PRISE's description and Fabricant. Its block name stays,
                   ' because Column_Nom_Bloc is read-only.
                   Assert.Equal("#DRANERO##DESC#Prise de courant#FIN##Fabricant#Legrand#FIN#", Colonne(f, "Column_Nomenclature_Description")("GAINE"))
                   Selectionner(f, "SANS", "Column_Quantité")
                   ' A cell of a second row is added to the selection, so Supprimer removes both
                   ' rows, SANS and PRISE.
                   Ligne(f, "PRISE").Cells("Column_Quantité").Selected = True
                   f.SupprimerToolStripMenuItem.PerformClick()
                   Assert.Equal({"ECLAIRAGE", "GAINE", "INTER $S1$", "INTER $S2$", "PC_A0S01O4NYP", "PC_B1T02P5OZQ"}, Colonne(f, "Column_Quantité").Keys.OrderBy(Function(n) n))
               End Sub)
    End Sub

    <Fact>
    Public Sub Exporter_vers_Excel_puis_importer_les_descriptions()
        Dim f = Actualiser()
        Dim Str_xlsx = IO.Path.Combine(IO.Path.GetDirectoryName(f.OpenFileDialog_DWG.FileName), "Nomenclature.xlsx")
        Sur_UI(Sub()
                   ' Comme le fait l'export quand les images ne sont pas à jour
                   f.ToolStripMenuItem_MAJ_IMAGES.PerformClick()
                   ' The export writes into an existing workbook, so the Excel model is copied to
                   ' the target path first.
                   IO.File.Copy(New CarnetDWG.Class_Logiciel_DRANERO_Brasanix().Path_Nomenclature_Modele_Excel, Str_xlsx)
                   f.SaveFileDialog_Excel.FileName = Str_xlsx
                   ' The queued answer "Plan RDC" ends up in cell A7 of the sheet.
                   Repondre_InputBox("Plan RDC")
                   Using Excel As New CarnetDWG.Class_DRANERO_Excel
                       Excel.Nomenclature_dans_excel(f.DataGridView_Nomenclature, f.OpenFileDialog_DWG, f.SaveFileDialog_Excel, Str_xlsx)
                   End Using
               End Sub)
        Using Classeur As New ClosedXML.Excel.XLWorkbook(Str_xlsx)
            Dim Feuille = Classeur.Worksheet(1)
            Assert.Equal("Plan RDC", Feuille.Cell(7, 1).GetString)
            Assert.Equal("Quantité", Feuille.Cell(10, 5).GetString)
            ' The header is on row 10 and data starts on row 11. Eight rows follow: PRISE, two
            ' INTER, ECLAIRAGE, GAINE, SANS and two PC_. Each key is column A and each value is
            ' columns B and E.
            Dim Lignes = Enumerable.Range(11, 8).ToDictionary(Function(r) Feuille.Cell(r, 1).GetString, Function(r) Feuille.Cell(r, 2).GetString & "|" & Feuille.Cell(r, 5).GetString)
            Assert.Equal("Interrupteur|2", Lignes("INTER $S1$"))
            Assert.Equal("Gaine ICTA|6", Lignes("GAINE"))
            Assert.Equal(8, Feuille.Pictures.Count)
            ' There is one picture for each of the eight rows, and row 19 is empty, so the table
            ' stops after them.
            Assert.True(Feuille.Cell(19, 1).IsEmpty)
            ' The keys were added in row order from 11, so a key's index plus 11 gives its sheet
            ' row.
            Feuille.Cell(Lignes.Keys.ToList.IndexOf("PRISE") + 11, 2).Value = "Prise 2P+T"
            Classeur.Save()
        End Using
        Sur_UI(Sub()
                   Using Excel As New CarnetDWG.Class_DRANERO_Excel
                       Excel.Nomenclature_a_partir_excel(f.DataGridView_Nomenclature, Str_xlsx)
                   End Using
                   ' The import updates the grid and also the Comments of the PRISE definition.
                   Assert.Equal("Prise 2P+T", Colonne(f, "Column_Nomenclature_Description")("PRISE"))
                   Assert.Equal("Prise 2P+T", CType(CType(f.db.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)("PRISE").GetObject(OpenMode.ForRead), BlockTableRecord).Comments)
               End Sub)
    End Sub

    <Fact>
    Public Sub Creer_les_DWG_legende_et_nomenclature()
        ' The drawing's text is taken before the loop and compared at the end, to show that
        ' creating the DWG files never rewrites the open drawing.
        Dim f = Actualiser(True)
        Dim Str_dessin = f.OpenFileDialog_DWG.FileName
        Dim Str_texte = IO.File.ReadAllText(Str_dessin)
        ' With False the call makes a legend; with True it makes a bill of materials with a
        ' QUANTITE attribute and its own title block.
        For Each Bool_quantite In {False, True}
            Dim Str_dwg = Str_dessin & Bool_quantite.ToString & ".dwg"
            Sur_UI(Sub()
                       Dim lm = Champ(f, "lm"), hDevice = Champ(f, "hDevice"), Bool_modif As Boolean
                       Using DG_bloc As New CarnetDWG.Class_DRANERO_Nomenclature
                           DG_bloc.Creation_Nomenclature_ou_Legende_DWG(f.db, lm, hDevice, f.ToolStripComboBox_Liste_presentation, Panneau(f), f.OpenFileDialog_DWG, f.SaveFileDialog_DWG, f.DataGridView_Nomenclature, Bool_quantite, Bool_modif, Str_dwg)
                       End Using
                       ' The values passed to the call are written back into the form's fields, so
                       ' the form uses whatever the call left in them.
                       Changer_champ(f, "lm", lm) : Changer_champ(f, "hDevice", hDevice)
                       Assert.Equal(Str_dessin, f.db.Filename)
                   End Sub)
            Assert.Equal({"DRANERO_NOMENCLATURE_LEGENDE_1"}, Blocs_poses(Str_dwg))
            Using db As New Database(False, True)
                db.ReadDwgFile(Str_dwg, FileOpenMode.OpenForReadAndAllShare, False, "")
                Dim Lignes = Lignes_tableau(db, "DRANERO_NOMENCLATURE_LEGENDE_1")
                ' The visibility option is True, so there are nine rows: ECLAIRAGE counts as two
                ' rows, Plafonnier and Applique.
                Assert.Equal(9, Lignes.Count)
                Dim Eclairage = Lignes.First(Function(l) l("NOM_BLOC") = "ECLAIRAGE #Applique#")
                Assert.Equal("Point lumineux", Eclairage("DESCRIPTION-LIGNE1"))
                Assert.Equal(If(Bool_quantite, "1", Nothing), If(Eclairage.ContainsKey("QUANTITE"), Eclairage("QUANTITE"), Nothing))
                ' Symbole du bloc dynamique dans la visibilité de sa ligne
                Assert.Equal({"Applique", "Plafonnier"}, Entites(db, "DRANERO_NOMENCLATURE_LEGENDE_1").OfType(Of BlockReference).Where(Function(br) br.IsDynamicBlock).Select(Function(br) CStr(br.DynamicBlockReferencePropertyCollection(0).Value)).OrderBy(Function(v) v))
                Assert.Equal(If(Bool_quantite, "DRANERO_Nomenclature_Titre", "DRANERO_Legende_Titre"), Entites(db, "DRANERO_NOMENCLATURE_LEGENDE_1").OfType(Of BlockReference).First.Name)
            End Using
        Next
        Assert.Equal(Str_texte, IO.File.ReadAllText(Str_dessin))
    End Sub

    <Fact>
    Public Sub Inserer_la_nomenclature_et_la_legende_puis_les_mettre_a_jour()
        Dim f = Actualiser()
        Sur_UI(Sub()
                   ' Le dessin, relu pendant la création, est enregistré quand la question est posée
                   Reponse_MsgBox = DialogResult.Yes
                   For Each Menu In {f.ToolStripMenuItem_NOMENCLATURE_INSERER, f.ToolStripMenuItem_inserer_legende}
                       Messages.Clear()
                       Menu.PerformClick()
                       Assert.Contains(Messages, Function(m) m.Contains("Sélectionner une zone"))
                       Assert.True(Champ(f, "Bool_Insertion"))
                       ' OnMouseClick is protected, so it is called through reflection. A left
                       ' click at (10,10) on the panel stands for picking the insertion point
                       ' while Bool_Insertion is set.
                       GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Panneau(f), {New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)})
                   Next
                   Reponse_MsgBox = DialogResult.OK
                   ' The bill of materials is inserted first and gets suffix 1; the legend gets
                   ' suffix 2.
                   Assert.Equal({"DRANERO_NOMENCLATURE_LEGENDE_1", "DRANERO_NOMENCLATURE_LEGENDE_2"}, Entites(f.db, "*Model_Space").OfType(Of BlockReference).Select(Function(br) br.Name).Where(Function(n) n.StartsWith("DRANERO")))
                   Assert.Equal(8, Lignes_tableau(f.db, "DRANERO_NOMENCLATURE_LEGENDE_1").Count)
                   Selectionner(f, "SANS", "Column_Quantité")
                   f.SupprimerToolStripMenuItem.PerformClick()
                   Messages.Clear()
                   f.ToolStripMenuItem_Mise_a_jour.PerformClick()
                   Assert.Contains(Messages, Function(m) m.Contains("Mise à jour"))
                   ' After SANS is deleted, Mise_a_jour rebuilds both tables from the grid, 8 rows
                   ' down to 7. The legend still has no QUANTITE.
                   Assert.Equal(7, Lignes_tableau(f.db, "DRANERO_NOMENCLATURE_LEGENDE_1").Count)
                   Assert.Equal(7, Lignes_tableau(f.db, "DRANERO_NOMENCLATURE_LEGENDE_2").Count)
                   Assert.False(Lignes_tableau(f.db, "DRANERO_NOMENCLATURE_LEGENDE_2").First.ContainsKey("QUANTITE"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Mettre_a_jour_les_images_puis_afficher_un_bloc()
        Dim f = Actualiser()
        Dim Str_texte = IO.File.ReadAllText(f.OpenFileDialog_DWG.FileName)
        Sur_UI(Sub()
                   f.ToolStripMenuItem_MAJ_IMAGES.PerformClick()
                   Assert.True(Champ(f, "bool_image_crée"))
                   ' Each row takes the handle of one reference. The two INTER rows share the
                   ' REFERENCE attribute, so they get different handles.
                   Assert.Equal("30", Colonne(f, "Column_HANDLE")("PRISE"))
                   ' Lignes partagées par l'attribut REFERENCE : une référence de même valeur (S2 en (100,100))
                   Assert.Equal({"33", "37"}, {Colonne(f, "Column_HANDLE")("INTER $S1$"), Colonne(f, "Column_HANDLE")("INTER $S2$")})
                   ' Each thumbnail is rendered at the size of the drawing panel.
                   Assert.Equal(Panneau(f).Size, CType(Ligne(f, "GAINE").Cells("Column_IMAGE").Value, Drawing.Bitmap).Size)
                   ' Making the images adds nothing lasting to model space.
                   Assert.Equal(14, Entites(f.db, "*Model_Space").Count)
                   ' The view is read from the device stored on the form. After the double-click
                   ' it is read again, because the device may have been replaced.
                   Dim Vue = CType(Champ(f, "hDevice"), Teigha.GraphicsSystem.LayoutHelperDevice).ActiveView
                   Selectionner(f, "ECLAIRAGE", "Column_Quantité")
                   f.AfficherBlocToolStripMenuItem.PerformClick()
                   Assert.Equal(200.0, Vue.Target.Y)
                   Selectionner(f, "INTER $S2$", "Column_Quantité")
                   f.AfficherBlocToolStripMenuItem.PerformClick()
                   Assert.InRange(Vue.Target.X, 100, 106)
                   Selectionner(f, "GAINE", "Column_IMAGE")
                   ' OnCellDoubleClick is protected, so it is called through reflection, with
                   ' column index 1 on the GAINE row. Like AfficherBloc, it centres the view on
                   ' that block.
                   GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView_Nomenclature, {New DataGridViewCellEventArgs(1, Ligne(f, "GAINE").Index)})
                   Vue = CType(Champ(f, "hDevice"), Teigha.GraphicsSystem.LayoutHelperDevice).ActiveView
                   Assert.InRange(Vue.Target.Y, 300, 306)
                   ' Sans cellule choisie, un message ; une actualisation rend les images à refaire
                   f.DataGridView_Nomenclature.ClearSelection()
                   Messages.Clear()
                   f.AfficherBlocToolStripMenuItem.PerformClick()
                   Assert.NotEmpty(Messages)
                   ' A refresh resets bool_image_crée, so the images have to be made again before
                   ' the next export.
                   f.ToolStripButton_mise_a_jour.PerformClick()
                   Assert.False(Champ(f, "bool_image_crée"))
               End Sub)
        ' Zooming and making thumbnails leave the drawing file unchanged.
        Assert.Equal(Str_texte, IO.File.ReadAllText(f.OpenFileDialog_DWG.FileName))
    End Sub

    <Fact>
    Public Sub Outils_blocs_et_verification_des_doublons()
        Dim f = Ouvrir(Copie("Nomenclature.dwg"))
        Sur_UI(Sub()
                   ' Each of the five tools opens Form_Selectionner_blocs, so a new answer
                   ' checking only PRISE is queued before each click.
                   For Each Menu In {f.ToolStripMenuItem_sup_solid, f.ToolStripMenuItem_Couleur_texte, f.ToolStripMenuItem_Couleur_Cote, f.ToolStripMenuItem_bloc_sur_calque_0, f.ToolStripMenuItem_bloc_couleur_du_bloc}
                       Repondre(Of CarnetDWG.Form_Selectionner_blocs)(Sub(b)
                                                                          b.CheckedListBox_liste_bloc.SetItemChecked(b.CheckedListBox_liste_bloc.Items.IndexOf("PRISE"), True)
                                                                          b.OK_Button.PerformClick()
                                                                      End Sub)
                       Menu.PerformClick()
                   Next
                   Dim Prise = Entites(f.db, "PRISE")
                   ' After the tools run, PRISE has no hatch, its text keeps its content, its
                   ' dimension colour is ByBlock, and every entity is on layer 0 with colour
                   ' ByBlock.
                   Assert.Empty(Prise.OfType(Of Hatch))
                   Assert.Equal("Prise", Prise.OfType(Of MText).Single.Contents)
                   Assert.Equal(Teigha.Colors.ColorMethod.ByBlock, Prise.OfType(Of RotatedDimension).Single.Dimclrd.ColorMethod)
                   Assert.All(Prise.OfType(Of Entity), Sub(e) Assert.Equal("0", e.Layer))
                   Assert.All(Prise.OfType(Of Entity), Sub(e) Assert.Equal(Teigha.Colors.ColorMethod.ByBlock, e.Color.ColorMethod))
                   Assert.Contains(Messages, Function(m) m.Contains("couleurs des cotations"))
                   Messages.Clear()
                   f.ToolStripMenuItem_bloc_verifier_superosition.PerformClick()
                   ' The two PRISE references placed on top of each other on ELEC make the single
                   ' duplicate. The check marks it with four entities on its own layer.
                   Assert.Contains(Messages, Function(m) m.Contains("1 doublon(s)"))
                   Assert.Equal(4, Entites(f.db, "*Model_Space").OfType(Of Entity).Count(Function(e) e.Layer = "DRANERO-BrasaNix Vérifications"))
                   f.EffacerCalqueDRANEROBrasaNixVérificationToolStripMenuItem.PerformClick()
                   ' Clearing that layer removes those four entities, leaving the 14 in model
                   ' space, and deletes the layer. The drawing stays flagged as modified.
                   Assert.Equal(14, Entites(f.db, "*Model_Space").Count)
                   Assert.False(CType(f.db.LayerTableId.GetObject(OpenMode.ForRead), LayerTable).Has("DRANERO-BrasaNix Vérifications"))
                   Assert.True(Champ(f, "Bool_modification_du_dwg"))
               End Sub)
    End Sub

End Class
