Imports ClosedXML.Excel

''' <summary>
''' Drives the Excel export and import, the XML parameter file and the licence checks through their
''' public entry points, then checks the results in the workbook cells, in grids and lists, and in
''' Messages.
''' </summary>
Public Class AppelsTests

    <Fact>
    Public Sub Bilan_de_puissance_sur_deux_feuilles()
        Dim f = Ouvrir(Copie("Exemple.dwg"))
        Dim Str_classeur = Classeur(2)
        Avec_ini(Str_ini_societe, Sub()
                                      ' The grid is cleared and only row 0 is filled, so the
                                      ' exported sheet's first data row comes from this one row.
                                      Dim g = f.DataGridView_Carnet_Cables
                                      g.Rows.Clear()
                                      g.Rows.Add()
                                      ' Each entry is "column name=value", split at "=": part 0
                                      ' names the grid column and part 1 is the cell text.
                                      For Each Valeur In {"Column_Reperer=TD12", "Column_Armoire=TGBT", "Column_Section=3G2,5", "Column_Puissance=2,2 kW", "Column_Description=Prises # Bureau"}
                                          g(Split(Valeur, "=")(0), 0).Value = Split(Valeur, "=")(1)
                                      Next
                                      Avec_InputBox(Sub()
                                                        Using Excel As New CarnetDWG.Class_DRANERO_Excel
                                                            Excel.Bilan_de_puissance_dans_excel(g, Str_classeur, "Exemple.dwg")
                                                        End Using
                                                    End Sub)
                                  End Sub)
        ' On sheet 1, row 2 from G to J holds the company fields from the parameter text given by
        ' Str_ini_societe, and K2 starts with the drawing name followed by " - ".
        Assert.Equal({"Elec SA", "1 rue Haute", "Lyon", "M. Martin"}, Cellules(Str_classeur, 1, "G2", "H2", "I2", "J2"))
        Assert.StartsWith("Exemple.dwg - ", Cellules(Str_classeur, 1, "K2")(0))
        ' On sheet 2, row 2 holds the cable: "Prises # Bureau" loses its "#" but keeps both
        ' spaces, giving "Prises  Bureau", and "2,2 kW" is split into "2,2" and " kW"; C2 and I2
        ' hold "Normal" and "TD", which the grid never held.
        Assert.Equal({"TD12", "TGBT", "Normal", "3G2,5", "Prises  Bureau", "TD", "2,2", " kW"}, Cellules(Str_classeur, 2, "A2", "B2", "C2", "G2", "H2", "I2", "J2", "K2"))
    End Sub

    <Fact>
    Public Sub Liste_des_attributs_vers_excel_et_retour()
        Dim Str_classeur = Classeur(1)
        Fenetre()
        Sur_UI(Sub()
                   ' With AllowUserToAddRows off, the grid holds only the two added rows, and the
                   ' column names become the sheet headers.
                   Dim g As New DataGridView With {.AllowUserToAddRows = False}
                   For Each c In {"HANDLE", "POSITION_X", "POSITION_Y", "NOM_BLOC", "COULEUR", "LAYER", "REPERE"}
                       g.Columns.Add(c, c)
                   Next
                   g.Rows.Add("1C", "100", "100", "PRISE", "7", "ELEC", "P1")
                   g.Rows.Add("0012", "150", "100", "PRISE", "7", "ELEC", "P2")
                   Using Excel As New CarnetDWG.Class_DRANERO_Excel
                       Excel.Liste_Attribut_dans_excel(g, Str_classeur, "Exemple.dwg")
                   End Using
                   ' Headers sit in row 1 in grid column order (A is HANDLE, G is REPERE) and data
                   ' starts in row 2, so row 3 is the second grid row; the handle "0012" keeps its
                   ' leading zeros.
                   Assert.Equal({"HANDLE", "REPERE", "0012", "150", "P2"}, Cellules(Str_classeur, 1, "A1", "G1", "A3", "B3", "G3"))
                   ' The workbook is edited on disk on the row of handle 0012, changing its layer
                   ' (F) and repère (G), before the import reads it back.
                   Using wb As New XLWorkbook(Str_classeur)
                       wb.Worksheet(1).Cell("F3").Value = "ECLAIRAGE"
                       wb.Worksheet(1).Cell("G3").Value = "P9"
                       wb.Save()
                   End Using
                   ' Une ligne sans handle ne reçoit rien de la feuille
                   g.Rows.Insert(0, Nothing, "0", "0", "PRISE", "7", "ELEC", "P0")
                   Using Excel As New CarnetDWG.Class_DRANERO_Excel
                       ' After the insert, handle 0012 sits at grid row 2 yet still receives
                       ' ECLAIRAGE and P9, so the import matches rows by handle and not by
                       ' position; row 1 (handle 1C) keeps ELEC and P1.
                       Excel.Importer_ATTRIBUTS_depuis_excel(g, Str_classeur)
                   End Using
                   Assert.Equal({"ECLAIRAGE", "P9", "ELEC", "P1", "P0"}, {g("LAYER", 2).Value, g("REPERE", 2).Value, g("LAYER", 1).Value, g("REPERE", 1).Value, g("REPERE", 0).Value})
               End Sub)
    End Sub

    <Fact>
    Public Sub Valeurs_listes_et_grilles_du_fichier_de_parametres()
        ' Les sections de la liste et de la grille manquent : leur enregistrement les crée
        Avec_ini("<DRANERO><SOCIETE><INFO-SOCIETE-NOM>A</INFO-SOCIETE-NOM></SOCIETE></DRANERO>",
                 Sub()
                     Dim Ini As New CarnetDWG.Class_Fichier_Ini
                     ' Saving into a section that exists (SOCIETE) and into one that doesn't (MAC)
                     ' must both succeed, and a key under a section never written, ABSENT, reads
                     ' back as an empty string.
                     Ini.Function_Save_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-NOM", "Elec SA")
                     Ini.Function_Save_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-VILLE", "Lyon")
                     Ini.Function_Save_Valeur_Fichier_INI_XML("MAC", "KEY", "0011")
                     Assert.Equal({"Elec SA", "Lyon", "0011", ""}, {Ini.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-NOM"), Ini.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-VILLE"),
                                                              Ini.Function_Read_Valeur_Fichier_INI_XML("MAC", "KEY"), Ini.Function_Read_Valeur_Fichier_INI_XML("ABSENT", "KEY")})

                     Dim Liste As New ListBox
                     Liste.Items.AddRange({"REF", "REFERENCE"})
                     ' The list is saved and then read back into the same ListBox; the read leaves
                     ' two items, not four.
                     Ini.Function_Save_Listbox_Fichier_INI_XML("NOMENCLATURE-ATT-REFERENCE", Liste)
                     Ini.Function_Read_Listbox_Fichier_INI_XML("NOMENCLATURE-ATT-REFERENCE", Liste)
                     Assert.Equal({"REF", "REFERENCE"}, Liste.Items.Cast(Of String))
                     ' The Bool read is True when the key is one of the items saved in that list
                     ' section, and False for a section that does not hold it.
                     Assert.Equal({True, False}, {Ini.Function_Bool_Valeur_Fichier_INI_XML("NOMENCLATURE-ATT-REFERENCE", "REF"), Ini.Function_Bool_Valeur_Fichier_INI_XML("MAC", "REF")})

                     Dim g As New DataGridView With {.AllowUserToAddRows = False}
                     g.Columns.Add("Column_Attribut", "")
                     g.Columns.Add("Column_Name", "")
                     g.Rows.Add("REPERE", "PRISE")
                     g.Rows.Add("CIRCUIT", "INTER")
                     ' Messages is cleared so that the check sees only the save's own
                     ' confirmation.
                     Messages.Clear()
                     Ini.Function_Save_DATAGRDIVEIW_Fichier_INI_XML("CARNET-CABLES-MYBLOC", g)
                     Assert.Contains(Messages, Function(m) m.Contains("Enregistrement réussi"))
                     g.Rows.Clear()
                     ' The grid is emptied first; the read rebuilds both rows, with each value
                     ' back in its original row and column.
                     Ini.Function_Open_DATAGRDIVEIW_Fichier_INI_XML("CARNET-CABLES-MYBLOC", g)
                     Assert.Equal({"REPERE", "PRISE", "CIRCUIT", "INTER"}, {g(0, 0).Value, g(1, 0).Value, g(0, 1).Value, g(1, 1).Value})
                 End Sub)
    End Sub

    <Fact>
    Public Sub Fichier_de_parametres_absent_ou_illisible()
        ' Both Nothing and an unclosed XML text are tried. Record.Exception swallows anything the
        ' two reads throw, but together they must add exactly two messages, while the save and the
        ' list read must throw.
        For Each Str_contenu In {Nothing, "<DRANERO><SOCIETE>"}
            Avec_ini(Str_contenu,
                     Sub()
                         Dim Ini As New CarnetDWG.Class_Fichier_Ini
                         Messages.Clear()
                         Record.Exception(Sub() Ini.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-NOM"))
                         Record.Exception(Sub() Ini.Function_Bool_Valeur_Fichier_INI_XML("MAC", "REF"))
                         Assert.Equal(2, Messages.Count)
                         Assert.ThrowsAny(Of Exception)(Sub() Ini.Function_Save_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-NOM", "A"))
                         Assert.ThrowsAny(Of Exception)(Sub() Ini.Function_Read_Listbox_Fichier_INI_XML("MAC", New ListBox))
                     End Sub)
        Next
    End Sub

    <Fact>
    Public Sub Licence_sans_serveur_bloquee_et_fichiers_de_licence()
        Dim Logiciel As New CarnetDWG.Class_Logiciel_DRANERO_Brasanix
        ' The default proxy is global to the process, so it is kept here and restored in Finally
        ' whatever the asserts do.
        Dim Proxy_avant = Net.WebRequest.DefaultWebProxy
        Avec_ini(Str_ini_societe,
                 Sub()
                     Try
                         ' Toute requête va à un mandataire fermé de cette machine : rien ne sort.
                         Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:9")
                         Dim Validation As New CarnetDWG.Class_Validation
                         Messages.Clear()
                         ' With no server reachable, the version check passes without a message,
                         ' while the licence and black-list checks both answer Key_Bloqué and add
                         ' two messages between them.
                         Assert.True(Validation.Function_Verification_Version_OK("1.0"))
                         Assert.Empty(Messages)
                         Assert.Equal(CarnetDWG.Class_Validation.Etat_Licence.Key_Bloqué, Validation.Verification_Logiciel("a@b.example", "CLE"))
                         Assert.Equal(CarnetDWG.Class_Validation.Etat_Licence.Key_Bloqué, Validation.Function_verification_Black_liste("CLE", "a@b.example"))
                         Assert.Equal(2, Messages.Count)

                         ' Tags ROWn-column put a value in row n of the named column: row 0 fills
                         ' only Column_Name and row 1 only Column_Attribut, so each row gets a
                         ' single cell.
                         IO.File.WriteAllText(Logiciel.Path_Fichier_Licence_XML, "<LICENCE><GRILLE><ROW0-Column_Name>PRISE</ROW0-Column_Name><ROW1-Column_Attribut>REPERE</ROW1-Column_Attribut></GRILLE><MAIL><V>a@b.example</V></MAIL></LICENCE>")
                         ' After decoding, the grid and list readers below return the values
                         ' written into the licence text, and the temporary licence file exists.
                         Validation.Function_Decode_Fichier_Licence_TEMP()
                         Dim g As New DataGridView With {.AllowUserToAddRows = False}
                         g.Columns.Add("Column_Attribut", "")
                         g.Columns.Add("Column_Name", "")
                         Validation.Function_Open_DATAGRDIVEIW_Fichier_INI_XML("GRILLE", g)
                         Assert.Equal({"PRISE", "REPERE"}, {g("Column_Name", 0).Value, g("Column_Attribut", 1).Value})
                         Dim Liste As New ListBox
                         Validation.Function_Read_Listbox_Fichier_XML("MAIL", Liste)
                         Assert.Equal({"a@b.example"}, Liste.Items.Cast(Of String))
                         Assert.Equal({True, False}, {Validation.Function_Bool_File_Existe(Logiciel.Path_Temp_Licence_XML), Validation.Function_Bool_File_Existe(Logiciel.Path_Temp_Licence_XML & ".absent")})

                         ' The software number must start with the first 16 characters of the MAC
                         ' KEY read from the parameter file, and a second call must give the same
                         ' number.
                         Dim Str_numero = Validation.Function_Str_Numero_Logiciel()
                         Dim Str_mac = New CarnetDWG.Class_Fichier_Ini().Function_Read_Valeur_Fichier_INI_XML("MAC", "KEY")
                         Assert.StartsWith(Left(Str_mac, 16), Str_numero)
                         Assert.Equal(Str_numero, Validation.Function_Str_Numero_Logiciel())
                     Finally
                         Net.WebRequest.DefaultWebProxy = Proxy_avant
                         ' Both licence files are deleted so that later tests find no licence left
                         ' behind.
                         IO.File.Delete(Logiciel.Path_Fichier_Licence_XML)
                         IO.File.Delete(Logiciel.Path_Temp_Licence_XML)
                     End Try
                 End Sub)
    End Sub

End Class
