' Moves table data between DataGridView controls and Excel workbook templates through Excel COM
' interop, and fills label placeholders in a Word document. The constructor creates one Excel
' application, which every method uses while the object lives. Each import or export opens the
' workbook at the given path into oWB, points oSheet at a sheet, reads or writes cells, then
' closes the active workbook, so calls must run one after another. The exports write fixed cell
' layouts, with a header block near the top and data from row 11 in most cases, and the importers
' read those same layouts back, matching rows by a key column. Dispose saves and closes any
' workbook still active, then releases the sheet, workbook and application COM objects.
Option Explicit On
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.IO

Public Class Class_DRANERO_Excel : Implements IDisposable

   ''' <summary>
   ''' One Excel instance, created in the constructor, serves every workbook this class opens;
   ''' Dispose releases it.
   ''' </summary>
   Private oXL As Microsoft.Office.Interop.Excel.Application
   ''' <summary>
   ''' Holds the workbook most recently opened by any method; the methods close it through
   ''' oXL.ActiveWorkbook rather than through this field.
   ''' </summary>
   Private oWB As Microsoft.Office.Interop.Excel.Workbook
   ''' <summary>
   ''' Public so a caller can write cells itself between Open_excel_schema and Close_excel_schema;
   ''' every other method repoints it to the sheet it works on.
   ''' </summary>
   Public oSheet As Microsoft.Office.Interop.Excel.Worksheet


