' Drives the nomenclature grid of the main form: rebuilding it from db, importing and exporting it
' with Excel, refreshing block images, building legend or nomenclature DWGs, adding extra columns,
' and handling context-menu and cell events. Most actions first check Bool_Open_dwg, and long ones
' are wrapped between Active_Progress_bar and Arret_Progress_bar. Bool_importation_nomenclature is
' the shared guard: while it is True, CellValueChanged does not write grid edits back to db, which
' keeps bulk fills from being saved cell by cell. bool_image_crée records whether images were
' generated since the last rebuild; the image refresh sets it, a layer-filtered rebuild clears it,
' and the Excel export reads it to decide whether to regenerate.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.IO.File
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Colors
Imports Teigha.Geometry
Imports Teigha.GraphicsSystem
Imports Teigha.GraphicsInterface
Imports Unikey.BasicInfo
Imports System.IO
Imports CarnetDWG.Class_Logiciel_DRANERO_Brasanix
Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

#Region "IMPORTATION_NOMENCLATURE"

    ''' <summary>
    ''' Runs only with a DWG open. Proposer_Enregistrement comes first and Cancel stops everything,
    ''' because Mise_a_jour_image_datagridview ends with db.Save and a reload of the file. Setting
    ''' bool_image_crée afterwards lets the Excel export reuse these images instead of rendering
    ''' them again.
    ''' </summary>
    Private Sub ToolStripMenuItem_MAJ_IMAGES_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_MAJ_IMAGES.Click
        If Bool_Open_dwg Then
            Dim retour As MsgBoxResult
            retour = Proposer_Enregistrement()
            If retour = MsgBoxResult.Cancel Then Exit Sub
            Active_Progress_bar()
            Mise_a_jour_image_datagridview()
            bool_image_crée = True
            Arret_Progress_bar()
            MsgBox("Mise à jour des images éffectuée", vbInformation, "DRANERO-BrasaNix")
        End If

    End Sub

    ''' <summary>
    ''' Toggles the option where each block name carries its own suffix; while it is checked, both
    ''' DWG legend and DWG nomenclature creation refuse to run. The grid is not rebuilt here, so the
    ''' user is asked to refresh in every case, including after a Cancel.
    ''' </summary>
    Private Sub ToolStripMenuItem_NOVA_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_NOVA.Click
        ' A checked item is simply unchecked. When checking it, the item is already checked before
        ' the warning appears, and Cancel unchecks it again.
        If ToolStripMenuItem_NOVA.Checked = True Then
            ToolStripMenuItem_NOVA.Checked = False
        Else
            ToolStripMenuItem_NOVA.Checked = True
            Dim reponse As MsgBoxResult
            reponse = MsgBox("Attention merci de s'assurer que le début du nom du bloc ( nom du bloc avant _xxxxxxxx ) est différent pour chaque réference", vbOKCancel, "DRANERO-BrasaNix - Important")
            If reponse <> MsgBoxResult.Ok Then
                ToolStripMenuItem_NOVA.Checked = False
            End If
        End If
        MsgBox("Merci d'actualiser votre nomenclature", vbInformation, "DRANERO-BrasaNix")
    End Sub

    ''' <summary>
    ''' Only flips the checked state; ToolStripMenuItem_effacer_calque_Click reads it as the last
    ''' argument of Création_Nomenclature, so the setting applies at the next rebuild, hence the
    ''' refresh request.
    ''' </summary>
    Private Sub ToolStripMenuItem_importer_seuelement_bloc_visible_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_importer_seuelement_bloc_visible.Click
        If ToolStripMenuItem_importer_seuelement_bloc_visible.Checked = True Then
            ToolStripMenuItem_importer_seuelement_bloc_visible.Checked = False
        Else
            ToolStripMenuItem_importer_seuelement_bloc_visible.Checked = True

        End If
        MsgBox("Merci d'actualiser votre nomenclature", vbInformation, "DRANERO-BrasaNix")
    End Sub

    ''' <summary>
    ''' Passes the visible-description column name to Class_Outils.Delete_row_vide. The progress bar
    ''' starts before the row-count check so it is stopped on both paths, including an empty grid
    ''' where nothing is called.
    ''' </summary>
    Private Sub ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description.Click
        Active_Progress_bar()
        If DataGridView_Nomenclature.RowCount > 0 Then
            Dim Class_outil As New Class_Outils
            Class_outil.Delete_row_vide(DataGridView_Nomenclature, "Column_Nomenclature_Description_Visible")
            DataGridView_Nomenclature.Refresh()
        End If
        Arret_Progress_bar()
    End Sub


    ''' <summary>
    ''' Rebuilds the grid from db limited to the layers checked in Form_Select_Layer; the grid stays
    ''' untouched if the dialog is not confirmed with OK or if no layer is checked.
    ''' </summary>
    Private Sub ToolStripMenuItem_effacer_calque_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_effacer_calque.Click
        If Bool_Open_dwg Then

            Dim Form_Select_Layer As New Form_Select_Layer
            Form_Select_Layer.Load_DB(db, False)

            If Form_Select_Layer.ShowDialog = Windows.Forms.DialogResult.OK And Form_Select_Layer.CheckedListBox1.CheckedItems.Count > 0 Then
                Active_Progress_bar()
                ' Existing rows are cleared so the rebuild starts from an empty grid rather than
                ' appending to old rows.
                DataGridView_Nomenclature.Rows.Clear()
                DataGridView_Nomenclature.Refresh()
                ' Kept True during the fill so that CellValueChanged ignores every cell
                ' Création_Nomenclature writes and does not save descriptions to db row by row.
                Bool_importation_nomenclature = True
                Using DRANERO_nomenclature As New Class_DRANERO_Nomenclature
                    DRANERO_nomenclature.Création_Nomenclature(db, DataGridView_Nomenclature, True, True, Form_Select_Layer.CheckedListBox1, ToolStripMenuItem_importer_seuelement_bloc_visible.Checked)
                End Using
                Bool_importation_nomenclature = False
                ' The rows were replaced, so earlier images are marked stale; the next Excel
                ' export will render them again.
                bool_image_crée = False
                Arret_Progress_bar()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Loads grid content from the chosen Excel file through Class_DRANERO_Excel; unlike most
    ''' nomenclature actions it does not check Bool_Open_dwg.
    ''' </summary>
    Private Sub ToolStripMenuItem_NOMENCLATURE_Importer_description_bloc_depuis_excel_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_NOMENCLATURE_Importer_description_bloc_depuis_excel.Click
        If OpenFileDialog_Excel.ShowDialog = Windows.Forms.DialogResult.OK Then
            Active_Progress_bar()
            Using DRANERO_importeation_excel As New Class_DRANERO_Excel
                DRANERO_importeation_excel.Nomenclature_a_partir_excel(DataGridView_Nomenclature, OpenFileDialog_Excel.FileName)
            End Using
            Arret_Progress_bar()
        End If
    End Sub


    ''' <summary>
    ''' Export sequence: refuse a target that FileInUse reports busy, copy the Excel template over
    ''' the chosen file, create a Temp_DRANERO folder next to it, regenerate images if
    ''' bool_image_crée is False, write the grid into the workbook, then delete that temp folder.
    ''' </summary>
    Private Sub ToolStripMenuItem_NOMENCLATURE_Exporter_vers_excel_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_NOMENCLATURE_Exporter_vers_excel.Click
        If Bool_Open_dwg Then

            ' The progress bar starts before the save dialog, so the stop call at the end covers
            ' both a confirmed and a cancelled dialog.
            Active_Progress_bar()

            If SaveFileDialog_Excel.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim class_outils As New Class_Outils
                If class_outils.FileInUse(SaveFileDialog_Excel.FileName) = False Then
                    Try
                        Using Class_DRANERO_teigha As New Class_DRANERO_Teigha
                            Dim DRANERO1 As New Class_Logiciel_DRANERO_Brasanix
                            ' Overwrite is True, so an existing file at the target is replaced by
                            ' a fresh copy of the template before the grid is written into it.
                            My.Computer.FileSystem.CopyFile(DRANERO1.Path_Nomenclature_Modele_Excel, SaveFileDialog_Excel.FileName, True)
                            Dim Path_Temp_DRANERO_Dossier As String
                            ' Built from the target folder: for a target C:\Export\Nomen.xlsx the
                            ' folder is C:\Export\Temp_DRANERO\.
                            Path_Temp_DRANERO_Dossier = IO.Path.GetDirectoryName(SaveFileDialog_Excel.FileName) & "\Temp_DRANERO\"

                            If IO.File.Exists(Path_Temp_DRANERO_Dossier) = False Then
                                IO.Directory.CreateDirectory(Path_Temp_DRANERO_Dossier)
                            End If

                            ' Images are rendered again only if none were generated since the last
                            ' rebuild; the save prompt comes first because the image pass saves
                            ' db.
                            If bool_image_crée = False Then
                                Dim retour As MsgBoxResult
                                retour = Proposer_Enregistrement()
                                ' On Cancel the temp folder is removed and the progress bar
                                ' stopped before leaving; the template copy already written at the
                                ' target remains.
                                If retour = MsgBoxResult.Cancel Then Class_DRANERO_teigha.Effacer_dossier_temp(Path_Temp_DRANERO_Dossier) : Arret_Progress_bar() : Exit Sub
                                Mise_a_jour_image_datagridview()
                            End If

                            DataGridView_Nomenclature.Update()
                            DataGridView_Nomenclature.Refresh()

                            Using DRANERO_excel As New Class_DRANERO_Excel
                                ' Receives both the DWG open dialog and the Excel save dialog
                                ' along with the target path.
                                DRANERO_excel.Nomenclature_dans_excel(DataGridView_Nomenclature, OpenFileDialog_DWG, SaveFileDialog_Excel, SaveFileDialog_Excel.FileName)
                            End Using

                            ' Same folder path as built above, rebuilt from the target file name.
                            Class_DRANERO_teigha.Effacer_dossier_temp(IO.Path.GetDirectoryName(SaveFileDialog_Excel.FileName) & "\Temp_DRANERO\")

                        End Using


                        ' A Yes answer opens the workbook with the application associated to its
                        ' extension through Process.Start.
                        If MsgBox(My.Resources.Souhaitez_vous_ouvrir_le_fichi0, vbYesNo, "DRANERO-BrasaNix") = MsgBoxResult.Yes Then
                            Process.Start(SaveFileDialog_Excel.FileName)
                        End If

                        MsgBox("Nomenclature crée", vbInformation, "DRANERO-BrasaNix")
                    Catch ex As Teigha.Runtime.Exception
                        MsgBox(My.Resources.Erreur_lors_de_la_création_du_0 & vbNewLine & ex.Message, vbInformation, "DRANERO-BrasaNix - Erreur")
                    End Try
                Else
                    MsgBox(My.Resources.Fichier_en_cours_d_utilisation1, vbInformation, My.Resources.DRANERO_BrasaNix_Lecture_seul)
                End If
            End If
            Arret_Progress_bar()
        End If
    End Sub

    ''' <summary>
    ''' Renders block images through a temp copy: switch the view to Model, save db as
    ''' Temp_DRANERO.dwg in a Temp_DRANERO folder beside the opened DWG, update the block handle
    ''' list, erase objects with the grid and EXT_MAX, thaw and switch on layer 0, render each block
    ''' into the grid, save, delete the temp folder, then reload OpenFileDialog_DWG.FileName through
    ''' Open_DWG.
    ''' </summary>
    Private Sub Mise_a_jour_image_datagridview()
        ' A failing statement is skipped and execution goes on with the next one, so a failure in
        ' one step does not prevent the later steps, including the temp-folder deletion and the
        ' reload.
        On Error Resume Next

        Using Dranero_teigha As New Class_DRANERO_Teigha
            Progress_Bar_UP()
            If ToolStripComboBox_Liste_presentation.Text <> "Model" Then
                ToolStripComboBox_Liste_presentation.Text = "Model"
            End If
            Dim DG_bloc As New Class_DRANERO_Nomenclature

            Dim Path_Temp_DRANERO As String
            Path_Temp_DRANERO = IO.Path.GetDirectoryName(OpenFileDialog_DWG.FileName) & "\Temp_DRANERO\"
            If IO.File.Exists(Path_Temp_DRANERO) = False Then
                IO.Directory.CreateDirectory(Path_Temp_DRANERO)
            End If
            Progress_Bar_UP()
            Path_Temp_DRANERO = Path_Temp_DRANERO & "Temp_DRANERO.dwg"

            ' db is saved under the temp path before any object is erased.
            db.SaveAs(Path_Temp_DRANERO, DwgVersion.AC1024)

            ' EXT_MAX becomes the larger of db.Extmax X and Y, with a floor of 1000: Extmax (250,
            ' 1800) gives 1800, while (400, 300) keeps 1000 because 400 is below the floor.
            Dim EXT_MAX As Double = 1000

            If db.Extmax.Coordinate(0) > db.Extmax.Coordinate(1) Then
                If EXT_MAX < db.Extmax.Coordinate(0) Then EXT_MAX = db.Extmax.Coordinate(0)
            Else
                If EXT_MAX < db.Extmax.Coordinate(1) Then EXT_MAX = db.Extmax.Coordinate(1)
            End If

            Progress_Bar_UP()

            ' The handle list is updated while db still holds every object, before
            ' Effacer_all_espace_object_DB_SAUF_BLOC receives the grid and EXT_MAX.
            DG_bloc.Maj_LISTE_HANDLE_BLOC_ZOOM(db, DataGridView_Nomenclature)
            Dranero_teigha.Effacer_all_espace_object_DB_SAUF_BLOC(db, DataGridView_Nomenclature, EXT_MAX)
            ' Only the layer named "0" is changed, thawed and switched on so that content on it
            ' can appear in the rendered images; every other layer keeps its state.
            Using Tr As Transaction = db.TransactionManager.StartTransaction
                Using Lt As LayerTable = Tr.GetObject(db.LayerTableId, OpenMode.ForWrite, False, True)
                    For Each objectId As ObjectId In Lt
                        Using layer As LayerTableRecord = Tr.GetObject(objectId, OpenMode.ForWrite, False, True)
                            Dim name As String = layer.Name
                            If name = "0" Then
                                layer.IsFrozen = False
                                layer.IsOff = False
                            End If
                        End Using
                    Next
                End Using
                ' Without Commit the transaction is rolled back on dispose and layer 0 would keep
                ' its frozen or off state.
                Tr.Commit()
            End Using

            Progress_Bar_UP()

            ' Renders the blocks through panel1 and hDevice and places the images into the grid
            ' rows.
            DG_bloc.Insertion_Image_Bloc_Dans_datagridview(db, Me.panel1, hDevice, DataGridView_Nomenclature)
            Progress_Bar_UP()
            ' db is saved after the image pass; the folder removed next is the same Temp_DRANERO
            ' folder created at the start.
            db.Save()
            Dranero_teigha.Effacer_dossier_temp(IO.Path.GetDirectoryName(OpenFileDialog_DWG.FileName) & "\Temp_DRANERO\")

            Progress_Bar_UP()

            ' Reloads OpenFileDialog_DWG.FileName into panel1 and refreshes the layout combo, so
            ' the display returns to the file chosen by the user.
            Dranero_teigha.Open_DWG(db, hDevice, lm, ToolStripComboBox_Liste_presentation, Me.panel1, OpenFileDialog_DWG.FileName, Bool_modification_du_dwg, ToolStripComboBox_Liste_presentation, True, False)

            Progress_Bar_UP()
        End Using


    End Sub

    ''' <summary>
    ''' Creates a legend DWG by passing False to Creation_Nomenclature_ou_Legende_DWG; the
    ''' nomenclature handler below passes True. Both ask to save first and both are unavailable
    ''' while the NOVA option is checked.
    ''' </summary>
    Private Sub ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende.Click
        If Bool_Open_dwg Then
            If ToolStripMenuItem_NOVA.Checked = False Then
                Dim retour As MsgBoxResult
                retour = Proposer_Enregistrement()
                If retour = MsgBoxResult.Cancel Then Exit Sub
                Active_Progress_bar()
                Dim DG_bloc As New Class_DRANERO_Nomenclature
                DG_bloc.Creation_Nomenclature_ou_Legende_DWG(db, lm, hDevice, ToolStripComboBox_Liste_presentation, Me.panel1, OpenFileDialog_DWG, SaveFileDialog_DWG, DataGridView_Nomenclature, False, Bool_modification_du_dwg, "", "")
                Arret_Progress_bar()

            Else
                MsgBox("Fonction indisponible avec l'option : Chaque bloc à un nom ( exemple PC_A0S01O4NYP ( PLANCAL / NOVA )")
            End If

        End If

    End Sub


    ''' <summary>
    ''' Same flow as the legend handler; only the Boolean passed to
    ''' Creation_Nomenclature_ou_Legende_DWG differs (True here).
    ''' </summary>
    Private Sub ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature.Click
        If Bool_Open_dwg Then
            If ToolStripMenuItem_NOVA.Checked = False Then
                Dim retour As MsgBoxResult
                retour = Proposer_Enregistrement()
                If retour = MsgBoxResult.Cancel Then Exit Sub
                Active_Progress_bar()
                Dim DG_bloc As New Class_DRANERO_Nomenclature
                DG_bloc.Creation_Nomenclature_ou_Legende_DWG(db, lm, hDevice, ToolStripComboBox_Liste_presentation, Me.panel1, OpenFileDialog_DWG, SaveFileDialog_DWG, DataGridView_Nomenclature, True, Bool_modification_du_dwg, "", "")
                Arret_Progress_bar()

            Else
                MsgBox("Fonction indisponible avec l'option : Chaque bloc à un nom ( exemple PC_A0S01O4NYP ( PLANCAL / NOVA )")
            End If

        End If

    End Sub


#End Region

#Region "SELECTION DES COLONNES D'ETUDES ELECTRIQUE"
    ''' <summary>
    ''' The electrical-study columns can only be added while a DWG is open.
    ''' </summary>
    Private Sub ToolStripMenuItem_ajouter_etude_elec_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_ajouter_etude_elec.Click
        If Bool_Open_dwg Then
            Inserer_colonne_etude_electrique()
        End If
    End Sub
    ''' <summary>
    ''' Adds up to four columns, each only if no column has that exact Name:
    ''' DRANERO_CALCUL_PUISSANCE (OUI/NON list, default NON), PUISSANCE (text, default "xxxW"),
    ''' DRANERO_SOUS_REPERE and DRANERO_INSERER_CABLES (OUI/NON lists, default NON). Each column
    ''' already present shows its own message, so a second run adds nothing and shows four messages.
    ''' </summary>
    Private Sub Inserer_colonne_etude_electrique()
        Dim bool As Boolean = False
        bool = False
        Dim nom_colone_icombo As String = "DRANERO_CALCUL_PUISSANCE"
        ' Duplicates are detected by column Name only; header text plays no part.
        For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
            If DataGridView_Nomenclature.Columns(i).Name = nom_colone_icombo Then
                MsgBox("Colonne déja présente dans votre tableau", vbInformation, "DRANERO-BRASANIX")
                bool = True
                Exit For
            End If
        Next
        If bool = False Then
            Dim DRANERO_COL_ICOM As New DataGridViewComboBoxColumn
            DRANERO_COL_ICOM.Items.Add("OUI")
            DRANERO_COL_ICOM.Items.Add("NON")
            DRANERO_COL_ICOM.HeaderText = "Calculer la puissance"
            DRANERO_COL_ICOM.Name = nom_colone_icombo
            DataGridView_Nomenclature.Columns.Add(DRANERO_COL_ICOM)
            DataGridView_Nomenclature.Columns.Item(nom_colone_icombo).SortMode = DataGridViewColumnSortMode.Automatic
            ' The default is written into every existing row. Each write raises CellValueChanged,
            ' which, while no import is running, formats and saves that row's description to db.
            For a = 0 To DataGridView_Nomenclature.Rows.Count - 1
                DataGridView_Nomenclature.Item("DRANERO_CALCUL_PUISSANCE", a).Value = "NON"
            Next
        End If

        '-------------------------------------------------
        bool = False
        nom_colone_icombo = "PUISSANCE"
        For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
            If DataGridView_Nomenclature.Columns(i).Name = nom_colone_icombo Then
                MsgBox("Colonne déja présente dans votre tableau", vbInformation, "DRANERO-BRASANIX")
                bool = True
                Exit For
            End If
        Next
        If bool = False Then
            ' Plain text column created with Columns.Add(name, header), so it has no value list.
            DataGridView_Nomenclature.Columns.Add(nom_colone_icombo, "Puissance en W")
            DataGridView_Nomenclature.Columns.Item(nom_colone_icombo).SortMode = DataGridViewColumnSortMode.Automatic
            For a = 0 To DataGridView_Nomenclature.Rows.Count - 1
                DataGridView_Nomenclature.Item("PUISSANCE", a).Value = "xxxW"
            Next
        End If

        '-------------------------------------------------
        bool = False
        nom_colone_icombo = "DRANERO_SOUS_REPERE"
        For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
            If DataGridView_Nomenclature.Columns(i).Name = nom_colone_icombo Then
                MsgBox("Colonne déja présente dans votre tableau", vbInformation, "DRANERO-BRASANIX")
                bool = True
                Exit For
            End If
        Next
        If bool = False Then
            Dim DRANERO_SOUS_REPERE As New DataGridViewComboBoxColumn
            DRANERO_SOUS_REPERE.Items.Add("OUI")
            DRANERO_SOUS_REPERE.Items.Add("NON")
            DRANERO_SOUS_REPERE.HeaderText = "Insérer un sous repére"
            DRANERO_SOUS_REPERE.Name = nom_colone_icombo
            DataGridView_Nomenclature.Columns.Add(DRANERO_SOUS_REPERE)
            DataGridView_Nomenclature.Columns.Item(nom_colone_icombo).SortMode = DataGridViewColumnSortMode.Automatic
            For a = 0 To DataGridView_Nomenclature.Rows.Count - 1
                DataGridView_Nomenclature.Item("DRANERO_SOUS_REPERE", a).Value = "NON"
            Next
        End If
        '-------------------------------------------------
        bool = False
        nom_colone_icombo = "DRANERO_INSERER_CABLES"
        For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
            If DataGridView_Nomenclature.Columns(i).Name = nom_colone_icombo Then
                MsgBox("Colonne déja présente dans votre tableau", vbInformation, "DRANERO-BRASANIX")
                bool = True
                Exit For
            End If
        Next
        If bool = False Then
            Dim DRANERO_COL_CABLE As New DataGridViewComboBoxColumn
            DRANERO_COL_CABLE.Items.Add("OUI")
            DRANERO_COL_CABLE.Items.Add("NON")
            DRANERO_COL_CABLE.HeaderText = "Insérer un câbles"
            DRANERO_COL_CABLE.Name = nom_colone_icombo
            DataGridView_Nomenclature.Columns.Add(DRANERO_COL_CABLE)
            DataGridView_Nomenclature.Columns.Item(nom_colone_icombo).SortMode = DataGridViewColumnSortMode.Automatic
            For a = 0 To DataGridView_Nomenclature.Rows.Count - 1
                DataGridView_Nomenclature.Item("DRANERO_INSERER_CABLES", a).Value = "NON"
            Next
        End If

    End Sub

    ''' <summary>
    ''' Asks for a column name; an empty answer, which is also what InputBox returns on Cancel, adds
    ''' nothing. The internal name is upper-cased with spaces replaced by underscores while the
    ''' header keeps the typed text: "prix unitaire" gives Name PRIX_UNITAIRE and header "prix
    ''' unitaire".
    ''' </summary>
    Private Sub ToolStripMenuItem_Ajouter_une_colonne_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Ajouter_une_colonne.Click
        If Bool_Open_dwg Then
            Dim Nom_nouvelle_colonne As String = ""

            Nom_nouvelle_colonne = InputBox("Nom de la colonne ", "DRANERO-BRASANIX - Nom de la colonne", "")
            If Nom_nouvelle_colonne <> "" Then
                Dim Nom_colonne As String = Nom_nouvelle_colonne.ToUpper.Replace(" ", "_")
                For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
                    ' The comparison uses the transformed name, so "Prix Unitaire" is refused once
                    ' "prix unitaire" exists.
                    If DataGridView_Nomenclature.Columns(i).Name = Nom_colonne Then
                        MsgBox("Colonne déja présente dans votre tableau", vbInformation, "DRANERO-BRASANIX")
                        Exit Sub
                    End If
                Next
                DataGridView_Nomenclature.Columns.Add(Nom_colonne, Nom_nouvelle_colonne)
            End If
        End If
    End Sub

#End Region

#Region "CLICK DROIT DATAGRIDVIEW"
    'Permet d'afficher un bloc choisi par le technicien dans le dessin        
    Private Sub AfficherBlocToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AfficherBlocToolStripMenuItem.Click
        ' Requires exactly one selected cell; the block name and visibility come from that cell's
        ' row. After the block is drawn in panel1, a capture of the panel becomes the row image
        ' only if the image cell is empty, so an existing image is kept.
        If DataGridView_Nomenclature.SelectedCells.Count = 1 Then
            If ToolStripComboBox_Liste_presentation.Text <> "Model" Then
                ToolStripComboBox_Liste_presentation.Text = "Model"
            End If
            Dim Nom_du_bloc As String = DataGridView_Nomenclature.Rows(DataGridView_Nomenclature.SelectedCells(0).RowIndex).Cells("Column_Nom_Bloc").Value
            Dim visiblite As String = DataGridView_Nomenclature.Rows(DataGridView_Nomenclature.SelectedCells(0).RowIndex).Cells("Column_Block_Dyn_Visiblite").Value
            Using DRANERO_Teigha As New Class_DRANERO_Teigha
                DRANERO_Teigha.Afficher_bloc_HDEVICE_et_creer_image(hDevice, db, Me.panel1, Nom_du_bloc, False, visiblite, "", DataGridView_Nomenclature)
            End Using

            If DataGridView_Nomenclature.Rows(DataGridView_Nomenclature.SelectedCells(0).RowIndex).Cells("Column_Image").Value Is Nothing Then
                '--------------------------------RECUPERATION D'UNE IMAGE DU PICTURE BOX
                Dim image_bitmap As New Bitmap(panel1.Width, panel1.Height)
                Using g As Graphics = Graphics.FromImage(image_bitmap)
                    ' CopyFromScreen copies pixels from the screen area of panel1, so anything
                    ' covering the panel at that moment ends up in the image.
                    g.CopyFromScreen(panel1.PointToScreen(New Point(0, 0)), New Point(0, 0), New Size(panel1.Width, panel1.Height))
                End Using
                '--------------------------------METTRE LA NOUVELLE IMAGE DANS LA PICTURE BOX
                DataGridView_Nomenclature.Rows(DataGridView_Nomenclature.SelectedCells(0).RowIndex).Cells("Column_Image").Value = image_bitmap
            End If
        Else
            MsgBox(My.Resources.Merci_de_sélectionner_une_seul, vbInformation, "DRANERO-BrasaNix")
        End If
    End Sub


    'Suppresion de la ligne d'un bloc dans la nomenclature
    Private Sub SupprimerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerToolStripMenuItem.Click
        Dim class_out As New Class_Outils
        ' Rows are removed through Class_Outils.Delete_row_selectionner, keyed by the
        ' Column_Nom_Bloc column.
        class_out.Delete_row_selectionner(DataGridView_Nomenclature, "Column_Nom_Bloc")
    End Sub

    Private Sub CopierToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles CopierToolStripMenuItem2.Click
        Dim class_out As New Class_Outils
        ' nbre_de_copie and liste_copier are form fields passed to both copy and paste, which is
        ' how a paste gets what the last copy stored.
        class_out.Copier_Datagridview_NOMENCLATURE(DataGridView_Nomenclature, nbre_de_copie, liste_copier)
    End Sub

    Private Sub CollerToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles CollerToolStripMenuItem2.Click
        Dim class_out As New Class_Outils
        class_out.Coller_Datagridview_NOMENCLATURE(DataGridView_Nomenclature, nbre_de_copie, liste_copier)
    End Sub


#End Region

#Region "DATAGRIDVIEW ACTIONS"

    ''' <summary>
    ''' On a double-click in the image column, the row's block is redrawn in panel1 and captured as
    ''' the row image when the cell is empty or holds a 75×75 bitmap; any other image is kept.
    ''' Failing statements are skipped because of On Error Resume Next.
    ''' </summary>
    Private Sub DataGridView_Nomenclature_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Nomenclature.CellDoubleClick
        On Error Resume Next
        'SI ON CLIQUE SUR UNE IMAGE ON ACTUALISE
        If DataGridView_Nomenclature.Columns(e.ColumnIndex).Name = "Column_IMAGE" Then
            If ToolStripComboBox_Liste_presentation.Text <> "Model" Then
                ToolStripComboBox_Liste_presentation.Text = "Model"
            End If
            'Insere un nouveau bloc dans le DWG
            Dim Nom_du_bloc As String = DataGridView_Nomenclature.Rows(DataGridView_Nomenclature.SelectedCells(0).RowIndex).Cells("Column_Nom_Bloc").Value
            Dim visiblite As String = DataGridView_Nomenclature.Rows(DataGridView_Nomenclature.SelectedCells(0).RowIndex).Cells("Column_Block_Dyn_Visiblite").Value
            Dim image_bitmap As Bitmap
            Using DRANERO_Teigha As New Class_DRANERO_Teigha
                DRANERO_Teigha.Afficher_bloc_HDEVICE_et_creer_image(hDevice, db, Me.panel1, Nom_du_bloc, False, visiblite, "", DataGridView_Nomenclature)
            End Using
            ' Read after the redraw; this value is used only in the Else branch, where the cell
            ' holds a value.
            image_bitmap = DataGridView_Nomenclature.Rows(DataGridView_Nomenclature.SelectedCells(0).RowIndex).Cells("Column_Image").Value


            If DataGridView_Nomenclature.Rows(DataGridView_Nomenclature.SelectedCells(0).RowIndex).Cells("Column_Image").Value Is Nothing Then
                '--------------------------------RECUPERATION D'UNE IMAGE DU PICTURE BOX
                Dim image_bitmap_apres As New Bitmap(panel1.Width, panel1.Height)
                Using g As Graphics = Graphics.FromImage(image_bitmap_apres)
                    g.CopyFromScreen(panel1.PointToScreen(New Point(0, 0)), New Point(0, 0), New Size(panel1.Width, panel1.Height))
                End Using
                '--------------------------------METTRE LA NOUVELLE IMAGE DANS LA PICTURE BOX
                DataGridView_Nomenclature.Rows(DataGridView_Nomenclature.SelectedCells(0).RowIndex).Cells("Column_Image").Value = image_bitmap_apres
            Else
                ' Only an image exactly 75 by 75 is replaced with a panel-sized capture: a 75×75
                ' image is replaced, a 300×200 one is left as it is.
                If image_bitmap.Size.Height = 75 Then
                    If image_bitmap.Size.Width = 75 Then
                        '--------------------------------RECUPERATION D'UNE IMAGE DU PICTURE BOX
                        Dim image_bitmap_apres As New Bitmap(panel1.Width, panel1.Height)
                        Using g As Graphics = Graphics.FromImage(image_bitmap_apres)
                            g.CopyFromScreen(panel1.PointToScreen(New Point(0, 0)), New Point(0, 0), New Size(panel1.Width, panel1.Height))
                        End Using
                        '--------------------------------METTRE LA NOUVELLE IMAGE DANS LA PICTURE BOX
                        DataGridView_Nomenclature.Rows(DataGridView_Nomenclature.SelectedCells(0).RowIndex).Cells("Column_Image").Value = image_bitmap_apres
                    End If
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Runs for edits in data rows (RowIndex -1 is the header row) while a DWG is open and no bulk
    ''' fill is running. The row's description is formatted, copied to similar blocks and saved into
    ''' db, then the DWG is marked as modified.
    ''' </summary>
    Private Sub DataGridView_Nomenclature_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Nomenclature.CellValueChanged

        If Bool_Open_dwg Then
            If e.RowIndex > -1 Then
                If Bool_importation_nomenclature = False Then
                    ' Set before the calls so that cell writes made by the formatting and
                    ' propagation do not re-enter this handler.
                    Bool_importation_nomenclature = True
                    Mise_en_forme_description_bloc(e.RowIndex)
                    Using DG_Bloc As New Class_DRANERO_Nomenclature
                        DG_Bloc.MAJ_ALL_BLOC_similaire_Info_descrption(DataGridView_Nomenclature, e.RowIndex)
                        DG_Bloc.Save_description_bloc(db, DataGridView_Nomenclature, e.RowIndex)
                        Bool_importation_nomenclature = False
                        Bool_modification_du_dwg = True
                    End Using
                End If
            End If
        End If

    End Sub

#End Region

End Class
