Imports ClosedXML.Excel
Imports Color = System.Drawing.Color

''' <summary>
''' Each test works on the main window that Programme keeps alive, so every form call goes through
''' Sur_UI, and every drawing comes from Copie, so changes made while it is open never reach
''' tests/data.
''' </summary>
Public Class SchemaTests

    ''' <summary>
    ''' Lit Schema.dwg dans la grille des départs d'une fenêtre Form_Schema_Elec affichée.
    ''' </summary>
    Private Shared Function Lire_schema(ByVal f As CarnetDWG.Form_DRANERO_BrasaNix) As CarnetDWG.Form_Schema_Elec
        ' The form is returned undisposed; callers wrap the result in Using, so it is closed only
        ' after their assertions.
        Dim Form_Schema As New CarnetDWG.Form_Schema_Elec
        Form_Schema.Show()
        Using Lecture As New CarnetDWG.Class_Read_Save_Schema
            ' f.db is the drawing that Ouvrir loaded into the main window; the reader fills
            ' DataGridView_Départs from it and is disposed as soon as the grid is filled.
            Lecture.Read_Schema_pour_remplir_datagridview_départ(f.db, Form_Schema.DataGridView_Départs)
        End Using
        Return Form_Schema
    End Function

    ''' <summary>
    ''' Looks up each cell of row i by column name; Convert.ToString turns a Nothing value into an
    ''' empty string, so an empty cell matches "" in the expected arrays.
    ''' </summary>
    Private Shared Function Ligne(ByVal g As DataGridView, ByVal i As Integer, ParamArray Colonnes() As String) As String()
        Return Colonnes.Select(Function(c) Convert.ToString(g(c, i).Value)).ToArray
    End Function

    <Fact>
    Public Sub Lire_le_schema_remplit_les_departs_et_leurs_protections()
        ' Copie puts a fresh copy of Schema.dwg in its own temporary folder for this test.
        Dim f = Ouvrir(Copie("Schema.dwg"))
        Sur_UI(Sub()
                   Using Form_Schema = Lire_schema(f)
                       Dim g = Form_Schema.DataGridView_Départs
                       Assert.Equal(2, g.RowCount)
                       ' One grid row holds both the departure's fields and, further right, the
                       ' fields of its protection; the names mix data columns (CABLE, PUISSANCE)
                       ' with designer names (Column_Depart_Calibre), and Ligne finds each by its
                       ' Name.
                       Assert.Equal({"22", "D1", "Eclairage # Bureau", "U1000R2V", "3G1,5", "1,2 kW", "25", "10A", "Mono", "REF-A", ""},
                                    Ligne(g, 0, "HANDLE_DEPART", "NOM_DEPART", "DESCRIPTION", "TYPE_CABLE", "CABLE", "PUISSANCE", "LONGUEUR", "Column_Depart_Calibre", "Column_Depart_type_Protection", "Column_Reference", "COMMENTAIRE"))
                       Assert.Equal({"2E", "Disjoncteur", "Unifilaire", "Q1", "10A", "30mA", "C"}, Ligne(g, 0, "HANDLE_PROTECTION", "PROTECTION", "TYPE_PROTECTION", "REPERE", "INTENSITE", "DIFFERENTIEL", "TYPE"))
                       ' La protection posée avant tout départ (Q0) est laissée de côté.
                       Assert.Equal({"D2", "5G6", "Interrupteur", "Tri TNC-TNS", "Q2", "40A"}, Ligne(g, 1, "NOM_DEPART", "CABLE", "PROTECTION", "TYPE_PROTECTION", "REPERE", "INTENSITE"))
                       ' Une valeur écrite dans une liste déroulante doit être un de ses choix.
                       For Each c In {"TYPE_PROTECTION", "PROTECTION"}
                           ' A combo-box cell whose value is not among the column's Items makes
                           ' the DataGridView raise DataError when the cell is drawn, so both rows
                           ' are checked against the choices.
                           Assert.Contains(g(c, 0).Value, CType(g.Columns(c), DataGridViewComboBoxColumn).Items.Cast(Of Object))
                           Assert.Contains(g(c, 1).Value, CType(g.Columns(c), DataGridViewComboBoxColumn).Items.Cast(Of Object))
                       Next
                       ' Le bloc de raccordement d'un départ Tri TNC-TNS est reconnu comme les autres.
                       Using Schema As New CarnetDWG.Class_BD_Schema
                           ' The connection block name is built from row 1's protection type, "Tri
                           ' TNC-TNS", and the name must then be recognised as a connection block.
                           Assert.True(Schema.Bool_test_bloc_RACCORDEMENT(Schema.Str_Nom_bloc_RACCORDEMENT("Bornes", g("TYPE_PROTECTION", 1).Value)))
                       End Using
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub Exporter_les_departs_dans_excel_sans_les_lignes_grises()
        Dim f = Ouvrir(Copie("Schema.dwg"))
        ' An empty workbook with one sheet, used as the export target.
        Dim Str_classeur = Classeur(1)
        ' The export reads the company fields from the settings file, so Avec_ini puts
        ' Str_ini_societe in its place for the action and then restores the user's file.
        Avec_ini(Str_ini_societe, Sub()
                                      Using Form_Schema = Lire_schema(f)
                                          ' Painting row 1 gray marks it to be left out: only D1
                                          ' may reach the sheet, and the A12 check below expects
                                          ' that row empty.
                                          Form_Schema.DataGridView_Départs("NOM_DEPART", 1).Style.BackColor = Color.Gray
                                          ' The export asks for input through an InputBox;
                                          ' Avec_InputBox answers OK to it, so the call never
                                          ' waits for a user.
                                          Avec_InputBox(Sub()
                                                            Using Excel As New CarnetDWG.Class_DRANERO_Excel
                                                                Excel.Schema_Carnet_cables_dans_excel(Form_Schema.DataGridView_Départs, Str_classeur, "Schema.dwg")
                                                            End Using
                                                        End Sub)
                                      End Using
                                  End Sub)
        ' F2 to F5 receive the four SOCIETE values of Str_ini_societe in order, and A7 the drawing
        ' name passed to the export.
        Assert.Equal({"Elec SA", "1 rue Haute", "Lyon", "M. Martin", "Schema.dwg"}, Cellules(Str_classeur, 1, "F2", "F3", "F4", "F5", "A7"))
        ' Row 11 is the first data row: D1's fields from A to E, then the breaker mark Q1 in F; an
        ' empty G11 and an empty A12 show that nothing else was written, so the gray D2 row was
        ' skipped.
        Assert.Equal({"D1", "Eclairage # Bureau", "U1000R2V", "3G1,5", "25", "Q1", "", ""}, Cellules(Str_classeur, 1, "A11", "B11", "C11", "D11", "E11", "F11", "G11", "A12"))
    End Sub

    <Fact>
    Public Sub Ouvrir_puis_fermer_un_classeur_l_enregistre()
        Dim Str_classeur = Classeur(1)
        Sur_UI(Sub()
                   Using Excel As New CarnetDWG.Class_DRANERO_Excel
                       Excel.Open_excel_schema(Str_classeur)
                       ' Cells(row, column) on the open sheet, so (1, 1) is A1, the cell checked
                       ' below.
                       Excel.oSheet.Cells(1, 1).Value = "Ecrit"
                       Excel.Close_excel_schema()
                   End Using
               End Sub)
        ' Cellules reopens the file from disk with ClosedXML, so this passes only if
        ' Close_excel_schema saved the workbook.
        Assert.Equal({"Ecrit"}, Cellules(Str_classeur, 1, "A1"))
    End Sub

    <Fact>
    Public Sub La_liste_des_blocs_du_dessin_et_ses_boutons()
        Dim f = Ouvrir(Copie("Schema.dwg"))
        Sur_UI(Sub()
                   ' The same checks run twice: one dialog is closed with OK, a new one with
                   ' Cancel.
                   For Each Ok In {True, False}
                       Using Dialog As New CarnetDWG.Dialog_Liste_bloc
                           Dialog.Load_DB(f.db)
                           ' Load_DB must fill ComboBox1 with exactly these four block names of
                           ' Schema.dwg, in this order.
                           Assert.Equal({"AP_DISJ_0", "AP_INT_5", "AP_SECT_2_DIFF", "ELEM_DEPART"}, Dialog.ComboBox1.Items.Cast(Of String))
                           Dialog.Show()
                           ' Button.PerformClick does nothing unless the button can be selected,
                           ' which needs a visible form, hence the Show just above.
                           If Ok Then Dialog.OK_Button.PerformClick() Else Dialog.Cancel_Button.PerformClick()
                           ' Each button must set its DialogResult and hide the non-modal dialog.
                           Assert.Equal(If(Ok, DialogResult.OK, DialogResult.Cancel), Dialog.DialogResult)
                           Assert.False(Dialog.Visible)
                       End Using
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub Les_cables_importes_passent_dans_le_carnet_par_colonne()
        Dim f = Ouvrir(Copie("Exemple.dwg"))
        Sur_UI(Sub()
                   ' The import form is a private field of the main window, so Champ reaches it by
                   ' reflection.
                   Dim Import As CarnetDWG.Form_Importer_depuis_plan = Champ(f, "My_Form_Import_depuis_plan")
                   Dim g = Import.DataGridView_Carnet_Cables
                   ' The grid is emptied here and again at the end, so exactly one row is exported
                   ' and the shared window keeps no test rows.
                   g.Rows.Clear()
                   g.Rows.Add()
                   For Each c In {"Column_Handel", "Column_Reperer", "Column_Section", "Column_Commentaire", "Column_X", "Column_Calque"}
                       ' Each cell holds its own column name in capitals, so a value that lands in
                       ' the wrong carnet column fails the loop below.
                       g(c, 0).Value = c.ToUpper
                   Next
                   ' The back colour must be carried over with the value.
                   g("Column_Reperer", 0).Style.BackColor = Color.LightCoral
                   Import.Exporter_du_form_verif_datagridview(f.DataGridView_Carnet_Cables)
                   Dim Carnet = f.DataGridView_Carnet_Cables
                   ' The single imported row must be all the carnet holds after the export.
                   Assert.Equal(1, Carnet.RowCount)
                   For Each c In {"Column_Handel", "Column_Reperer", "Column_Section", "Column_Commentaire", "Column_X", "Column_Calque"}
                       Assert.Equal(c.ToUpper, Carnet(c, 0).Value)
                   Next
                   Assert.Equal(Color.LightCoral, Carnet("Column_Reperer", 0).Style.BackColor)
                   g.Rows.Clear()
               End Sub)
    End Sub

End Class

''' <summary>
''' Outils des tests des appels publics : fichier de paramètres, classeurs, boîte InputBox.
''' </summary>
Public Module Appels
    ''' <summary>
    ''' Path is asked of the program's own class, so the tests write the settings file exactly where
    ''' the program reads it.
    ''' </summary>
    Public ReadOnly Str_ini As String = New CarnetDWG.Class_Logiciel_DRANERO_Brasanix().Path_myplsbrasanix_ini
    ''' <summary>
    ''' A minimal settings document with only the company block; its four values are what the export
    ''' writes to F2:F5.
    ''' </summary>
    Public Const Str_ini_societe As String = "<DRANERO><SOCIETE><INFO-SOCIETE-NOM>Elec SA</INFO-SOCIETE-NOM><INFO-SOCIETE-ADRESSE>1 rue Haute</INFO-SOCIETE-ADRESSE>" &
        "<INFO-SOCIETE-VILLE>Lyon</INFO-SOCIETE-VILLE><INFO-SOCIETE-CONTACT>M. Martin</INFO-SOCIETE-CONTACT></SOCIETE></DRANERO>"

    ''' <summary>
    ''' Fait l'action sur le fil des fenêtres avec ce fichier de paramètres (Nothing : pas de
    ''' fichier), puis remet celui de l'utilisateur.
    ''' </summary>
    Public Sub Avec_ini(ByVal Str_contenu As String, ByVal action As Action)
        ' Fenetre runs before the file is swapped, so the main window is created and loaded with
        ' the settings already in place, and only the action sees the test file.
        Fenetre()
        ' Avant keeps the exact bytes, or Nothing when there was no file, so the prior state can
        ' be put back.
        Dim Avant = If(IO.File.Exists(Str_ini), IO.File.ReadAllBytes(Str_ini), Nothing)
        Try
            If Str_contenu Is Nothing Then IO.File.Delete(Str_ini) Else IO.File.WriteAllText(Str_ini, Str_contenu)
            Sur_UI(action)
        Finally
            ' Runs even when the action throws: the file is deleted if none existed, else its
            ' original bytes are written back.
            If Avant Is Nothing Then IO.File.Delete(Str_ini) Else IO.File.WriteAllBytes(Str_ini, Avant)
        End Try
    End Sub

    ''' <summary>
    ''' Répond OK à l'InputBox (sous Mono une Form sans classe propre) pendant l'action, faite sur le
    ''' fil des fenêtres.
    ''' </summary>
    Public Sub Avec_InputBox(ByVal action As Action)
        ' A WinForms Timer ticks on the thread whose message loop runs it, so this must be called
        ' on the UI thread; while the InputBox is shown, its modal loop keeps the ticks coming.
        Using Minuteur As New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler Minuteur.Tick, Sub()
                                          ' Only forms whose exact type is Form match, so the
                                          ' program's own forms, which derive from Form, are left
                                          ' open.
                                          For Each Boite In Application.OpenForms.Cast(Of Form).Where(Function(b) b.GetType Is GetType(Form)).ToList
                                              Boite.DialogResult = DialogResult.OK
                                          Next
                                      End Sub
            Minuteur.Start()
            ' Once action returns, Using disposes the timer, so it stops answering boxes.
            action()
        End Using
    End Sub

    ''' <summary>
    ''' Classeur .xlsx vide de Int_feuilles feuilles, dans un dossier temporaire.
    ''' </summary>
    Public Function Classeur(ByVal Int_feuilles As Integer) As String
        ' Copie is used only to get a fresh temporary folder; the copied drawing stays beside the
        ' workbook.
        Dim Str_fichier = IO.Path.Combine(IO.Path.GetDirectoryName(Copie("Schema.dwg")), "Classeur.xlsx")
        Using wb As New XLWorkbook
            ' Sheets are named Feuil1 to FeuilN; with Int_feuilles = 1 there is the single sheet
            ' Feuil1.
            For i = 1 To Int_feuilles
                wb.AddWorksheet("Feuil" & i)
            Next
            wb.SaveAs(Str_fichier)
        End Using
        Return Str_fichier
    End Function

    Public Function Cellules(ByVal Str_fichier As String, ByVal Int_feuille As Integer, ParamArray Adresses() As String) As String()
        Using wb As New XLWorkbook(Str_fichier)
            ' Int_feuille is the sheet's 1-based position; GetString gives "" for an empty cell,
            ' which the expected arrays rely on.
            Return Adresses.Select(Function(a) wb.Worksheet(Int_feuille).Cell(a).GetString()).ToArray
        End Using
    End Function
End Module