#Region "Constructeur / Destructeur"

   ''' <summary>
   ''' Starts the Excel application once per instance; each method sets Visible and UserControl to
   ''' False after opening a workbook.
   ''' </summary>
   Public Sub New()
      oXL = New ApplicationClass
   End Sub

   ''' <summary>
   ''' Saves and closes any workbook still active before the release, ignoring errors when none is
   ''' open, so the COM release below always runs.
   ''' </summary>
   Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
      Try
         Call Close_excel_schema()
      Catch
      End Try
      Dispose(True)
      GC.SuppressFinalize(Me)
   End Sub

   ''' <summary>
   ''' Set once cleanup has run, so a second Dispose call skips the COM release.
   ''' </summary>
   Private disposed As Boolean = False
   ''' <summary>
   ''' Wraps a zero handle and is disposed only when disposing is True; no other member of the class
   ''' reads it.
   ''' </summary>
   Private handle As SafeHandle = New Microsoft.Win32.SafeHandles.SafeFileHandle(IntPtr.Zero, True)

   ''' <summary>
   ''' Releases the sheet, then the workbook, then the application, each in its own Try because
   ''' ReleaseComObject throws for a Nothing reference, as with oSheet when no workbook was ever
   ''' opened; the forced collection and the wait for finalizers let the remaining runtime wrappers
   ''' for Excel objects be finalized.
   ''' </summary>
   Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
      If Not disposed Then
         If disposing Then
            handle.Dispose()
         End If

         Try
            Marshal.ReleaseComObject(oSheet)
         Catch
         End Try
         Try
            Marshal.ReleaseComObject(oWB)
         Catch
         End Try
         Try
            Marshal.ReleaseComObject(oXL)
         Catch
         End Try
         Try
            GC.Collect()
            GC.WaitForPendingFinalizers()
         Catch
         End Try
      End If
      ' Set outside the If, so the flag holds after any call, repeated ones included.
      disposed = True
   End Sub

#End Region

#Region "IMPORTER VERS DATAGRID"

   ''' <summary>
   ''' Updates the attribute grid from a sheet laid out as Liste_Attribut_dans_excel writes it: row
   ''' 1 holds column names, and column 1 holds the handle from row 2 down. Sheet columns 2, 3, 5
   ''' and 6 go to POSITION_X, POSITION_Y, COULEUR and LAYER, and each grid column from index 6 on
   ''' is filled from the sheet column whose row-1 header has the same name. A grid value is written
   ''' only when it differs from the sheet value.
   ''' </summary>
   Public Sub Importer_ATTRIBUTS_depuis_excel(ByRef MyDatagridview As DataGridView, ByVal adresse_open_excel As String)
      ' With On Error Resume Next a failing call is skipped and the next line runs, so a missing
      ' column name or an unreadable cell does not stop the import. A workbook that cannot be
      ' opened stops it with the error.
      On Error Resume Next

      oWB = oXL.Workbooks.Open(adresse_open_excel)
      ' This exit comes before any workbook is active, so nothing needs closing, and the success
      ' message at the end is not shown.
      If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Information, "DRANERO-BRASANIX") : Exit Sub
      oXL.Visible = False
      oXL.UserControl = False
      ' Data comes from whichever sheet was active when the file was last saved.
      oSheet = oWB.ActiveSheet

      ' Starts non-empty only so the While is entered; it is cleared just before the loop ends, so
      ' the real exit is the Exit While below.
      Dim Str_Valeur_Reperer As String = "Non Vide"
      ' True when the previous sheet row had an empty handle. Two empty rows in a row end the
      ' scan, and a single blank row inside the data is skipped. Example: with handles in rows 2,
      ' 3 and 5 and rows 4, 6 and 7 empty, rows 2, 3 and 5 are imported and the loop stops after
      ' reading row 7.
      Dim Flag_Stop_fin_programme As Boolean = False
      ' Starts at 1, so the first row read is 2 and row 1 is left to the column headers.
      Dim Int_Balayage As Integer = 1
      Dim index As Integer
      While Str_Valeur_Reperer <> ""
         ' An empty cell yields Nothing, which VB compares equal to "", so it counts as an empty
         ' handle; a numeric cell is converted to its text.
         Dim Str_Valeur_Cellule As String = oSheet.Cells(1 + Int_Balayage, 1).Value   ' Lecture de la valeur du handle dans excel
         If Str_Valeur_Cellule <> "" Then
            Flag_Stop_fin_programme = False

            For i = 0 To MyDatagridview.RowCount - 1                         ' On balaye toutes les lignes du datagridview
               ' Called once per grid row examined for every non-empty sheet row, so the number of
               ' calls depends on how far down the grid each handle is found.
               Form_DRANERO_BrasaNix.Progress_Bar_UP()
               ' Rows are matched on the handle text, and only the first grid row with that handle
               ' is updated. An empty handle cell reads as "" and matches no sheet row.
               If CStr(MyDatagridview.Item("HANDLE", i).Value) = Str_Valeur_Cellule Then     ' Lorsqu'on a trouver la ligne qui a le meme repere
                  ' Sheet column 4 is not read by this import.
                  If (MyDatagridview.Item("POSITION_X", i).Value = oSheet.Cells(1 + Int_Balayage, 2).Value) = False Then
                     MyDatagridview.Item("POSITION_X", i).Value = oSheet.Cells(1 + Int_Balayage, 2).Value
                  End If
                  If (MyDatagridview.Item("POSITION_Y", i).Value = oSheet.Cells(1 + Int_Balayage, 3).Value) = False Then
                     MyDatagridview.Item("POSITION_Y", i).Value = oSheet.Cells(1 + Int_Balayage, 3).Value
                  End If
                  If (MyDatagridview.Item("COULEUR", i).Value = oSheet.Cells(1 + Int_Balayage, 5).Value) = False Then
                     MyDatagridview.Item("COULEUR", i).Value = oSheet.Cells(1 + Int_Balayage, 5).Value
                  End If
                  If (MyDatagridview.Item("LAYER", i).Value = oSheet.Cells(1 + Int_Balayage, 6).Value) = False Then
                     MyDatagridview.Item("LAYER", i).Value = oSheet.Cells(1 + Int_Balayage, 6).Value
                  End If
                  ' The header search covers sheet columns 7 up to the grid's column count, one
                  ' more than the grid index. With 9 grid columns, indexes 6 to 8 are looked up
                  ' among sheet columns 7 to 9, so a header further right is not found.
                  For index = 6 To MyDatagridview.ColumnCount - 1            ' On balaye toutes les COLONNES (SI LA COLONNE EXISTE)
                     Dim STR_nom_Col As String = MyDatagridview.Columns(index).Name
                     For index_excel = 6 To MyDatagridview.ColumnCount - 1
                        If oSheet.Cells(1, index_excel + 1).Value = STR_nom_Col Then
                           If (MyDatagridview.Item(STR_nom_Col, i).Value = oSheet.Cells(1 + Int_Balayage, index_excel + 1).Value) = False Then
                              MyDatagridview.Item(STR_nom_Col, i).Value = oSheet.Cells(1 + Int_Balayage, index_excel + 1).Value
                           Else
                              ' Ends the header search for this grid column once a header with the
                              ' same name already holds an equal value; after a write, the search
                              ' goes on through the remaining headers.
                              Exit For
                           End If
                        End If
                     Next
                  Next
                  Exit For
               End If
            Next
         Else
            If Flag_Stop_fin_programme = True Then
               Str_Valeur_Reperer = ""
               Exit While
            End If
            Flag_Stop_fin_programme = True
         End If
         Int_Balayage = Int_Balayage + 1
      End While
      ' Closes the workbook, which was only read. Setting DisplayAlerts to False comes after the
      ' close and stays in effect on the shared application for later calls.
      oXL.ActiveWorkbook.Close()
      oXL.DisplayAlerts = False     ' Supprimer le message s'il on veut enregistrer ou non 
      MsgBox(My.Resources.Importation_effectuée, MsgBoxStyle.Information, "DRANERO-BRASANIX")
   End Sub
   ''' <summary>
   ''' Reads the cable-book sheet written by Carnet_cables_dans_excel back into the grid. Data rows
   ''' start at 11, the key is the handle in column 14, and sheet columns 1 to 9 map to the nine
   ''' fields in the order the export writes them. The stop rule is the same as in the attribute
   ''' import: two consecutive empty key cells end the loop. Unlike that import, it shows no message
   ''' and does not check the result of Open.
   ''' </summary>
   Public Sub Importer_Carnet_cables_depuis_excel(ByRef MyDatagridview As DataGridView, ByVal adresse_open_excel As String)
      On Error Resume Next

      oWB = oXL.Workbooks.Open(adresse_open_excel)

      oXL.Visible = False
      oXL.UserControl = False
      oSheet = oWB.ActiveSheet

      Dim Str_Valeur_Reperer As String = "Non Vide"
      Dim Flag_Stop_fin_programme As Boolean = False
      Dim Int_Balayage As Integer = 0
      ' Column 14 is where Carnet_cables_dans_excel writes Column_Handel, so the export and this
      ' import form a round trip.
      Dim Int_Balayage_index As Integer = 14
      While Str_Valeur_Reperer <> ""
         Dim Str_Valeur_Cellule As String = oSheet.Cells(11 + Int_Balayage, Int_Balayage_index).Value   ' Lecture de la valeur du reperer dans excel
         ' Called once per sheet row read, empty rows included.
         Form_DRANERO_BrasaNix.Progress_Bar_UP()
         If Str_Valeur_Cellule <> "" Then
            Flag_Stop_fin_programme = False

            For i = 0 To MyDatagridview.RowCount - 1                         ' On balaye toutes les lignes du datagridview
               ' Compared as text. The export puts an apostrophe before the handle, which Excel
               ' keeps as a text marker and does not return in Value, so the value read matches
               ' the grid text.
               If CStr(MyDatagridview.Item("Column_Handel", i).Value) = Str_Valeur_Cellule Then     ' Lorsqu'on a trouver la ligne qui a le meme repere
                  If (MyDatagridview.Item("Column_Reperer", i).Value = oSheet.Cells(11 + Int_Balayage, 1).Value) = False Then
                     MyDatagridview.Item("Column_Reperer", i).Value = oSheet.Cells(11 + Int_Balayage, 1).Value
                  End If
                  If (MyDatagridview.Item("Column_Armoire", i).Value = oSheet.Cells(11 + Int_Balayage, 2).Value) = False Then
                     MyDatagridview.Item("Column_Armoire", i).Value = oSheet.Cells(11 + Int_Balayage, 2).Value
                  End If
                  If (MyDatagridview.Item("Column_Repere_disjoncteur", i).Value = oSheet.Cells(11 + Int_Balayage, 3).Value) = False Then
                     MyDatagridview.Item("Column_Repere_disjoncteur", i).Value = oSheet.Cells(11 + Int_Balayage, 3).Value
                  End If
                  If (MyDatagridview.Item("Column_Section", i).Value = oSheet.Cells(11 + Int_Balayage, 4).Value) = False Then
                     MyDatagridview.Item("Column_Section", i).Value = oSheet.Cells(11 + Int_Balayage, 4).Value
                  End If
                  If (MyDatagridview.Item("Column_Type", i).Value = oSheet.Cells(11 + Int_Balayage, 5).Value) = False Then
                     MyDatagridview.Item("Column_Type", i).Value = oSheet.Cells(11 + Int_Balayage, 5).Value
                  End If
                  If (MyDatagridview.Item("Column_Description", i).Value = oSheet.Cells(11 + Int_Balayage, 6).Value) = False Then
                     MyDatagridview.Item("Column_Description", i).Value = oSheet.Cells(11 + Int_Balayage, 6).Value
                  End If
                  If (MyDatagridview.Item("Column_Longueur", i).Value = oSheet.Cells(11 + Int_Balayage, 7).Value) = False Then
                     MyDatagridview.Item("Column_Longueur", i).Value = oSheet.Cells(11 + Int_Balayage, 7).Value
                  End If
                  If (MyDatagridview.Item("Column_Puissance", i).Value = oSheet.Cells(11 + Int_Balayage, 8).Value) = False Then
                     MyDatagridview.Item("Column_Puissance", i).Value = oSheet.Cells(11 + Int_Balayage, 8).Value
                  End If
                  If (MyDatagridview.Item("Column_Commentaire", i).Value = oSheet.Cells(11 + Int_Balayage, 9).Value) = False Then
                     MyDatagridview.Item("Column_Commentaire", i).Value = oSheet.Cells(11 + Int_Balayage, 9).Value
                  End If
                  Exit For
               End If
            Next
         Else
            If Flag_Stop_fin_programme = True Then
               Str_Valeur_Reperer = ""
               Exit While
            End If
            Flag_Stop_fin_programme = True
         End If
         Int_Balayage = Int_Balayage + 1
      End While
      oXL.ActiveWorkbook.Close()
      oXL.DisplayAlerts = False     ' Supprimer le message s'il on veut enregistrer ou non 

   End Sub

#End Region

#Region "EXPORTER VERS EXCEL depuis DATAGRID"

   ''' <summary>
   ''' Opens the workbook at the path and points the public oSheet at its active sheet so the caller
   ''' can write cells itself; pair it with Close_excel_schema. Nothing is caught here, so a failed
   ''' open raises to the caller.
   ''' </summary>
   Public Sub Open_excel_schema(ByVal adresse_save_excel As String)
      oWB = oXL.Workbooks.Open(adresse_save_excel)

      oXL.Visible = False
      oXL.UserControl = False
      oSheet = oWB.ActiveSheet
   End Sub
   ''' <summary>
   ''' Saves and closes the active workbook, whichever method opened it. Dispose calls this too, so
   ''' anything still open at disposal is saved. Errors are ignored, for example when no workbook is
   ''' active.
   ''' </summary>
   Public Sub Close_excel_schema()
      On Error Resume Next

      oXL.ActiveWorkbook.Save()
      oXL.ActiveWorkbook.Close()
      oXL.DisplayAlerts = False     ' Supprimer le message s'il on veut enregistrer ou non 
   End Sub

   ''' <summary>
   ''' Fills a cable-schedule template: a title asked of the user (defaulting to the drawing name),
   ''' company details from the configuration in F2:F5, the title in A7, the logo, then one row per
   ''' grid line from row 11. Rows whose NOM_DEPART cell is gray, and rows whose seven fields are
   ''' all empty, are skipped.
   ''' </summary>
   Public Sub Schema_Carnet_cables_dans_excel(ByRef MyDatagridview As DataGridView, ByVal adresse_save_excel As String, ByVal name_file_dwg As String)
      On Error Resume Next

      ' Demande la date et le tire
      '-----------------------
      Dim Str_Titre As String = InputBox(My.Resources.Souhaitez_vous_intégrer_un_tit, "DRANERO-BrasaNix", name_file_dwg)

      oWB = oXL.Workbooks.Open(adresse_save_excel)

      oXL.Visible = False
      oXL.UserControl = False
      oSheet = oWB.ActiveSheet

      ' Mise en pages 
      '--------------------------
      Dim Int_ligne As Double
      ' Each header value below is read from section SOCIETE under its own key.
      Dim Class_FichierIni As New Class_Fichier_Ini

      ' SOCIETE
      oSheet.Cells(2, 6).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-NOM")
      oSheet.Cells(3, 6).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-ADRESSE")
      oSheet.Cells(4, 6).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-VILLE")
      oSheet.Cells(5, 6).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-CONTACT")

      ' Date
      oSheet.Cells(7, 1).Value = Str_Titre
      ' The logo path also comes from the configuration. LinkToFile False with SaveWithDocument
      ' True embeds a copy in the workbook, placed 20 points from the top-left corner and sized
      ' 350 by 62 points.
      oSheet.Shapes.AddPicture(Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-LOGO"), Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 20, 20, 350, 62)

      ' Avoir la derniere ligne
      Int_ligne = 0
      Int_ligne = 175
      Int_ligne = Int_ligne + 15

      ' ------------------------
      Dim Int_Index_Cable = 0
      For i = 0 To MyDatagridview.RowCount - 1
         If MyDatagridview.Item("NOM_DEPART", i).Style.BackColor = Color.Gray Then Continue For
         ' A cell with no value compares equal to "" here, so the row is written when at least one
         ' of the seven fields has text.
         If MyDatagridview.Item("NOM_DEPART", i).Value <> "" Or _
            MyDatagridview.Item("DESCRIPTION", i).Value <> "" Or _
            MyDatagridview.Item("TYPE_CABLE", i).Value <> "" Or _
            MyDatagridview.Item("CABLE", i).Value <> "" Or _
            MyDatagridview.Item("LONGUEUR", i).Value <> "" Or _
            MyDatagridview.Item("REPERE", i).Value <> "" Or _
            MyDatagridview.Item("REPERE_RACCORDEMENT", i).Value <> "" Then
            ' The leading apostrophe makes Excel store the value as text, so a value such as 007
            ' keeps its zeros and is not turned into a number or a date.
            oSheet.Cells(11 + Int_Index_Cable, 1).Value = "'" & MyDatagridview.Item("NOM_DEPART", i).Value
            oSheet.Cells(11 + Int_Index_Cable, 2).Value = "'" & MyDatagridview.Item("DESCRIPTION", i).Value
            oSheet.Cells(11 + Int_Index_Cable, 3).Value = "'" & MyDatagridview.Item("TYPE_CABLE", i).Value
            oSheet.Cells(11 + Int_Index_Cable, 4).Value = "'" & MyDatagridview.Item("CABLE", i).Value
            oSheet.Cells(11 + Int_Index_Cable, 5).Value = "'" & MyDatagridview.Item("LONGUEUR", i).Value
            oSheet.Cells(11 + Int_Index_Cable, 6).Value = "'" & MyDatagridview.Item("REPERE", i).Value
            oSheet.Cells(11 + Int_Index_Cable, 7).Value = "'" & MyDatagridview.Item("REPERE_RACCORDEMENT", i).Value
            Int_Index_Cable = Int_Index_Cable + 1
         End If
      Next


      '  ferme le fichier excel
      '--------------------------
      oXL.ActiveWorkbook.Save()
      oXL.ActiveWorkbook.Close()
      oXL.DisplayAlerts = False     ' Supprimer le message s'il on veut enregistrer ou non 
   End Sub

   ''' <summary>
   ''' Asks for confirmation and on OK copies the file at Path_Carnet_Cables_SAVE_DRANERO_EXCEL over
   ''' the one at Path_Carnet_cables_Modele_Excel, replacing it; both paths come from
   ''' Class_Logiciel_DRANERO_Brasanix. Success and a caught copy failure each show a message, and
   ''' Cancel does nothing.
   ''' </summary>
   Private Sub Restauration_nouveau_fichier()
      If MsgBox(My.Resources.Etes_vous_sur_de_vouloir_resta, MsgBoxStyle.OkCancel, My.Resources.Restaurer_Fichier_Excel_Modèle) = MsgBoxResult.Ok Then
         Dim class_logiciel As New Class_Logiciel_DRANERO_Brasanix

         Try
            My.Computer.FileSystem.CopyFile(class_logiciel.Path_Carnet_Cables_SAVE_DRANERO_EXCEL, class_logiciel.Path_Carnet_cables_Modele_Excel, True)
            MsgBox("Restauration réussi - Merci de redémarrer le logiciel", MsgBoxStyle.Information, "DRANERO-BrasaNix")
         Catch ex As Exception
            MsgBox(My.Resources.Erreur_restauration_Merci_de_f, MsgBoxStyle.Information, "DRANERO-BrasaNix")
         End Try
      End If
   End Sub

   ''' <summary>
   ''' Exports every cable-book grid row into the template from row 11, with 14 columns per row in
   ''' the order listed below, after checking the template's version marker. The title defaults to
   ''' the drawing name plus the current long date and time.
   ''' </summary>
   Public Sub Carnet_cables_dans_excel(ByRef MyDatagridview As DataGridView, ByVal adresse_save_excel As String, ByVal name_file_dwg As String)
      On Error Resume Next

      ' Demande la date et le tire
      '-----------------------
      Dim Str_Titre As String = InputBox(My.Resources.Souhaitez_vous_intégrer_un_tit, "DRANERO-BrasaNix", name_file_dwg & " - " & Now.ToLongDateString & " " & Now.ToLongTimeString)

      oWB = oXL.Workbooks.Open(adresse_save_excel)

      oXL.Visible = False
      oXL.UserControl = False
      ' The check that follows reads cell B2 of this sheet, and any value other than the text V1.2
      ' cancels the export. Both answers to the prompt cancel it; Yes first runs
      ' Restauration_nouveau_fichier, and each branch saves and closes the workbook without
      ' writing to it.
      oSheet = oWB.ActiveSheet

      ' VERIFICATION UTILISE VERSION 1.2
      '---------------------------------
      If oSheet.Cells(2, 2).Value <> "V1.2" Then
         ' FERMETURE ET PROPOSE DE REVENIR AU FICHIER PAR DEFAUT
         If MsgBox("Une nouvelle version est disponible d'exportation excel est disponible, souhaitez vous utiliser le nouveau fichier Excel", MsgBoxStyle.YesNo, "DRANERO-BrasaNix") = MsgBoxResult.Yes Then
            Restauration_nouveau_fichier()
            MsgBox("Export annulé", MsgBoxStyle.YesNo, "DRANERO-BrasaNix")
            oXL.ActiveWorkbook.Save()
            oXL.ActiveWorkbook.Close()
            oXL.DisplayAlerts = False     ' Supprimer le message s'il on veut enregistrer ou non 
         Else
            MsgBox("Export annulé", MsgBoxStyle.YesNo, "DRANERO-BrasaNix")
            oXL.ActiveWorkbook.Save()
            oXL.ActiveWorkbook.Close()
            oXL.DisplayAlerts = False     ' Supprimer le message s'il on veut enregistrer ou non 
         End If
      Else

         ' Mise en pages 
         '--------------------------
         Dim Int_ligne As Double
         Dim Class_FichierIni As New Class_Fichier_Ini

         ' SOCIETE
         oSheet.Cells(2, 6).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-NOM")
         oSheet.Cells(3, 6).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-ADRESSE")
         oSheet.Cells(4, 6).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-VILLE")
         oSheet.Cells(5, 6).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-CONTACT")

         ' Date
         oSheet.Cells(7, 1).Value = Str_Titre
         oSheet.Shapes.AddPicture(Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-LOGO"), Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 20, 20, 350, 62)

         ' Avoir la derniere ligne
         Int_ligne = 0
         Int_ligne = 175
         Int_ligne = Int_ligne + 15

         '1) REPERE , 2) ARMOIRE, 3) REPERE_DISJ, 4) SECTION, 5) TYPE CABLE, 6) DESCRIPTION,
         '7) LONGUEUR, 8) PUISSANCE, 9) COMMENTAIRE, 10) XM, 11) YM, 12) CALQUE, 13) COULEUR,
         '14) HANDLE
         ' ------------------------
         For i = 0 To MyDatagridview.RowCount - 1
            Form_DRANERO_BrasaNix.Progress_Bar_UP()

            ' Unlike Schema_Carnet_cables_dans_excel, no row is skipped: grid row i always lands
            ' on sheet row 11 + i.
            oSheet.Cells(11 + i, 1).Value = "'" & MyDatagridview.Item("Column_Reperer", i).Value
            ' A LightCoral Column_Reperer cell turns the sheet cell red; ToWin32 gives the BGR
            ' integer that Interior.Color expects.
            If MyDatagridview.Item("Column_Reperer", i).Style.BackColor = Color.LightCoral Then
               oSheet.Cells(11 + i, 1).Interior.Color = System.Drawing.ColorTranslator.ToWin32(Color.Red)
            End If
            oSheet.Cells(11 + i, 2).Value = "'" & MyDatagridview.Item("Column_Armoire", i).Value
            oSheet.Cells(11 + i, 3).Value = "'" & MyDatagridview.Item("Column_Repere_disjoncteur", i).Value
            oSheet.Cells(11 + i, 4).Value = "'" & MyDatagridview.Item("Column_Section", i).Value
            oSheet.Cells(11 + i, 5).Value = "'" & MyDatagridview.Item("Column_Type", i).Value
            oSheet.Cells(11 + i, 6).Value = "'" & MyDatagridview.Item("Column_Description", i).Value
            oSheet.Cells(11 + i, 7).Value = "'" & MyDatagridview.Item("Column_Longueur", i).Value
            oSheet.Cells(11 + i, 8).Value = "'" & MyDatagridview.Item("Column_Puissance", i).Value
            oSheet.Cells(11 + i, 9).Value = "'" & MyDatagridview.Item("Column_Commentaire", i).Value
            ' Coordinates get no text prefix, and commas become dots, so 12,5 is written as 12.5.
            oSheet.Cells(11 + i, 10).Value = Replace(MyDatagridview.Item("Column_X", i).Value, ",", ".")
            oSheet.Cells(11 + i, 11).Value = Replace(MyDatagridview.Item("Column_Y", i).Value, ",", ".")
            oSheet.Cells(11 + i, 12).Value = "'" & MyDatagridview.Item("Column_Calque", i).Value
            oSheet.Cells(11 + i, 13).Value = "'" & MyDatagridview.Item("Column_Couleur", i).Value
            ' Written to column 14, where Importer_Carnet_cables_depuis_excel looks for the key.
            oSheet.Cells(11 + i, 14).Value = "'" & MyDatagridview.Item("Column_Handel", i).Value

         Next


         '  ferme le fichier excel
         '--------------------------
         oXL.ActiveWorkbook.Save()
         oXL.ActiveWorkbook.Close()
         oXL.DisplayAlerts = False     ' Supprimer le message s'il on veut enregistrer ou non 
      End If


   End Sub
   ''' <summary>
   ''' Fills a two-sheet power-balance template. Sheet 1 gets the company details in G2:J2, the
   ''' title in K2 and the logo; sheet 2 gets one row per grid line from row 2. Columns 4 to 6 of
   ''' sheet 2 are not written.
   ''' </summary>
   Public Sub Bilan_de_puissance_dans_excel(ByRef MyDatagridview As DataGridView, ByVal adresse_save_excel As String, ByVal name_file_dwg As String)
      On Error Resume Next

      Dim Str_Titre As String = InputBox(My.Resources.Souhaitez_vous_intégrer_un_tit, "DRANERO-BrasaNix", name_file_dwg & " - " & Now.ToLongDateString & " " & Now.ToLongTimeString)

      oWB = oXL.Workbooks.Open(adresse_save_excel)

      oXL.Visible = False
      oXL.UserControl = False


      ' Mise en pages 
      '--------------------------
      oSheet = oWB.Sheets(1)
      Dim Class_FichierIni As New Class_Fichier_Ini

      ' SOCIETE
      oSheet.Cells(2, 7).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-NOM")
      oSheet.Cells(2, 8).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-ADRESSE")
      oSheet.Cells(2, 9).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-VILLE")
      oSheet.Cells(2, 10).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-CONTACT")

      ' Date
      oSheet.Cells(2, 11).Value = Str_Titre
      oSheet.Shapes.AddPicture(Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-LOGO"), Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 20, 20, 350, 62)

      ' 1) REPERE , 2) ARMOIRE, 3) REPERE_DISJ, 4) SECTION, 5) POIDS, 6) TEMPERATURE 7) PERTES
      'PAGE 2
      '===================
      oSheet = oWB.Sheets(2)
      For i = 0 To MyDatagridview.RowCount - 1
         Form_DRANERO_BrasaNix.Progress_Bar_UP()
         ' Ecriture des données
         oSheet.Cells(2 + i, 1).Value = "'" & MyDatagridview.Item("Column_Reperer", i).Value
         ' Column 9 holds the leading non-digit part of the reference; for example, "DL12A" gives
         ' "DL".
         oSheet.Cells(2 + i, 9).Value = "'" & Categorie_Repere(MyDatagridview.Item("Column_Reperer", i).Value)
         oSheet.Cells(2 + i, 2).Value = "'" & MyDatagridview.Item("Column_Armoire", i).Value
         ' Every row gets the fixed text Normal in column 3.
         oSheet.Cells(2 + i, 3).Value = "'Normal"

         oSheet.Cells(2 + i, 7).Value = "'" & MyDatagridview.Item("Column_Section", i).Value
         ' Column 10 gets the numeric part of the power, and column 11 gets what is left once that
         ' text is removed. Example: "3.5kW" or "3,5kW" gives 3.5 and kW.
         Dim Str_puissance_numeric As String = Valeur_numeric_puissance(MyDatagridview.Item("Column_Puissance", i).Value)
         oSheet.Cells(2 + i, 10).Value = Str_puissance_numeric
         ' The comma becomes a dot before the numeric text is removed, because
         ' Valeur_numeric_puissance also turns commas into dots and its result would otherwise not
         ' be found.
         oSheet.Cells(2 + i, 11).Value = Replace(Replace(MyDatagridview.Item("Column_Puissance", i).Value, ",", "."), Str_puissance_numeric, "")
         oSheet.Cells(2 + i, 8).Value = "'" & Replace(MyDatagridview.Item("Column_Description", i).Value, "#", "")
      Next


      '  ferme le fichier excel
      '--------------------------
      oXL.ActiveWorkbook.Save()
      oXL.ActiveWorkbook.Close()
      oXL.DisplayAlerts = False     ' Supprimer le message s'il on veut enregistrer ou non 

   End Sub
   ''' <summary>
   ''' Collects characters from the start up to the first digit and returns them, so "TD3" gives
   ''' "TD". A reference starting with a digit gives "", and one with no digit comes back whole.
   ''' </summary>
   Private Function Categorie_Repere(ByVal Str_Repere As String) As String
      Dim Str_Combine As String = ""
      For i = 0 To Str_Repere.Count - 1
         If Not (IsNumeric(Str_Repere(i))) Then
            Str_Combine = Str_Combine & Str_Repere(i)
         Else
            Exit For
         End If
      Next
      Return Str_Combine
   End Function
   ''' <summary>
   ''' Keeps every digit wherever it appears, turns each comma into a dot, keeps dots and drops all
   ''' other characters, so "P = 2,2 kW" gives "2.2". Digits come from the whole text, not only a
   ''' leading run, so "3x1,5" gives "31.5".
   ''' </summary>
   Private Function Valeur_numeric_puissance(ByVal Str_Puissance As String) As String
      Dim Str_Combine As String = ""
      For i = 0 To Str_Puissance.Count - 1
         If (IsNumeric(Str_Puissance(i))) Then
            Str_Combine = Str_Combine & Str_Puissance(i)
         ElseIf Str_Puissance(i) = "," Then
            Str_Combine = Str_Combine & "."
         ElseIf Str_Puissance(i) = "." Then
            Str_Combine = Str_Combine & "."
         End If
      Next
      Return Str_Combine
   End Function
   ''' <summary>
   ''' Writes the whole grid: row 1 gets the column names, and each grid row goes to the next sheet
   ''' row with one cell per column in grid order. Importer_ATTRIBUTS_depuis_excel reads headers
   ''' from row 1 and handles from column 1, so the round trip relies on HANDLE being the first grid
   ''' column.
   ''' </summary>
   Public Sub Liste_Attribut_dans_excel(ByRef MyDatagridview As DataGridView, ByVal adresse_save_excel As String, ByVal name_file_dwg As String)
      On Error Resume Next

      oWB = oXL.Workbooks.Open(adresse_save_excel)

      oXL.Visible = False
      oXL.UserControl = False
      oSheet = oWB.ActiveSheet

      ' Mise en pages 
      '--------------------------
      For i = 0 To MyDatagridview.ColumnCount - 1
         ' Progress advances once per column here and once per cell below.
         oSheet.Cells(1, 1 + i).Value = MyDatagridview.Columns.Item(i).Name
         Form_DRANERO_BrasaNix.Progress_Bar_UP()
      Next

      ' ecriture des données
      For i = 0 To MyDatagridview.RowCount - 1     ' Balaye 1 à 1 toutes les lignes
         For ii = 0 To MyDatagridview.ColumnCount - 1  ' Balaye 1 à 1 toutes les colonnes
            Form_DRANERO_BrasaNix.Progress_Bar_UP()
            ' Only HANDLE is written as text, so a handle such as 1E5 is not read by Excel as the
            ' number 100000; other values keep whatever type Excel infers.
            If (MyDatagridview.Columns.Item(ii).Name = "HANDLE") Then
               oSheet.Cells(2 + i, ii + 1).Value = "'" & MyDatagridview.Item(ii, i).Value
            Else
               oSheet.Cells(2 + i, ii + 1).Value = MyDatagridview.Item(ii, i).Value
            End If

         Next
      Next

      For a = 0 To MyDatagridview.ColumnCount - 1
         oSheet.Rows.Item(a).EntireColumn.AutoFit()
      Next
      oXL.ActiveWorkbook.Save()
      oXL.ActiveWorkbook.Close()
      oXL.DisplayAlerts = False
   End Sub
   ''' <summary>
   ''' Fills the bill-of-materials template with the same kind of header block as the other exports,
   ''' then from row 11 one row per grid line: the block image, plus name, visible description,
   ''' manufacturer, reference and quantity in columns 1 to 5. Each image goes from the grid's
   ''' Bitmap to a temporary JPG, is inserted into the sheet, and the file is deleted straight
   ''' after.
   ''' </summary>
   Public Sub Nomenclature_dans_excel(ByRef DataGridView_Nomenclature As DataGridView, ByRef OpenFileDialog_DWG As OpenFileDialog, ByRef SaveFileDialog_Excel As SaveFileDialog, ByVal adresse_save As String)
      On Error Resume Next

      ' Afin de fabriquer une image il faut creer un folder
      '------------------------------------------------------------------------------------------

      Dim Str_Titre As String = InputBox(My.Resources.Souhaitez_vous_intégrer_un_tit, "DRANERO-BrasaNix", OpenFileDialog_DWG.SafeFileName & " - " & Now.ToLongDateString & " " & Now.ToLongTimeString)

      ' Block images are written as JPG files in a Temp_DRANERO folder next to the chosen save
      ' file. CreateDirectory does nothing when the folder already exists.
      Dim Str_adresse_folder_DRANERO = Path.GetDirectoryName(SaveFileDialog_Excel.FileName) & "\Temp_DRANERO\"
      If Not (File.Exists(Str_adresse_folder_DRANERO)) Then
         Directory.CreateDirectory(Str_adresse_folder_DRANERO)
      End If

      oWB = oXL.Workbooks.Open(adresse_save)

      oXL.Visible = False
      oXL.UserControl = False
      oSheet = oWB.ActiveSheet

      ' GESTION DE LA PROGRESS BAR
      '-------------------------
      Form_DRANERO_BrasaNix.Progress_Bar_UP()

      ' Mise en pages 
      '--------------------------
      ' HEADER
      Dim Class_FichierIni As New Class_Fichier_Ini

      ' SOCIETE
      oSheet.Cells(2, 3).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-NOM")
      oSheet.Cells(3, 3).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-ADRESSE")
      oSheet.Cells(4, 3).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-VILLE")
      oSheet.Cells(5, 3).Value = Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-SOCIETE-CONTACT")

      ' Date
      oSheet.Cells(7, 1).Value = Str_Titre
      oSheet.Shapes.AddPicture(Class_FichierIni.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "INFO-LOGO"), Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 20, 20, 350, 62)

      ' Avoir la derniere ligne
      Dim Int_ligne As Double
      Int_ligne = 0
      Int_ligne = 175
      ' Top of the first image in points: 175 + 15 = 190.
      Int_ligne = Int_ligne + 15

      ' 1) nom du bloc
      ' 2) description dans le bloc
      ' 3) Fabricant
      ' 4) Reference
      ' 5) Quantité
      ' page 2
      '-------
      For i = 0 To DataGridView_Nomenclature.RowCount - 1

         'DEFINITION DE LA HAUTEUR DE LA COL
         Form_DRANERO_BrasaNix.Progress_Bar_UP()
         ' Each data row is made 100 points tall so the 70-point image fits inside it.
         oSheet.Rows(11 + i).RowHeight = 100

         ' The file is named after the block; since it is deleted at the end of each pass, two
         ' rows with the same block name do not clash.
         Dim Str_adresse_folder As String = Path.Combine(Path.GetDirectoryName(SaveFileDialog_Excel.FileName), "Temp_DRANERO", DataGridView_Nomenclature.Item("Column_Nom_Bloc", i).Value & ".jpg")
         ' The cell value must hold a Bitmap, which Save writes as JPEG.
         Dim Bitmap_img As Bitmap = DataGridView_Nomenclature.Item("Column_IMAGE", i).Value
         Bitmap_img.Save(Str_adresse_folder, Drawing.Imaging.ImageFormat.Jpeg)

         ' The picture is inserted only if the file was written. LinkToFile False with
         ' SaveWithDocument True embeds it, so deleting the file below does not remove it from the
         ' workbook.
         If File.Exists(Str_adresse_folder) Then
            oSheet.Shapes.AddPicture(Str_adresse_folder, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 1, Int_ligne, 155, 70)
         End If
         ' The top moves down 99.75 points per row, so the image for i = 2 sits at 190 + 2 × 99.75
         ' = 389.5.
         Int_ligne = Int_ligne + 99.75    ' 2.74cm = 99.75 PIXELS


         oSheet.Cells(11 + i, 1).Value = DataGridView_Nomenclature.Item("Column_Nom_Bloc", i).Value
         oSheet.Cells(11 + i, 2).Value = DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", i).Value
         oSheet.Cells(11 + i, 3).Value = DataGridView_Nomenclature.Item("Fabricant", i).Value
         oSheet.Cells(11 + i, 4).Value = DataGridView_Nomenclature.Item("REFERENCE", i).Value
         oSheet.Cells(11 + i, 5).Value = DataGridView_Nomenclature.Item("Column_Quantité", i).Value
         File.Delete(Str_adresse_folder)

      Next

      '  ferme le fichier excel
      '--------------------------
      oXL.ActiveWorkbook.Save()
      oXL.ActiveWorkbook.Close()
      oXL.DisplayAlerts = False     ' Supprimer le message s'il on veut enregistrer ou non 
   End Sub

#End Region

#Region "IMPORTER DEPUIS EXCEL"
   ''' <summary>
   ''' Reads a bill-of-materials sheet back. From row 11, column 1 holds the block name, matched
   ''' against Column_Nom_Bloc, and column 2 replaces the visible description of the first matching
   ''' grid row. Two consecutive empty names end the loop. The workbook is saved and closed even
   ''' though it was only read, then a message confirms the import.
   ''' </summary>
   Public Sub Nomenclature_a_partir_excel(ByRef DataGridView_Nomenclature As DataGridView, ByVal adresse_open As String)
      On Error Resume Next

      oWB = oXL.Workbooks.Open(adresse_open)

      oXL.Visible = False
      oXL.UserControl = False
      oSheet = oWB.ActiveSheet

      ' Avoir la derniere ligne
      '------------------------
      Dim Str_Valeur_Reperer As String = "Non Vide"
      Dim Flag_Stop_fin_programme As Boolean = False
      Dim Int_Balayage As Integer = 0

      While Str_Valeur_Reperer <> ""
         Form_DRANERO_BrasaNix.Progress_Bar_UP()
         Dim Str_Valeur_Cellule As String = oSheet.Cells(11 + Int_Balayage, 1).Value   ' Lecture de la valeur du reperer dans excel
         If Str_Valeur_Cellule <> "" Then
            Flag_Stop_fin_programme = False

            For i = 0 To DataGridView_Nomenclature.RowCount - 1                         ' On balaye toutes les lignes du datagridview
               If DataGridView_Nomenclature.Item("Column_Nom_Bloc", i).Value = Str_Valeur_Cellule Then     ' Lorsqu'on a trouver la ligne qui a le meme repere
                  DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", i).Value = oSheet.Cells(11 + Int_Balayage, 2).Value
                  Exit For
               End If
            Next

         Else
            If Flag_Stop_fin_programme = True Then
               Str_Valeur_Reperer = ""
               Exit While
            End If
            Flag_Stop_fin_programme = True
         End If
         Int_Balayage = Int_Balayage + 1
      End While
      oXL.ActiveWorkbook.Save()
      oXL.ActiveWorkbook.Close()
      oXL.DisplayAlerts = False     ' Supprimer le message s'il on veut enregistrer ou non 
      MsgBox(My.Resources.Descriptions_des_blocs_importé, MsgBoxStyle.Information, "DRANERO-BRASANIX")
   End Sub

#End Region

#Region "Export WORD"

   ''' <summary>
   ''' Fills label placeholders in a Word document. For each grid row and each ticked field, the
   ''' next Nombre_etiquette occurrences of that field's marker are replaced with the row's value;
   ''' the document is then saved and Word quits. Because Word_replace replaces only the first match
   ''' left, rows fill the labels in document order: with 2 labels per cable and two rows, the first
   ''' two #REPERE# get row 0's value and the next two get row 1's.
   ''' </summary>
   Public Sub Exporter_vers_Word(ByVal Datagridview_cable As DataGridView, ByVal Str_adresse_open As String, ByVal Form_word As Dialog_Export_WORD)

      Dim Nombre_etiquette As Integer = Convert.ToInt32(Form_word.NumericUpDown1.Value)
      Dim Flag_REPERE As Boolean = Form_word.CheckBox_CABLE.Checked
      Dim Flag_SECTION As Boolean = Form_word.CheckBox_SECTION.Checked
      Dim Flag_Tenant As Boolean = Form_word.CheckBox_TENANT.Checked
      Dim Flag_DESCRIPTION As Boolean = Form_word.CheckBox_DESCRIPTION.Checked
      Dim Flag_TYPE As Boolean = Form_word.CheckBox_TYPE_CABLE.Checked
      Dim Flag_LONGUEUR As Boolean = Form_word.CheckBox_LONGUEUR.Checked
      Dim Flag_PUISSANCE As Boolean = Form_word.CheckBox_PUISSANCE.Checked
      Dim Flag_COMMENTAIRE As Boolean = Form_word.CheckBox_COMMENTAIRE.Checked
      Dim Flag_DISJONCTEUR As Boolean = Form_word.CheckBox_DISJONCTEUR.Checked

      ' A separate Word instance is started for each call and quit at the end.
      Dim WordApp As New Microsoft.Office.Interop.Word.Application

      oXL.Visible = False
      oXL.UserControl = False

      Dim oDocuments As Microsoft.Office.Interop.Word.Documents = WordApp.Documents

      Dim oDoc As Microsoft.Office.Interop.Word.Document
      Dim flag_change As Boolean

      ' TRAVAIL SUR LE DOCUMENT
      oDoc = oDocuments.Open(FileName:=Str_adresse_open)
      ' This method has no error handler, so a Word failure raises to the caller.
      For i = 0 To Datagridview_cable.RowCount - 1
         Form_DRANERO_BrasaNix.Progress_Bar_UP()

         If Flag_REPERE Then
            For q = 0 To Nombre_etiquette - 1
               flag_change = Word_replace(oDoc, "#REPERE#", Datagridview_cable.Item("Column_Reperer", i).Value)
            Next
         End If
         If Flag_SECTION Then
            For q = 0 To Nombre_etiquette - 1
               flag_change = Word_replace(oDoc, "#SECTION#", Datagridview_cable.Item("Column_Section", i).Value)
            Next
         End If
         If Flag_Tenant Then
            For q = 0 To Nombre_etiquette - 1
               flag_change = Word_replace(oDoc, "#TENANT#", Datagridview_cable.Item("Column_Armoire", i).Value)
            Next
         End If
         If Flag_DESCRIPTION Then
            For q = 0 To Nombre_etiquette - 1
               ' '#' becomes a space in free text, so an inserted value cannot form a marker that
               ' a later replacement would find.
               flag_change = Word_replace(oDoc, "#DESCRIPTION#", Replace(Datagridview_cable.Item("Column_Description", i).Value, "#", " "))
            Next
         End If
         If Flag_TYPE Then
            For q = 0 To Nombre_etiquette - 1
               flag_change = Word_replace(oDoc, "#TYPE#", Datagridview_cable.Item("Column_Type", i).Value)
            Next
         End If
         If Flag_LONGUEUR Then
            For q = 0 To Nombre_etiquette - 1
               flag_change = Word_replace(oDoc, "#LONGUEUR#", Datagridview_cable.Item("Column_Longueur", i).Value)
            Next
         End If
         If Flag_PUISSANCE Then
            For q = 0 To Nombre_etiquette - 1
               flag_change = Word_replace(oDoc, "#PUISSANCE#", Datagridview_cable.Item("Column_Puissance", i).Value)
            Next
         End If
         If Flag_COMMENTAIRE Then
            For q = 0 To Nombre_etiquette - 1
               flag_change = Word_replace(oDoc, "#COMMENTAIRE#", Replace(Datagridview_cable.Item("Column_Commentaire", i).Value, "#", " "))
            Next
         End If
         If Flag_DISJONCTEUR Then
            For q = 0 To Nombre_etiquette - 1
               flag_change = Word_replace(oDoc, "#DISJONCTEUR#", Datagridview_cable.Item("Column_Repere_disjoncteur", i).Value)
            Next
         End If
      Next
      oDoc.Save()

      ' fermer le document
      oDoc.Close()
      ' Alerts are turned off before Quit so Word closes without prompting; the document has
      ' already been saved.
      WordApp.DisplayAlerts = Microsoft.Office.Interop.Word.WdAlertLevel.wdAlertsNone
      WordApp.Quit(False, False, False)

   End Sub

   ''' <summary>
   ''' Runs one Find and Replace over the whole document content and replaces only the first match;
   ''' the function returns True whatever Find found.
   ''' </summary>
   Private Function Word_replace(ByRef WordDoc As Microsoft.Office.Interop.Word.Document, ByVal Str_fin As String, ByVal Str_Replace As String) As Boolean
      Word_replace = True
      With WordDoc.Content.Find
         .Execute(FindText:=Str_fin, ReplaceWith:=Str_Replace, Replace:=Microsoft.Office.Interop.Word.WdReplace.wdReplaceOne)
      End With
   End Function

#End Region

End Class
