' Builds and maintains a cable schedule: cable-mark blocks in a Teigha drawing are read into a
' DataGridView, renumbered, checked against a reference grid, written back into their attributes,
' and laid out as a schedule block. The schedule block is made of one title reference and one row
' reference per cable. A mapping grid decides which attribute tag of which block name feeds which
' grid column; it is filled from a saved settings entry and then from two built-in lists, and
' import and write-back read it the same way. Each grid row keeps its source block's handle in
' Column_Handel, and that text is the link used to find the block again when saving and to match
' schedule rows when updating. Multi-line descriptions and comments are held in one cell with "#"
' separators, and long loops advance the main form's progress bar.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Colors
Imports Color = System.Drawing.Color
Imports Teigha.Runtime
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports Teigha.GraphicsInterface
Imports Teigha.Windows
Imports Teigha
Imports Microsoft.Win32.SafeHandles

''' <summary>
''' Implements IDisposable so the methods here can create instances of this class, and of each
''' other's helper classes, inside Using blocks; the only resource it owns is the handle field.
''' </summary>
Public Class Class_Outils_Carnet_Cables
    Implements IDisposable

    ''' <summary>
    ''' Guards Dispose so that a second call returns at once instead of disposing the handle again.
    ''' </summary>
    Private disposed As Boolean = False
    ''' <summary>
    ''' A SafeFileHandle wrapping a zero pointer with ownership set to True; it is released in
    ''' Dispose(True).
    ''' </summary>
    Private handle As SafeHandle = New SafeFileHandle(IntPtr.Zero, True)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Runs the cleanup with disposing True, then tells the garbage collector that no finalization
    ''' is needed for this instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Managed resources are released only when disposing is True, and the disposed flag turns
    ''' every later call into a no-op. A derived class that overrides this should still call the
    ''' base version so the handle is released.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If disposed Then
            Return
        End If

        If disposing Then
            handle.Dispose()
        End If

        disposed = True
    End Sub

    'Ajouter blocs dans checkedlistebox
    Public Sub Liste_Blocks_BD_dans_Checklistbox(ByRef MyCheckdlistbox As CheckedListBox, db As Database)


        ' Fills the list with the names of block definitions a user could insert. The list is
        ' cleared first, so a second call replaces rather than adds. A definition is kept only if
        ' it has bounds, its name holds no "*" (anonymous blocks and the model and paper space
        ' records), it is not an external reference, and its name holds no "|" (definitions
        ' brought in by an attached reference).
        MyCheckdlistbox.Items.Clear()
        ' A read-only transaction: nothing is committed, and disposing it ends the transaction
        ' without changes.
        Using AcLyrTrans As Transaction = db.TransactionManager.StartTransaction()
            Using AcLyrTbl As BlockTable = AcLyrTrans.GetObject(db.BlockTableId, OpenMode.ForRead)

                For Each AcLyrId As ObjectId In AcLyrTbl
                    Using AcLyrTblRcd As BlockTableRecord = TryCast(AcLyrTrans.GetObject(AcLyrId, OpenMode.ForRead), BlockTableRecord)
                        ' Bounds has no value for a definition with no measurable geometry, so
                        ' empty definitions are left out of the list.
                        If AcLyrTblRcd.Bounds.HasValue = True Then
                            Dim int_caractere As Integer = InStr(AcLyrTblRcd.Name, "*")
                            'Vérifier si le bloc est un bloc anonyme
                            If int_caractere = 0 And AcLyrTblRcd.IsFromExternalReference = False Then
                                Dim int_caractera2 As Integer = InStr(AcLyrTblRcd.Name, "|")
                                If int_caractera2 = 0 Then
                                    MyCheckdlistbox.Items.Add(AcLyrTblRcd.Name)
                                End If
                            End If
                        End If
                    End Using


                Next
            End Using
        End Using

    End Sub

    'Fonction qui permet d'importer le carnet de cables du dwg actif pour le vérifier
    Public Sub Importation_Carnet_Cables_pour_verification(ByRef Datagridview_Verification As DataGridView, ByRef Datagridview_Carnet_cables As DataGridView, ByRef ComboBox_Liste_tenant As ComboBox, ByRef DB_SCHEMA As Database, Bool_Verif_description As Boolean, Bool_Verif_section As Boolean, Bool_Verif_type_cable As Boolean, Bool_Verif_Puissance As Boolean, Bool_Verif_Longueur As Boolean, Bool_Verif_Commentaire As Boolean, bool_Creation As Boolean, bool_verif_tenant As Boolean, Bool_Verif_repere_disjoncteur As Boolean, Optional Bool_sans_repere_vide As Boolean = True)

        ' With bool_Creation the drawing's blocks are loaded into the verification grid, skipping
        ' blocks with an empty cable mark if asked; without it only the checks are run again. Rows
        ' are added to whatever that grid already holds, and nothing here clears it.
        If bool_Creation Then
            ' A separate instance is created and disposed around the import. The layer filter is
            ' off (False and Nothing), so every mapped block reference in model space is read into
            ' the verification grid.
            Using Class_Outils_Carnet_Cables_creation As New Class_Outils_Carnet_Cables
                Class_Outils_Carnet_Cables_creation.Creation_Carnet_cable(DB_SCHEMA, Datagridview_Verification, False, Nothing, Bool_sans_repere_vide)
            End Using
        End If
        'Ajouter la liste des tenant
        For i = 0 To Datagridview_Carnet_cables.RowCount - 1
            ' Each reference row's tenant is added to the combo box unless an equal item is
            ' already there, so each tenant appears once; items left from earlier calls are kept
            ' and count as already present.
            Form_DRANERO_BrasaNix.Progress_Bar_UP()
            Dim Str_tenant As String = Datagridview_Carnet_cables.Item("Column_Armoire", i).Value
            Dim Bool_present As Boolean = False
            For j = 0 To ComboBox_Liste_tenant.Items.Count - 1
                ' The comparison is late-bound between the stored item and the cell value, so for
                ' string items it is an exact, case-sensitive comparison: "Q1" and "q1" become two
                ' entries.
                If ComboBox_Liste_tenant.Items.Item(j) = Str_tenant Then
                    Bool_present = True
                    Exit For
                End If
            Next
            If Bool_present = False Then
                ComboBox_Liste_tenant.Items.Add(Str_tenant)
            End If
        Next
        'Vérification de la présence des cables dans le carnet
        If Datagridview_Carnet_cables.RowCount <> 0 Then

            ' First pass: each drawing row in the verification grid is looked up in the reference
            ' grid and gets its status in Column_Vérification. bool_verif_tenant is passed into
            ' the callee's ignore-tenant parameter, so True matches rows on the cable mark alone.
            ' The pass is skipped when there is no reference row, which would otherwise mark every
            ' drawing row as not found.
            Verification_Datagridview_carnet(Datagridview_Verification, Datagridview_Carnet_cables, Bool_Verif_description, Bool_Verif_type_cable, Bool_Verif_section, Bool_Verif_Puissance, Bool_Verif_Longueur, Bool_Verif_Commentaire, bool_verif_tenant, Bool_Verif_repere_disjoncteur)

        End If
        'Vérification de la présence des cables dans le carnet sans la valeur dans le CSV (Cables présents sur le plan, mais pas dans le tableau de réference)
        If Datagridview_Verification.RowCount <> 0 Then

            ' Second pass with the two grids swapped: each reference row is looked up among the
            ' drawing rows, so a reference cable missing from the drawing gets "Câble introuvable"
            ' in the reference grid's own status column.
            Verification_Datagridview_carnet(Datagridview_Carnet_cables, Datagridview_Verification, Bool_Verif_description, Bool_Verif_type_cable, Bool_Verif_section, Bool_Verif_Puissance, Bool_Verif_Longueur, Bool_Verif_Commentaire, bool_verif_tenant, Bool_Verif_repere_disjoncteur)


        End If
    End Sub

    'Vérification des doublons
    Public Function Verifier_Doublon(ByRef ToolStripMenuItem_Verife_doublon As ToolStripMenuItem, ByRef DataGridView_Carnet_Cables As DataGridView, Bool_Ne_pas_tenir_compte_tenant As Boolean) As Integer

        ' Counts ordered pairs (i, j) with i different from j whose mark and tenant are equal, so
        ' one duplicated pair adds 2 and three equal rows add 6. With marks A1, A1, B2 under one
        ' tenant the result is 2, and rows 0 and 1 turn LightCoral with the tooltip "Doublon". Two
        ' rows with empty marks also compare equal. The count stays 0 when the menu item is
        ' unchecked.
        Dim Int_compteur As Integer = 0


        ' Nothing is checked or recoloured unless the menu item is ticked.
        If ToolStripMenuItem_Verife_doublon.Checked = True Then
            For j = 0 To DataGridView_Carnet_Cables.RowCount - 1
                ' Clears earlier duplicate colouring before the scan; LightGray cells are left as
                ' they are, so that colour survives a rerun while LightCoral from an earlier run
                ' goes back to white.
                If Not DataGridView_Carnet_Cables.Item("Column_Reperer", j).Style.BackColor = Color.LightGray Then

                    DataGridView_Carnet_Cables.Item("Column_Reperer", j).Style.BackColor = Color.White

                End If
            Next
            For i = 0 To DataGridView_Carnet_Cables.RowCount - 1

                Dim Str_Recherche_Reperage_Doublon As String = ""
                ' An empty cell reads as Nothing and is replaced by "" so it can be compared with
                ' the other strings.
                If Not DataGridView_Carnet_Cables.Item("Column_Reperer", i).Value = Nothing Then
                    Str_Recherche_Reperage_Doublon = DataGridView_Carnet_Cables.Item("Column_Reperer", i).Value
                End If

                Dim Str_Recherche_tenant As String = ""
                ' When the tenant is to be ignored both tenant strings stay "", so only the marks
                ' decide whether two rows are duplicates.
                If Not Bool_Ne_pas_tenir_compte_tenant Then
                    If Not DataGridView_Carnet_Cables.Item("Column_Armoire", i).Value = Nothing Then
                        Str_Recherche_tenant = DataGridView_Carnet_Cables.Item("Column_Armoire", i).Value
                    End If
                End If

                For j = 0 To DataGridView_Carnet_Cables.RowCount - 1

                    Dim Str_repere_de_verification As String = ""
                    If Not DataGridView_Carnet_Cables.Item("Column_Reperer", j).Value = Nothing Then
                        Str_repere_de_verification = DataGridView_Carnet_Cables.Item("Column_Reperer", j).Value
                    End If
                    Dim Str_tenant_de_verification As String = ""
                    If Not Bool_Ne_pas_tenir_compte_tenant Then
                        If Not DataGridView_Carnet_Cables.Item("Column_Armoire", j).Value = Nothing Then
                            Str_tenant_de_verification = DataGridView_Carnet_Cables.Item("Column_Armoire", j).Value
                        End If
                    End If

                    ' Only row i is coloured and counted here; row j gets its own colour when the
                    ' outer loop reaches it.
                    If Str_repere_de_verification = Str_Recherche_Reperage_Doublon And i <> j And Str_tenant_de_verification = Str_Recherche_tenant Then
                        DataGridView_Carnet_Cables.Item("Column_Reperer", i).Style.BackColor = Color.LightCoral
                        DataGridView_Carnet_Cables.Item("Column_Reperer", i).ToolTipText = "Doublon"
                        Int_compteur = Int_compteur + 1
                    End If
                Next
            Next
        End If

        Return Int_compteur
    End Function

    '--------------------------------------------------------------------------------------------------------
    'Fonction pour reperer le carnet cable en VDI
    '--------------------------------------------------------------------------------------------------------


    'Trier en fonction des étiquettes sur l'axe
    Private Sub Trier_Suivant_etiquette_sur_axe(ByRef Db As Database, ByRef DataGridView_Carnet_Cables As DataGridView, ByRef DataGridView_Axe As DataGridView, ByRef DataGridView_Aligner_Etiquette As DataGridView)
        ' The layer dialog is created but never shown. After Load_DB, every entry of its
        ' CheckedListBox1 is checked, and that list is what the label search receives, so labels
        ' on every listed layer are considered.
        Dim Form_My_Layer As New Form_Select_Layer()
        Form_My_Layer.Load_DB(Db, True)
        Form_My_Layer.Label_Texte_haut.Text = "Sélectionner les calques à traiter"
        For i = 0 To Form_My_Layer.CheckedListBox1.Items.Count - 1
            Form_My_Layer.CheckedListBox1.SetItemChecked(i, True)
        Next


        ' int_index is not reset between axis rows, so every label of the first axis gets a lower
        ' sort key than those of the second: with three labels on axis 1 and two on axis 2 the
        ' keys are 0 to 2, then 3 and 4.
        Dim int_index As Integer = 0
        Try
            ' A temporary Sort column carries the computed order; it is removed again once the
            ' grid has been sorted on it. Only a Teigha exception from adding it is caught.
            DataGridView_Carnet_Cables.Columns.Add("Sort", "Sort")
        Catch ex As Teigha.Runtime.Exception

        End Try

        For i = 0 To DataGridView_Axe.Rows.Count - 1
            Using Class_Insertion_cables_Carnet_cable As New Class_Insertion_cables
                ' For this axis point Rechercher_etiquette_a_aligner_et_ajouter_a_datagridview
                ' fills the label grid, using the checked layers and the schedule grid.
                Class_Insertion_cables_Carnet_cable.Rechercher_etiquette_a_aligner_et_ajouter_a_datagridview(Db, DataGridView_Axe.Item("Column_Axe_Point", i).Value, DataGridView_Aligner_Etiquette, Form_My_Layer.CheckedListBox1, True, DataGridView_Carnet_Cables)
            End Using

            ' The label grid is ordered by Column_Aligner_Point_sur_laxe so labels are walked in
            ' their order along the axis before they receive keys.
            DataGridView_Aligner_Etiquette.Sort(DataGridView_Aligner_Etiquette.Columns("Column_Aligner_Point_sur_laxe"), System.ComponentModel.ListSortDirection.Ascending)


            For j = 0 To DataGridView_Aligner_Etiquette.Rows.Count - 1
                ' Each label's handle is matched against Column_Handel; only the first schedule
                ' row with that handle takes the next index, then the search stops.
                Dim Str_Handle As String = DataGridView_Aligner_Etiquette.Item("Column_Aligner_Handle", j).Value.ToString

                For c = 0 To DataGridView_Carnet_Cables.Rows.Count - 1

                    If Str_Handle = DataGridView_Carnet_Cables.Item("Column_Handel", c).Value Then
                        DataGridView_Carnet_Cables.Item("Sort", c).Value = int_index
                        int_index = int_index + 1
                        Exit For
                    End If
                Next
            Next

        Next
        ' Rows never matched by a label keep an empty Sort cell, so their place after this sort
        ' depends on how the grid orders empty values against numbers.
        DataGridView_Carnet_Cables.Sort(DataGridView_Carnet_Cables.Columns("Sort"), System.ComponentModel.ListSortDirection.Ascending)
        DataGridView_Carnet_Cables.Columns.Remove("Sort")
    End Sub

    'Fonction qui permet de reperer une premiere fois toutes les lignes du tableau en VDI
    Public Sub Reperer_Carnet_VDI(DB As Database, ByRef DataGridView_Carnet_Cables As DataGridView, My_Form_Repere As Dialog_Repere_VDI)


        ' The checked option sets the order in which rows are numbered. X and Y are the insertion
        ' coordinates stored at import; the two combined options pass both column names to
        ' Trier_Datagridview_Deux_Colonnes; the axis option orders rows by label position along
        ' the axes held in the main form's axis grid. With no option checked the current order is
        ' kept.
        If My_Form_Repere.RadioButton_Sort_X_asc.Checked = True Then
            DataGridView_Carnet_Cables.Sort(DataGridView_Carnet_Cables.Columns("Column_X"), System.ComponentModel.ListSortDirection.Ascending)
        ElseIf My_Form_Repere.RadioButton_sort_X_desc.Checked = True Then
            DataGridView_Carnet_Cables.Sort(DataGridView_Carnet_Cables.Columns("Column_X"), System.ComponentModel.ListSortDirection.Descending)
        ElseIf My_Form_Repere.RadioButton_sort_y_asc.Checked = True Then
            DataGridView_Carnet_Cables.Sort(DataGridView_Carnet_Cables.Columns("Column_Y"), System.ComponentModel.ListSortDirection.Ascending)
        ElseIf My_Form_Repere.RadioButton_sort_Y_desc.Checked = True Then
            DataGridView_Carnet_Cables.Sort(DataGridView_Carnet_Cables.Columns("Column_Y"), System.ComponentModel.ListSortDirection.Descending)
        ElseIf My_Form_Repere.RadioButton_SOrt_Yet_X.Checked = True Then
            Dim Class_tri_datagridview As New Class_Outils
            Class_tri_datagridview.Trier_Datagridview_Deux_Colonnes(DataGridView_Carnet_Cables, "Column_Y", "Column_X")
        ElseIf My_Form_Repere.RadioButton_Sort_Xet_Y.Checked = True Then
            Dim Class_tri_datagridview As New Class_Outils
            Class_tri_datagridview.Trier_Datagridview_Deux_Colonnes(DataGridView_Carnet_Cables, "Column_X", "Column_Y")
        ElseIf My_Form_Repere.RadioButton_Axe.Checked Then
            Trier_Suivant_etiquette_sur_axe(DB, DataGridView_Carnet_Cables, Form_DRANERO_BrasaNix.DataGridView_Axe, Form_DRANERO_BrasaNix.DataGridView_Aligner_Etiquette)
        End If

        ' The start letter comes from the combo box text converted to a Char, so only its first
        ' character counts. The start number is kept as a String, and VB converts it to a number
        ' whenever it is incremented or compared.
        Dim Str_lettre As Char = My_Form_Repere.ComboBox_LEttre.Text
        Dim Str_NUmero As String = My_Form_Repere.NumericUpDown_Position_1.Value
        Dim Str_armoire_en_cours, Str_armoire_ligne As String
        Str_armoire_en_cours = ""
        'Pour toutes les lignes du datagridview
        For i = 0 To DataGridView_Carnet_Cables.Rows.Count - 1

            'Verifier si une cellule de la ligne est séléctionnée
            Dim bool_trouver As Boolean = False
            ' A row is processed when any of its cells is selected; rows with no selected cell
            ' keep their description unchanged.
            For j = 0 To DataGridView_Carnet_Cables.Columns.Count - 1
                If DataGridView_Carnet_Cables.Item(j, i).Selected = True Then
                    bool_trouver = True
                End If
            Next

            If bool_trouver Then
                Str_armoire_ligne = DataGridView_Carnet_Cables.Item("Column_Armoire", i).Value
                ' Column_Puissance is read as the number of marks to generate for this row, so it
                ' has to hold a whole number; Str_armoire_ligne is the cabinet compared with the
                ' previous selected row.
                Dim int_quantitee As Integer = DataGridView_Carnet_Cables.Item("Column_Puissance", i).Value

                ' Str_armoire_en_cours holds the cabinet of the previous selected row. The letter and
                ' number carry on within a cabinet and restart at A-1 when the cabinet changes.
                If Str_armoire_en_cours = "" Then
                    Str_armoire_en_cours = DataGridView_Carnet_Cables.Item("Column_Armoire", i).Value
                ElseIf Not Str_armoire_ligne = Str_armoire_en_cours Then
                    Str_armoire_en_cours = DataGridView_Carnet_Cables.Item("Column_Armoire", i).Value
                    Str_lettre = "A"
                    Str_NUmero = 1
                End If


                'reperer le cable et ajouter à la description
                Dim Str_Ajouter_description As String = ""
                Dim Str_new_repere As String = ""
                ' int_prochaine_ligne is the index at which "#" is written instead of a space; it
                ' starts at ceiling(count / 3) and doubles after each use. For a count of 6 it
                ' starts at 2: marks 0 and 1 get spaces, mark 2 gets "#" and the threshold becomes
                ' 4, mark 4 gets "#" and it becomes 8, giving " A-1 A-2#A-3 A-4#A-5 A-6". A count
                ' of 0 runs no loop and leaves the description empty.
                Dim int_prochaine_ligne As Integer = Math.Ceiling(int_quantitee / 3)
                For k = 0 To int_quantitee - 1
                    ' Type 1 prefixes the cabinet name, giving for cabinet Q1 the marks "Q1-A-1",
                    ' "Q1-A-2" and so on; the other type prefixes the dialog's text box, so with
                    ' "C" the first mark is "CA-1".
                    If Not My_Form_Repere.RadioButton_reperage_type_1.Checked Then
                        Str_new_repere = My_Form_Repere.TextBox_repererage.Text & Str_lettre & "-" & Str_NUmero
                    Else
                        Str_new_repere = Str_armoire_en_cours & "-" & Str_lettre & "-" & Str_NUmero
                    End If

                    ' Numbers run from 1 to 24 under each letter; after 24 the letter moves to the
                    ' next character code and the number restarts, so A-24 is followed by B-1. The
                    ' counters carry on to the next selected row of the same cabinet.
                    Str_NUmero = Str_NUmero + 1
                    If Str_NUmero > 24 Then
                        Str_lettre = Chr(Asc(Str_lettre) + 1)
                        Str_NUmero = 1
                    End If


                    If int_prochaine_ligne = k Then
                        Str_Ajouter_description = Str_Ajouter_description & "#" & Str_new_repere
                        int_prochaine_ligne = int_prochaine_ligne * 2
                    Else
                        Str_Ajouter_description = Str_Ajouter_description & " " & Str_new_repere
                    End If

                Next

                ' The whole description is replaced, so any earlier text in Column_Description is
                ' lost. The "#" separators later decide which part of the text goes into each
                ' description attribute when the grid is saved.
                DataGridView_Carnet_Cables.Item("Column_Description", i).Value = Str_Ajouter_description
            End If

        Next

    End Sub

    'Fonction qui permet de reperer une premiere fois toutes les lignes du tableau
    Public Sub Reperer_Carnet_Cables(DB As Database, ByRef DataGridView_Carnet_Cables As DataGridView, ByRef DataGridView_Verification As DataGridView, bool_verif_description As Boolean, bool_verif_type_cable As Boolean, bool_verif_section_cable As Boolean, ByRef bool_verif As Boolean, My_Form_Repere As Dialog_Reperer_attributs)

        ' The caller's bool_verif is cleared through ByRef before any renumbering happens.
        Dim bool_pas_verif As Boolean = False
        If bool_verif Then
            bool_verif = False
            bool_pas_verif = True
        End If

        ' Same ordering choices as in Reperer_Carnet_VDI. Sorting runs before the target column is
        ' chosen, so the grid is reordered even when no target option is checked and the method
        ' leaves early.
        If My_Form_Repere.RadioButton_Sort_X_asc.Checked = True Then
            DataGridView_Carnet_Cables.Sort(DataGridView_Carnet_Cables.Columns("Column_X"), System.ComponentModel.ListSortDirection.Ascending)
        ElseIf My_Form_Repere.RadioButton_sort_X_desc.Checked = True Then
            DataGridView_Carnet_Cables.Sort(DataGridView_Carnet_Cables.Columns("Column_X"), System.ComponentModel.ListSortDirection.Descending)
        ElseIf My_Form_Repere.RadioButton_sort_y_asc.Checked = True Then
            DataGridView_Carnet_Cables.Sort(DataGridView_Carnet_Cables.Columns("Column_Y"), System.ComponentModel.ListSortDirection.Ascending)
        ElseIf My_Form_Repere.RadioButton_sort_Y_desc.Checked = True Then
            DataGridView_Carnet_Cables.Sort(DataGridView_Carnet_Cables.Columns("Column_Y"), System.ComponentModel.ListSortDirection.Descending)
        ElseIf My_Form_Repere.RadioButton_SOrt_Yet_X.Checked = True Then
            Dim Class_tri_datagridview As New Class_Outils
            Class_tri_datagridview.Trier_Datagridview_Deux_Colonnes(DataGridView_Carnet_Cables, "Column_Y", "Column_X")
        ElseIf My_Form_Repere.RadioButton_Sort_Xet_Y.Checked = True Then
            Dim Class_tri_datagridview As New Class_Outils
            Class_tri_datagridview.Trier_Datagridview_Deux_Colonnes(DataGridView_Carnet_Cables, "Column_X", "Column_Y")
        ElseIf My_Form_Repere.RadioButton_Axe.Checked Then
            Trier_Suivant_etiquette_sur_axe(DB, DataGridView_Carnet_Cables, Form_DRANERO_BrasaNix.DataGridView_Axe, Form_DRANERO_BrasaNix.DataGridView_Aligner_Etiquette)
        End If

        ' The column that receives the generated values; when none of the five target options is
        ' checked the method returns without numbering anything.
        Dim str_colonne_a_modifier As String = ""
        'Column_ Désignation
        If My_Form_Repere.RadioButton_Description.Checked = True Then
            str_colonne_a_modifier = "Column_Description"

        ElseIf My_Form_Repere.RadioButton_Repere_Cable.Checked = True Then
            str_colonne_a_modifier = "Column_Reperer"

        ElseIf My_Form_Repere.RadioButton_Section_Cable.Checked = True Then
            str_colonne_a_modifier = "Column_Section"

        ElseIf My_Form_Repere.RadioButton_Tenant.Checked = True Then
            str_colonne_a_modifier = "Column_Armoire"

        ElseIf My_Form_Repere.RadioButton_Type_Cable.Checked = True Then
            str_colonne_a_modifier = "Column_Type"
        Else
            Exit Sub
        End If

        ' Counters for the two parts of each new value. They live for one call only: letter
        ' counters start empty so the first letter is "A", the first numeric part starts at 0 so
        ' its first value is 1, and the second numeric part is seeded from TextBox_Incrementé_2.
        Dim str_lettre_val1 As String = ""
        Dim str_lettre_val2 As String = ""
        Dim int_numero_val1 As Integer = 0
        ' The counter starts one below the typed value so that the first increment yields the
        ' typed value. Typing 5 numbers the first processed row 005, the next 006; an empty box
        ' counts as 0.
        Dim str_numero_val2 As String = Val(My_Form_Repere.TextBox_Incrementé_2.Text) - 1

        'Pour toutes les lignes des cellules sélectionnées du datagridview, une fois chacune et dans l'ordre du tri
        For Each i As Integer In DataGridView_Carnet_Cables.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex).Distinct.OrderBy(Function(r) r).ToList
            Form_DRANERO_BrasaNix.Progress_Bar_UP()
            Dim tmp_lettre As String = ""
            '----------------------------------------------------------------------------------------------------
            'Si lettre en fonction du calque, voir ce qu'il y'a dans la premiere lettre et tranformer le calque en lettre
            '----------------------------------------------------------------------------------------------------
            If My_Form_Repere.RadioButton_Lettre_calque.Checked = True Then
                Using Class_insertion_cables_carnet_cable As New Class_Insertion_cables
                    ' In layer mode the first part comes from the block's layer through
                    ' Lettre_layer and does not increment. str_lettre_val1 is updated only so that a later
                    ' letter increment would continue from it.
                    tmp_lettre = Class_insertion_cables_carnet_cable.Lettre_layer(DB, DataGridView_Carnet_Cables.Item("Column_Calque", i).Value)
                    str_lettre_val1 = tmp_lettre
                End Using
            Else
                '----------------------------------------------------------------------------------------------------
                'Si lettre vers lettre, incrementer une lettre à partir de la lettre dans la première case
                '----------------------------------------------------------------------------------------------------
                If My_Form_Repere.RadioButton_val1_lettre.Checked = True Then
                    ' The letter state str_lettre_val1 carries over between rows. With an empty start the
                    ' first row gets "A", then "B", and so on.
                    tmp_lettre = IncrementString(str_lettre_val1)
                    str_lettre_val1 = tmp_lettre
                ElseIf My_Form_Repere.RadioButton_val1_numero.Checked = True Then
                    ' The numeric first part starts from 0 on every call, so the first processed
                    ' row gets 1.
                    tmp_lettre = int_numero_val1 + 1
                    int_numero_val1 = tmp_lettre
                Else
                    tmp_lettre = ""
                End If
            End If

            '----------------------------------------------------------------------------------------------------
            'Si lettre vers lettre, incrementer une lettre à partir de la lettre dans la première case
            '----------------------------------------------------------------------------------------------------
            Dim tmp_lettre1 As String = ""
            If My_Form_Repere.RadioButton_val2_lettre.Checked = True Then
                ' The second part has its own letter state and counter, independent of the first
                ' part; with neither option checked the part is empty and nothing is padded.
                tmp_lettre1 = IncrementString(str_lettre_val2)
                str_lettre_val2 = tmp_lettre1
            ElseIf My_Form_Repere.RadioButton_val2_numero.Checked = True Then
                ' str_numero_val2 is a String; adding 1 converts it to a number and the result is
                ' stored back as text, so "4" becomes "5" and the next row reads "5".
                tmp_lettre1 = str_numero_val2 + 1
                str_numero_val2 = tmp_lettre1
            Else
                tmp_lettre1 = ""
            End If

            '----------------------------------------------------------------------------------------------------
            'Complète avec des 0 les numeros de moins de 3 caractères
            '----------------------------------------------------------------------------------------------------

            If tmp_lettre1.Count = 1 Then
                ' Second parts shorter than three characters are padded: "7" becomes "007", "12"
                ' becomes "012", and a letter is padded the same way, so "A" becomes "00A". The
                ' cell then receives first part, TextBox_Texte_1, second part, TextBox_Texte_2 in
                ' that order, so "B", "-", "005" and an empty text 2 give "B-005". Only the grid
                ' changes; the drawing follows when the grid is saved.
                tmp_lettre1 = "00" & tmp_lettre1
            ElseIf tmp_lettre1.Count = 2 Then
                tmp_lettre1 = "0" & tmp_lettre1
            End If

            '----------------------------------------------------------------------------------------------------
            'Modifier la Datagridview
            '----------------------------------------------------------------------------------------------------

            DataGridView_Carnet_Cables.Item(str_colonne_a_modifier, i).Value = tmp_lettre & My_Form_Repere.TextBox_Texte_1.Text & tmp_lettre1 & My_Form_Repere.TextBox_Texte_2.Text


        Next

    End Sub

    'Fonction pour incrementer une chaine de caractère
    Function IncrementString(strString As String) As String
        ' Only the last character moves: "" gives "A", "B" gives "C", "AB" gives "AC". A final "Z"
        ' is not rolled over but followed by a new "A", so "Z" gives "ZA" and "AZ" gives "AZA".
        ' Any other last character steps to the next character code.
        Dim temp As String = ""

        If strString = "" Then
            temp = "A"
            Return temp
        Else
            ' get the length of the string
            Dim StrLen As Long
            StrLen = Len(strString)

            ' get the last character from the string
            Dim lastChar As Char
            lastChar = Mid(strString, StrLen, 1)

            ' if its a Z set the last char to A and append an A
            If lastChar = "Z" Then
                strString = strString + "A"
            Else
                ' else increment the char
                strString = Mid(strString, 1, StrLen - 1) & Chr(Asc(lastChar) + 1)
            End If
            temp = strString
            Return temp
        End If
    End Function

    '--------------------------------------------------------------------------------------------------------
    'Fin de la Fonction pour reperer le carnet cable en VDI
    '--------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------


    'Ajouter blocs dans combobox
    Public Sub Liste_Blocks_BD_dans_ComboBox(ByRef MyComboBox As ComboBox, db As Database)


        ' Same filter as Liste_Blocks_BD_dans_Checklistbox, feeding a combo box instead; the box
        ' is cleared first, so it only ever holds the current drawing's names.
        MyComboBox.Items.Clear()
        Using AcLyrTrans As Transaction = db.TransactionManager.StartTransaction()
            Using AcLyrTbl As BlockTable = AcLyrTrans.GetObject(db.BlockTableId, OpenMode.ForRead)

                For Each AcLyrId As ObjectId In AcLyrTbl
                    Using AcLyrTblRcd As BlockTableRecord = TryCast(AcLyrTrans.GetObject(AcLyrId, OpenMode.ForRead), BlockTableRecord)
                        If AcLyrTblRcd.Bounds.HasValue = True Then
                            Dim int_caractere As Integer = InStr(AcLyrTblRcd.Name, "*")
                            'Vérifier si le bloc est un bloc anonyme
                            If int_caractere = 0 And AcLyrTblRcd.IsFromExternalReference = False Then
                                Dim int_caractera2 As Integer = InStr(AcLyrTblRcd.Name, "|")
                                If int_caractera2 = 0 Then
                                    MyComboBox.Items.Add(AcLyrTblRcd.Name)
                                End If
                            End If
                        End If
                    End Using


                Next
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Appends one row per attribute definition of the block definition named exactly Str_nom_bloc:
    ''' the tag, the block name and the prompt go to the columns at the given indexes. The grid is
    ''' not cleared, and a name that matches no definition adds nothing. Each entity is read in its
    ''' own Try, so one unreadable entity is skipped without stopping the others.
    ''' </summary>
    Public Sub Importer_attribut_bloc_Datagriview_Liste_variable(ByRef MyDataGridView As DataGridView, db As Database, Str_nom_bloc As String, Int_Column_Attribut As Integer, Int_Column_Name As Integer, Int_Column_Description As Integer)

        Using AcLyrTrans As Transaction = db.TransactionManager.StartTransaction()
            Using AcLyrTbl As BlockTable = AcLyrTrans.GetObject(db.BlockTableId, OpenMode.ForRead)

                For Each AcLyrId As ObjectId In AcLyrTbl
                    Using AcLyrTblRcd As BlockTableRecord = TryCast(AcLyrTrans.GetObject(AcLyrId, OpenMode.ForRead), BlockTableRecord)


                        If AcLyrTblRcd.Name = Str_nom_bloc Then

                            Using btr As BlockTableRecord = DirectCast(AcLyrTrans.GetObject(AcLyrId, OpenMode.ForRead), BlockTableRecord)
                                For Each id As ObjectId In btr
                                    Try

                                        ' Opened with openErased False and forceOpenOnLockedLayer
                                        ' True, so an erased entity throws and is skipped by the
                                        ' surrounding Catch, while entities on locked layers are
                                        ' still read.
                                        Using obj As DBObject = AcLyrTrans.GetObject(id, OpenMode.ForRead, False, True)

                                            Dim TYP As String = ""
                                            Try
                                                TYP = obj.GetType.Name
                                            Catch
                                            End Try

                                            ' The test is on the exact runtime type name, so only
                                            ' objects whose type is AttributeDefinition itself are
                                            ' listed.
                                            If TYP = "AttributeDefinition" Then
                                                Dim att As AttributeDefinition = DirectCast(obj, AttributeDefinition)
                                                Dim My_class_fichier_ini As New Class_Fichier_Ini

                                                Dim index As Integer = MyDataGridView.Rows.Add()

                                                MyDataGridView.Item(Int_Column_Attribut, index).Value = att.Tag
                                                MyDataGridView.Item(Int_Column_Name, index).Value = AcLyrTblRcd.Name
                                                MyDataGridView.Item(Int_Column_Description, index).Value = att.Prompt


                                            End If

                                        End Using
                                    Catch
                                    End Try
                                Next
                            End Using

                        End If
                    End Using

                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Appends the built-in mapping for blocks whose name contains "ELEM_DEPART": each row pairs an
    ''' attribute tag with a block-name fragment and a field label in Column_Liste, which the import
    ''' and save code switch on. Two tags each feed the first description and the first comment
    ''' line, and there is no tenant or breaker entry for these blocks. Rows go after whatever the
    ''' grid holds, so mapping rows loaded earlier from settings are met first.
    ''' </summary>
    Public Sub Ajouter_datagridview_varible_bloc_DRANERO_SCHEMA(ByRef MyDatagridview As DataGridView)

        Dim index As Integer = MyDatagridview.Rows.Add()
        ' Column_Description is the label shown to the user; Column_Liste is the field label the
        ' import and save code compare against, and it must match one of those labels exactly.
        MyDatagridview.Item("Column_Attribut", index).Value = "DESCRIPTION1"
        MyDatagridview.Item("Column_Name", index).Value = "ELEM_DEPART"
        MyDatagridview.Item("Column_Description", index).Value = "Description"
        MyDatagridview.Item("Column_Liste", index).Value = "Description"

        Dim index2 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index2).Value = "DESCRIPTION2"
        MyDatagridview.Item("Column_Name", index2).Value = "ELEM_DEPART"
        MyDatagridview.Item("Column_Description", index2).Value = "Description2"
        MyDatagridview.Item("Column_Liste", index2).Value = "Description2"

        Dim index3 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index3).Value = "DESCRIPTION"
        MyDatagridview.Item("Column_Name", index3).Value = "ELEM_DEPART"
        MyDatagridview.Item("Column_Description", index3).Value = "Description"
        MyDatagridview.Item("Column_Liste", index3).Value = "Description"

        Dim index4 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index4).Value = "TYPE_CABLE"
        MyDatagridview.Item("Column_Name", index4).Value = "ELEM_DEPART"
        MyDatagridview.Item("Column_Description", index4).Value = "Type du câble"
        MyDatagridview.Item("Column_Liste", index4).Value = "Type de câble"


        Dim index5 As Integer = MyDatagridview.Rows.Add()
        ' The CABLE tag carries the cable section for these blocks.
        MyDatagridview.Item("Column_Attribut", index5).Value = "CABLE"
        MyDatagridview.Item("Column_Name", index5).Value = "ELEM_DEPART"
        MyDatagridview.Item("Column_Description", index5).Value = "Section du câble"
        MyDatagridview.Item("Column_Liste", index5).Value = "Section câble"

        Dim index6 As Integer = MyDatagridview.Rows.Add()
        ' NOM_DEPART is the cable mark for these blocks, so it is the attribute tested when rows
        ' with an empty mark are to be skipped.
        MyDatagridview.Item("Column_Attribut", index6).Value = "NOM_DEPART"
        MyDatagridview.Item("Column_Name", index6).Value = "ELEM_DEPART"
        MyDatagridview.Item("Column_Description", index6).Value = "Repère du circuit"
        MyDatagridview.Item("Column_Liste", index6).Value = "Repère câble"

        Dim index7 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index7).Value = "PUISSANCE"
        MyDatagridview.Item("Column_Name", index7).Value = "ELEM_DEPART"
        MyDatagridview.Item("Column_Description", index7).Value = "PUISSANCE"
        MyDatagridview.Item("Column_Liste", index7).Value = "Puissance"

        Dim index8 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index8).Value = "LONGUEUR"
        MyDatagridview.Item("Column_Name", index8).Value = "ELEM_DEPART"
        MyDatagridview.Item("Column_Description", index8).Value = "LONGUEUR"
        MyDatagridview.Item("Column_Liste", index8).Value = "Longueur"


        Dim index9 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index9).Value = "COMMENTAIRE1"
        MyDatagridview.Item("Column_Name", index9).Value = "ELEM_DEPART"
        MyDatagridview.Item("Column_Description", index9).Value = "COMMENTAIRE1"
        MyDatagridview.Item("Column_Liste", index9).Value = "Commentaire"

        Dim index10 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index10).Value = "COMMENTAIRE"
        MyDatagridview.Item("Column_Name", index10).Value = "ELEM_DEPART"
        MyDatagridview.Item("Column_Description", index10).Value = "COMMENTAIRE"
        MyDatagridview.Item("Column_Liste", index10).Value = "Commentaire"


        Dim index11 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index11).Value = "COMMENTAIRE2"
        MyDatagridview.Item("Column_Name", index11).Value = "ELEM_DEPART"
        MyDatagridview.Item("Column_Description", index11).Value = "Commentaire2"
        MyDatagridview.Item("Column_Liste", index11).Value = "Commentaire2"

        Dim index12 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index12).Value = "COMMENTAIRE3"
        MyDatagridview.Item("Column_Name", index12).Value = "ELEM_DEPART"
        MyDatagridview.Item("Column_Description", index12).Value = "Commentaire3"
        MyDatagridview.Item("Column_Liste", index12).Value = "Commentaire3"

        Dim index13 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index13).Value = "DESCRIPTION3"
        MyDatagridview.Item("Column_Name", index13).Value = "ELEM_DEPART"
        MyDatagridview.Item("Column_Description", index13).Value = "Description3"
        MyDatagridview.Item("Column_Liste", index13).Value = "Description3"

    End Sub

    ''' <summary>
    ''' Appends the mapping for cable-mark blocks; it is the only built-in list that reads a cabinet
    ''' (ARMOIRE to the Tenant field) and a breaker mark (DISJONCTEUR).
    ''' </summary>
    Public Sub Ajouter_datagridview_varible_bloc_DRANERO_Carnet_cables(ByRef MyDatagridview As DataGridView)

        ' Built-in mapping for blocks whose name contains "DRANERO_Repere_cable_T". DESCRIPTION
        ' and DESCRIPTION1 both feed the first description line, and COMMENTAIRE and COMMENTAIRE1
        ' both feed the first comment line.
        Dim index0 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index0).Value = "DISJONCTEUR"
        MyDatagridview.Item("Column_Name", index0).Value = "DRANERO_Repere_cable_T"
        MyDatagridview.Item("Column_Description", index0).Value = "Repère Disjoncteur"
        MyDatagridview.Item("Column_Liste", index0).Value = "Repère Disjoncteur"


        Dim index As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index).Value = "DESCRIPTION1"
        MyDatagridview.Item("Column_Name", index).Value = "DRANERO_Repere_cable_T"
        MyDatagridview.Item("Column_Description", index).Value = "Description"
        MyDatagridview.Item("Column_Liste", index).Value = "Description"

        Dim index2 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index2).Value = "DESCRIPTION2"
        MyDatagridview.Item("Column_Name", index2).Value = "DRANERO_Repere_cable_T"
        MyDatagridview.Item("Column_Description", index2).Value = "Description2"
        MyDatagridview.Item("Column_Liste", index2).Value = "Description2"

        Dim index3 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index3).Value = "ARMOIRE"
        MyDatagridview.Item("Column_Name", index3).Value = "DRANERO_Repere_cable_T"
        MyDatagridview.Item("Column_Description", index3).Value = "Nom de l'armoire"
        MyDatagridview.Item("Column_Liste", index3).Value = "Tenant"

        Dim index4 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index4).Value = "DESCRIPTION"
        MyDatagridview.Item("Column_Name", index4).Value = "DRANERO_Repere_cable_T"
        MyDatagridview.Item("Column_Description", index4).Value = "Description"
        MyDatagridview.Item("Column_Liste", index4).Value = "Description"

        Dim index5 As Integer = MyDatagridview.Rows.Add()
        ' Here the cable type tag is TYPE, while the schema mapping uses TYPE_CABLE for the same
        ' field.
        MyDatagridview.Item("Column_Attribut", index5).Value = "TYPE"
        MyDatagridview.Item("Column_Name", index5).Value = "DRANERO_Repere_cable_T"
        MyDatagridview.Item("Column_Description", index5).Value = "Type du câble"
        MyDatagridview.Item("Column_Liste", index5).Value = "Type de câble"


        Dim index6 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index6).Value = "CABLE"
        MyDatagridview.Item("Column_Name", index6).Value = "DRANERO_Repere_cable_T"
        MyDatagridview.Item("Column_Description", index6).Value = "Section du câble"
        MyDatagridview.Item("Column_Liste", index6).Value = "Section câble"

        Dim index7 As Integer = MyDatagridview.Rows.Add()
        ' REPERE is the cable mark for these blocks, and the same tag name is used in the
        ' schedule's row template.
        MyDatagridview.Item("Column_Attribut", index7).Value = "REPERE"
        MyDatagridview.Item("Column_Name", index7).Value = "DRANERO_Repere_cable_T"
        MyDatagridview.Item("Column_Description", index7).Value = "Repère du circuit"
        MyDatagridview.Item("Column_Liste", index7).Value = "Repère câble"

        Dim index8 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index8).Value = "PUISSANCE"
        MyDatagridview.Item("Column_Name", index8).Value = "DRANERO_Repere_cable_T"
        MyDatagridview.Item("Column_Description", index8).Value = "PUISSANCE"
        MyDatagridview.Item("Column_Liste", index8).Value = "Puissance"

        Dim index9 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index9).Value = "LONGUEUR"
        MyDatagridview.Item("Column_Name", index9).Value = "DRANERO_Repere_cable_T"
        MyDatagridview.Item("Column_Description", index9).Value = "LONGUEUR"
        MyDatagridview.Item("Column_Liste", index9).Value = "Longueur"

        Dim index11 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index11).Value = "COMMENTAIRE"
        MyDatagridview.Item("Column_Name", index11).Value = "DRANERO_Repere_cable_T"
        MyDatagridview.Item("Column_Description", index11).Value = "COMMENTAIRE"
        MyDatagridview.Item("Column_Liste", index11).Value = "Commentaire"

        Dim index10 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index10).Value = "COMMENTAIRE1"
        MyDatagridview.Item("Column_Name", index10).Value = "DRANERO_Repere_cable_T"
        MyDatagridview.Item("Column_Description", index10).Value = "COMMENTAIRE1"
        MyDatagridview.Item("Column_Liste", index10).Value = "Commentaire"

        Dim index12 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index12).Value = "COMMENTAIRE2"
        MyDatagridview.Item("Column_Name", index12).Value = "DRANERO_Repere_cable_T"
        MyDatagridview.Item("Column_Description", index12).Value = "Commentaire2"
        MyDatagridview.Item("Column_Liste", index12).Value = "Commentaire2"

        Dim index13 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index13).Value = "COMMENTAIRE3"
        MyDatagridview.Item("Column_Name", index13).Value = "DRANERO_Repere_cable_T"
        MyDatagridview.Item("Column_Description", index13).Value = "Commentaire3"
        MyDatagridview.Item("Column_Liste", index13).Value = "Commentaire3"

        Dim index14 As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", index14).Value = "DESCRIPTION3"
        MyDatagridview.Item("Column_Name", index14).Value = "DRANERO_Repere_cable_T"
        MyDatagridview.Item("Column_Description", index14).Value = "Description3"
        MyDatagridview.Item("Column_Liste", index14).Value = "Description3"


    End Sub

    Public Sub Creation_Carnet_cable(db As Database, ByRef DataGridView_Carnet_Cables As DataGridView, Bool_en_fonction_layer As Boolean, ByRef Liste_layer As CheckedListBox, Optional Bool_sans_repere_vide As Boolean = False)

        'Importer la liste des variables à récuperer dans les bloc.
        Dim My_form_selectionner_variable As New Form_Parametre_Carnet_cables
        ' The settings form is never shown; its DataGridView_Liste_variable only holds the
        ' mapping. The saved entry "CARNET-CABLES-MYBLOC" is loaded first and the two built-in
        ' lists are appended after it; since each attribute takes the first mapping row that fits,
        ' saved rows win over built-in ones for the same tag and block.
        Dim class_fichier_ini As New Class_Fichier_Ini
        class_fichier_ini.Function_Open_DATAGRDIVEIW_Fichier_INI_XML("CARNET-CABLES-MYBLOC", My_form_selectionner_variable.DataGridView_Liste_variable)
        Ajouter_datagridview_varible_bloc_DRANERO_Carnet_cables(My_form_selectionner_variable.DataGridView_Liste_variable)
        Ajouter_datagridview_varible_bloc_DRANERO_SCHEMA(My_form_selectionner_variable.DataGridView_Liste_variable)

        'Importer le module carnets de cables du dessin dans le datagridview (X,Y + liste des variables + couleur et calque )
        Importer_Datagrdiview_Carnet_cable(DataGridView_Carnet_Cables, db, My_form_selectionner_variable.DataGridView_Liste_variable, Bool_en_fonction_layer, Liste_layer, Bool_sans_repere_vide)

        ' Every empty cell outside checkbox columns becomes "", so later code can compare cells
        ' and call string methods without Nothing checks. Each cell advances the progress bar, so
        ' a 100-row, 12-column grid moves it 1200 times.
        For i = 0 To DataGridView_Carnet_Cables.RowCount - 1

            For j = 0 To DataGridView_Carnet_Cables.ColumnCount - 1
                Form_DRANERO_BrasaNix.Progress_Bar_UP()
                'remplir l'autre colonne en fonction du premier choix.
                If DataGridView_Carnet_Cables.Item(j, i).Value = Nothing Then

                    If DataGridView_Carnet_Cables.Columns(j).GetType.Name <> "DataGridViewCheckBoxColumn" Then

                        DataGridView_Carnet_Cables.Item(j, i).Value = ""

                    End If
                End If

            Next
        Next

        If Bool_en_fonction_layer = False Then
            'Si pas de carnets de structure
            If DataGridView_Carnet_Cables.RowCount = 0 Then
                ' The main form's flag is set before asking, so the question appears at most once
                ' while that flag stays True, whatever the answer.
                If Form_DRANERO_BrasaNix.bool_proposer_parmetrer_son_bloc = False Then
                    Form_DRANERO_BrasaNix.bool_proposer_parmetrer_son_bloc = True
                    If MsgBox(My.Resources.Resources.Aucun_bloc_repère_câble_n_a_ét, vbYesNo, "DRANERO BrasaNix") = vbYes Then

                        Dim My_Form_Parametre_Carnet_cables As New Form_Parametre_Carnet_cables
                        ' The settings form opens modally on its nomenclature tab so a custom
                        ' block can be mapped.
                        My_Form_Parametre_Carnet_cables.TabControl_DRANERO.SelectedTab = My_Form_Parametre_Carnet_cables.TabPage_Nomenclature

                        My_Form_Parametre_Carnet_cables.ShowDialog()
                    End If
                End If
            End If
        End If

        DataGridView_Carnet_Cables.AutoResizeColumns()

    End Sub

    'Insertion du carnet de cables en DWG depuis le premier formulaire.
    Public Sub Inserer_Carnet_cables_DWG(ByRef db As Database, ByRef Datagridview_Carnet_cables As DataGridView, ByRef str_bloc_insertion As String)

        ' Builds the schedule as a new block definition and hands its generated name back through
        ' str_bloc_insertion. No reference to the new block is placed here; the message only tells
        ' the user to pick a zone in the drawing.
        Dim Nom_bloc As String = ""
        Creation_Carnet_cables(db, Datagridview_Carnet_cables, Nom_bloc)

        MsgBox("Sélectionner une zone dans votre dessin, pour insérer le carnet de câbles", vbInformation, "DRANERO-BrasaNix")
        str_bloc_insertion = Nom_bloc

    End Sub

    ''Creer un nouveau carnet de cables au dernier bloc
    Public Sub Creation_Carnet_cables(ByRef db As Database, ByRef Datagridview_Carnet_cables As DataGridView, ByRef Str_nom_bloc As String)

        ' The title and row templates are copied in from the models file first, because
        ' Creation_DWG and its helpers look them up by name in the block table.
        Importatiion_BLoc_Modele_Carnet_cables(db)
        ' The name is computed before the definition exists, so it is one past the highest
        ' existing schedule number.
        Dim Str_Nouveau_nom_bloc As String = Nouveau_nom_bloc_dwg(db)
        Str_nom_bloc = Str_Nouveau_nom_bloc
        Using Class_DRANERO_Teigha_create_Carnet_cables As New Class_DRANERO_Teigha
            ' Heights in drawing units: the title takes 115 and each row 50, so row 0 sits at Y =
            ' -115, row 1 at -165 and row 2 at -215.
            Dim int_hauteur_titre As Double = 115
            Dim int_hauteur_ligne As Double = 50
            Creation_DWG(db, Datagridview_Carnet_cables, int_hauteur_titre, int_hauteur_ligne, Str_Nouveau_nom_bloc)
        End Using


    End Sub

    ''' <summary>
    ''' Creates a new block definition named Str_Nom_Bloc_DWG holding the title reference at the
    ''' origin and one row reference per grid row below it, all in one transaction committed at the
    ''' end.
    ''' </summary>
    Private Sub Creation_DWG(ByRef db As Database, ByRef DataGridView_Carnet_cables As DataGridView, int_hauteur_titre As Double, int_hauteur_ligne As Double, Str_Nom_Bloc_DWG As String)

        Using ta As Transaction = db.TransactionManager.StartTransaction()

            ' The block table is opened for write because a new record is added to it.
            Using b As BlockTable = CType(db.BlockTableId.GetObject(OpenMode.ForWrite, False, True), BlockTable)

                Using btr As New BlockTableRecord()

                    ' Adding a name that already exists would throw; the name passed here comes
                    ' from Nouveau_nom_bloc_dwg, which is above every existing schedule number.
                    btr.Name = Str_Nom_Bloc_DWG

                    'on inscrit le Bloc dans la table des blocs
                    Dim btrId As ObjectId = b.Add(btr)
                    ' The title goes in first at the origin; the rows start one title height below
                    ' it.
                    DWG_Insertion_Titre_Carnet_cables(db, btr)

                    Création__Carnet_cables_DWG_Insertion_Ligne_DWG(db, DataGridView_Carnet_cables, int_hauteur_titre, int_hauteur_ligne, "DRANERO_Carnet_cables_Description", btr)

                End Using
            End Using
            ta.Commit()

        End Using

    End Sub


    ''' <summary>
    ''' Appends one row-template reference to btr for each grid row, stacked downward, and writes
    ''' the row's values into its attributes by tag. The HANDLE attribute stores the source block's
    ''' handle, which MAJ_Carnet_cables_du_DWG later uses to find the matching grid row again.
    ''' </summary>
    Private Sub Création__Carnet_cables_DWG_Insertion_Ligne_DWG(ByRef db As Database, ByRef DataGridView_Carnet_cables As DataGridView, int_hauteur_titre As Double, int_hauteur_ligne As Double, str_Titre As String, ByRef btr As BlockTableRecord)
        Dim incrementation_ligne = 0

        For i = 0 To DataGridView_Carnet_cables.RowCount - 1
            Form_DRANERO_BrasaNix.Progress_Bar_UP()
            ' Cell values are read as strings; cells already normalised to "" by
            ' Creation_Carnet_cable stay empty.
            Dim Str_Handle As String = DataGridView_Carnet_cables.Item("Column_Handel", i).Value
            Dim Str_Repere As String = DataGridView_Carnet_cables.Item("Column_Reperer", i).Value
            Dim Str_Section As String = DataGridView_Carnet_cables.Item("Column_Section", i).Value
            Dim Str_Tenant As String = DataGridView_Carnet_cables.Item("Column_Armoire", i).Value
            Dim Str_Description As String = DataGridView_Carnet_cables.Item("Column_Description", i).Value
            ' The "#" line separators are dropped and the spaces around them kept, so "A # B" is
            ' written as "A  B".
            If Not Str_Description = vbNullString Then
                Str_Description = Str_Description.Replace("#", "")
            End If
            Dim Str_Type As String = DataGridView_Carnet_cables.Item("Column_Type", i).Value
            Dim Str_Longueur As String = DataGridView_Carnet_cables.Item("Column_Longueur", i).Value
            Dim Str_Puissance As String = DataGridView_Carnet_cables.Item("Column_Puissance", i).Value
            Dim Str_Repere_disjoncteur As String = DataGridView_Carnet_cables.Item("Column_Repere_disjoncteur", i).Value

            Try

                Using b As BlockTable = CType(db.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)


                    ' The lookup throws when the row template is missing; the Catch below then
                    ' skips this row.
                    Dim id_btr_modele As ObjectId = b.Item(str_Titre)

                    ' Row k is placed at Y = -title - k × row height; with 115 and 50 the fourth
                    ' row (k = 3) lands at -265.
                    Dim point_insertion As Point3d = New Point3d(0.0, -int_hauteur_titre - int_hauteur_ligne * incrementation_ligne, 0.0)

                    Using bloc As BlockReference = New BlockReference(point_insertion, id_btr_modele)
                        'On ajoute la nouvelle référence dans le bloc
                        Dim _IdBlocComptage = btr.AppendEntity(bloc)

                        Using class_DRANERO_teigha As New Class_DRANERO_Teigha
                            ' Actualisation_attribut is given the new reference's id before its
                            ' attributes are read below; the loop then sets only the tags it knows
                            ' and leaves the others as they are.
                            class_DRANERO_teigha.Actualisation_attribut(_IdBlocComptage)
                        End Using

                        ' The new reference is reopened for write by id so its attribute
                        ' references can be edited.
                        Using BlkRef As BlockReference = _IdBlocComptage.GetObject(OpenMode.ForWrite, False, True)


                            'Chercher l'attribut dans le symbole
                            For j As Integer = 0 To (BlkRef.AttributeCollection.Count - 1)
                                Using AttRef As AttributeReference = BlkRef.AttributeCollection.Item(j).GetObject(OpenMode.ForWrite, False, True)

                                    If AttRef.Tag = "HANDLE" Then
                                        AttRef.TextString = Str_Handle
                                    ElseIf AttRef.Tag = "REPERE" Then
                                        AttRef.TextString = Str_Repere
                                    ElseIf AttRef.Tag = "SECTION" Then
                                        AttRef.TextString = Str_Section
                                        ' Every tag except HANDLE and REPERE is realigned after
                                        ' its text changes, so the text is placed again according
                                        ' to its alignment.
                                        AttRef.AdjustAlignment(db)
                                    ElseIf AttRef.Tag = "TENANT" Then
                                        AttRef.TextString = Str_Tenant
                                        AttRef.AdjustAlignment(db)
                                    ElseIf AttRef.Tag = "DESCRIPTION" Then
                                        AttRef.TextString = Str_Description
                                        AttRef.AdjustAlignment(db)
                                    ElseIf AttRef.Tag = "TYPE_CABLE" Then
                                        AttRef.TextString = Str_Type
                                        AttRef.AdjustAlignment(db)
                                    ElseIf AttRef.Tag = "LONGUEUR" Then
                                        AttRef.TextString = Str_Longueur
                                        AttRef.AdjustAlignment(db)
                                    ElseIf AttRef.Tag = "PUISSANCE" Then
                                        AttRef.TextString = Str_Puissance
                                        AttRef.AdjustAlignment(db)
                                    ElseIf AttRef.Tag = "DISJONCTEUR" Then
                                        AttRef.TextString = Str_Repere_disjoncteur
                                        AttRef.AdjustAlignment(db)
                                    End If

                                End Using

                            Next
                        End Using

                    End Using

                End Using
            Catch

            End Try
            ' The offset advances even when the row failed and was skipped, so a failed row leaves
            ' an empty slot in the stack.
            incrementation_ligne = incrementation_ligne + 1
        Next


    End Sub

    Public Function Bool_verifier_presence_carnet_cables(db As Database) As Boolean

        ' True as soon as any schedule block holds a row reference of the template
        ' "DRANERO_Carnet_cables_Description".
        Dim bool_carnet_cables As Boolean = False

        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using t As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForWrite)

                For Each id As ObjectId In t
                    Form_DRANERO_BrasaNix.Progress_Bar_UP()
                    Using btr As BlockTableRecord = DirectCast(ta.GetObject(id, OpenMode.ForWrite), BlockTableRecord)

                        ' Only definitions whose name contains the schedule prefix are searched,
                        ' and inside each one only block references are examined.
                        Dim int_caractere_verifier As Integer = InStr(btr.Name, "DRANERO_CARNET_CABLES_")
                        If int_caractere_verifier Then


                            Using btr1 As BlockTableRecord = DirectCast(ta.GetObject(id, OpenMode.ForWrite), BlockTableRecord)

                                For Each id1 As ObjectId In btr1
                                    Try
                                        Using obj As DBObject = ta.GetObject(id1, OpenMode.ForWrite, False, True)

                                            Dim TYP As String = ""
                                            Try
                                                TYP = obj.GetType.Name
                                            Catch
                                            End Try

                                            If TYP = "BlockReference" Then
                                                Using bloc = CType(obj, BlockReference)
                                                    Dim name_block As String = ""
                                                    ' Dynamic block references are compared by their
                                                    ' real definition name, fetched through
                                                    ' Str_True_Name_Bloc_Dynamique, rather than by the
                                                    ' name the reference reports.
                                                    If bloc.IsDynamicBlock Then
                                                        Using class_teigha As New Class_DRANERO_Teigha
                                                            name_block = class_teigha.Str_True_Name_Bloc_Dynamique(ta, bloc)
                                                        End Using
                                                    Else
                                                        name_block = bloc.Name
                                                    End If
                                                    If name_block = "DRANERO_Carnet_cables_Description" Then
                                                        bool_carnet_cables = True
                                                        ' The GoTo leaves every loop at the first match; the
                                                        ' Using blocks still dispose what they opened, and
                                                        ' Commit is not reached.
                                                        GoTo Exit_loop

                                                    End If
                                                End Using
                                            End If

                                        End Using
                                    Catch

                                    End Try
                                Next

                            End Using
                        End If
                    End Using

                Next
            End Using
            ta.Commit()
        End Using
Exit_loop:

        Return bool_carnet_cables

    End Function

    ''' <summary>
    ''' Fonction pour mettre le carnet de cèble à jour depuis la datagridview.
    ''' </summary>
    ''' <param name="db"></param>
    ''' <param name="Datagridview_carnet_cables"></param>
    Public Sub MAJ_Carnet_cables_du_DWG(ByRef db As Database, Datagridview_carnet_cables As DataGridView)


        ' Set as soon as any row reference is found, whether or not its handle matched a grid row;
        ' it only chooses the final message.
        Dim bool_carnet_exist As Boolean = False

        Dim int_cables_a_traiter As Integer = 0
        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using t As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForWrite)

                For Each id As ObjectId In t
                    Form_DRANERO_BrasaNix.Progress_Bar_UP()
                    Using btr As BlockTableRecord = DirectCast(ta.GetObject(id, OpenMode.ForWrite), BlockTableRecord)

                        Dim int_caractere_verifier As Integer = InStr(btr.Name, "DRANERO_CARNET_CABLES_")
                        If int_caractere_verifier Then


                            Using btr1 As BlockTableRecord = DirectCast(ta.GetObject(id, OpenMode.ForWrite), BlockTableRecord)

                                For Each id1 As ObjectId In btr1
                                    Try

                                        Using obj As DBObject = ta.GetObject(id1, OpenMode.ForWrite, False, True)

                                            Dim TYP As String = ""
                                            Try
                                                TYP = obj.GetType.Name
                                            Catch
                                            End Try

                                            If TYP = "BlockReference" Then
                                                Using bloc = CType(obj, BlockReference)
                                                    Dim name_block As String = ""
                                                    If bloc.IsDynamicBlock Then
                                                        Using class_teigha As New Class_DRANERO_Teigha
                                                            name_block = class_teigha.Str_True_Name_Bloc_Dynamique(ta, bloc)
                                                        End Using
                                                    Else
                                                        name_block = bloc.Name
                                                    End If
                                                    If name_block = "DRANERO_Carnet_cables_Description" Then
                                                        bool_carnet_exist = True

                                                        ' The reference is reopened for write through its
                                                        ' own id so its attributes can be rewritten.
                                                        Dim idBase As ObjectId = CType(obj, BlockReference).ObjectId

                                                        Using composite_block = CType(idBase.GetObject(OpenMode.ForWrite, False, True), BlockReference)

                                                            'Trouver l'handle de l'objet
                                                            Dim Str_Handle As String = ""

                                                            ' The HANDLE attribute links this schedule row to a
                                                            ' cable block; its text is the key searched in
                                                            ' Column_Handel.
                                                            For j As Integer = 0 To (composite_block.AttributeCollection.Count - 1)
                                                                Using AttRef As AttributeReference = composite_block.AttributeCollection.Item(j).GetObject(OpenMode.ForWrite, False, True)

                                                                    If AttRef.Tag = "HANDLE" Then
                                                                        Str_Handle = AttRef.TextString

                                                                        Exit For
                                                                    End If

                                                                End Using

                                                            Next
                                                            ' These stay "" unless a grid row has the same
                                                            ' handle, so a schedule row whose cable is no longer
                                                            ' in the grid has every written field emptied while
                                                            ' its HANDLE is kept.
                                                            Dim Str_Repere As String = ""
                                                            Dim Str_Section As String = ""
                                                            Dim Str_Tenant As String = ""
                                                            Dim Str_Description As String = ""
                                                            Dim Str_Type As String = ""
                                                            Dim Str_Longueur As String = ""
                                                            Dim Str_Puissance As String = ""
                                                            Dim Str_Repere_disjoncteur As String = ""

                                                            For i = 0 To Datagridview_carnet_cables.RowCount - 1

                                                                ' The first grid row with that handle supplies the
                                                                ' values; "#" separators are removed from the
                                                                ' description as when the schedule was first built.
                                                                If Datagridview_carnet_cables.Item("Column_Handel", i).Value = Str_Handle Then

                                                                    Str_Handle = Datagridview_carnet_cables.Item("Column_Handel", i).Value
                                                                    Str_Repere = Datagridview_carnet_cables.Item("Column_Reperer", i).Value
                                                                    Str_Section = Datagridview_carnet_cables.Item("Column_Section", i).Value
                                                                    Str_Tenant = Datagridview_carnet_cables.Item("Column_Armoire", i).Value
                                                                    Str_Description = Datagridview_carnet_cables.Item("Column_Description", i).Value
                                                                    If Not Str_Description = vbNullString Then
                                                                        Str_Description = Str_Description.Replace("#", "")
                                                                    End If
                                                                    Str_Type = Datagridview_carnet_cables.Item("Column_Type", i).Value
                                                                    Str_Longueur = Datagridview_carnet_cables.Item("Column_Longueur", i).Value
                                                                    Str_Puissance = Datagridview_carnet_cables.Item("Column_Puissance", i).Value
                                                                    Str_Repere_disjoncteur = Datagridview_carnet_cables.Item("Column_Repere_disjoncteur", i).Value
                                                                    Exit For
                                                                End If
                                                            Next

                                                            'Chercher l'attribut dans le symbole
                                                            For j As Integer = 0 To (composite_block.AttributeCollection.Count - 1)
                                                                Using AttRef As AttributeReference = composite_block.AttributeCollection.Item(j).GetObject(OpenMode.ForWrite, False, True)


                                                                    ' Same tag-to-field mapping as
                                                                    ' Création__Carnet_cables_DWG_Insertion_Ligne_DWG,
                                                                    ' except HANDLE, which is read above and never
                                                                    ' rewritten.
                                                                    If AttRef.Tag = "REPERE" Then
                                                                        AttRef.TextString = Str_Repere
                                                                    ElseIf AttRef.Tag = "SECTION" Then
                                                                        AttRef.TextString = Str_Section
                                                                        AttRef.AdjustAlignment(db)
                                                                    ElseIf AttRef.Tag = "TENANT" Then
                                                                        AttRef.TextString = Str_Tenant
                                                                        AttRef.AdjustAlignment(db)
                                                                    ElseIf AttRef.Tag = "DESCRIPTION" Then
                                                                        AttRef.TextString = Str_Description
                                                                        AttRef.AdjustAlignment(db)
                                                                    ElseIf AttRef.Tag = "TYPE_CABLE" Then
                                                                        AttRef.TextString = Str_Type
                                                                        AttRef.AdjustAlignment(db)
                                                                    ElseIf AttRef.Tag = "LONGUEUR" Then
                                                                        AttRef.TextString = Str_Longueur
                                                                        AttRef.AdjustAlignment(db)
                                                                    ElseIf AttRef.Tag = "PUISSANCE" Then
                                                                        AttRef.TextString = Str_Puissance
                                                                        AttRef.AdjustAlignment(db)
                                                                    ElseIf AttRef.Tag = "DISJONCTEUR" Then
                                                                        AttRef.TextString = Str_Repere_disjoncteur
                                                                        AttRef.AdjustAlignment(db)
                                                                    End If

                                                                End Using

                                                            Next
                                                        End Using


                                                    End If
                                                End Using
                                            End If

                                        End Using
                                    Catch

                                    End Try
                                Next

                            End Using
                        End If
                    End Using

                Next
            End Using
            ' One commit covers every rewritten row in every schedule definition, so all updates
            ' land together.
            ta.Commit()
        End Using

        If bool_carnet_exist = False Then
            MsgBox("Bloc carnet de câbles introuvable", vbInformation, "DRANERO BrasaNix")
        Else
            MsgBox("Mise à jour effectuée, merci de régénérer le plan pour constater des modifications", vbInformation, "DRANERO BrasaNix")
        End If

    End Sub

    ''' <summary>
    ''' Appends one reference to the title template at the origin of btr. If the template is not in
    ''' the block table the lookup throws and the Catch leaves the schedule without a title.
    ''' </summary>
    Private Sub DWG_Insertion_Titre_Carnet_cables(ByRef db As Database, btr As BlockTableRecord)

        Dim str_a_inserer As String = "DRANERO_Carnet_cables_Titre"
        Try
            Using b As BlockTable = CType(db.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)


                Dim id_btr_modele As ObjectId = b.Item(str_a_inserer)

                Dim point_insertion As Point3d = New Point3d(0.0, 0.0, 0.0)
                Dim displacementMatrix As Matrix3d = Matrix3d.Displacement(point_insertion.GetAsVector())

                Using bloc As BlockReference = New BlockReference(point_insertion, id_btr_modele)
                    'On ajoute la nouvelle référence dans le bloc
                    btr.AppendEntity(bloc)


                End Using

            End Using
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Returns the next free schedule name. With _2 and _5 present it returns
    ''' DRANERO_CARNET_CABLES_6, and with none it returns DRANERO_CARNET_CABLES_1.
    ''' </summary>
    Private Function Nouveau_nom_bloc_dwg(ByRef db As Database) As String

        Dim nouveau_nom_bloc As String = ""
        Dim index_max As Integer = 0

        Using ta As Transaction = db.TransactionManager.StartTransaction()
            Using t As BlockTable = ta.GetObject(db.BlockTableId, OpenMode.ForRead)

                For Each id As ObjectId In t

                    Using btr As BlockTableRecord = DirectCast(ta.GetObject(id, OpenMode.ForRead), BlockTableRecord)

                        ' InStr finds the prefix anywhere in the name and Replace removes it
                        ' wherever it is, so text before the prefix stays in front of the number
                        ' and Val then reads the rest as 0.
                        Dim int_caractere_verifier As Integer = InStr(btr.Name, "DRANERO_CARNET_CABLES_")
                        If int_caractere_verifier Then
                            ' What is left after removing the prefix is read as a number by Val, so
                            ' a name whose rest is not numeric counts as 0.
                            Dim int_caractere_verifier2 As Integer = Val(Replace(btr.Name, "DRANERO_CARNET_CABLES_", ""))
                            If int_caractere_verifier2 > index_max Then
                                index_max = int_caractere_verifier2
                            End If
                        End If

                    End Using

                Next
            End Using
        End Using

        ' The number is added before concatenation, so an index_max of 5 gives the suffix 6.
        nouveau_nom_bloc = "DRANERO_CARNET_CABLES_" & index_max + 1

        Return nouveau_nom_bloc

    End Function

    ''' <summary>
    ''' Opens the models drawing given by Path_MES_MODELS into a separate Database and copies the
    ''' title and row templates into db under their own names, so later lookups by those names find
    ''' them. The side database is disposed when the Using ends.
    ''' </summary>
    Private Sub Importatiion_BLoc_Modele_Carnet_cables(ByRef db As Database)
        Dim class_DRANERO_brasaNix As New Class_Logiciel_DRANERO_Brasanix
        'Insertion du bloc carnet de cables modèle.
        Using db_source As New Database(False, False)
            Form_DRANERO_BrasaNix.Progress_Bar_UP()
            ' The file is opened read-only with full sharing, so another process holding it open
            ' does not block the read.
            db_source.ReadDwgFile(class_DRANERO_brasaNix.Path_MES_MODELS(), FileOpenMode.OpenForReadAndAllShare, False, System.String.Empty, False)
            db.Insert("DRANERO_Carnet_cables_Titre", "DRANERO_Carnet_cables_Titre", db_source, True)
            db.Insert("DRANERO_Carnet_cables_Description", "DRANERO_Carnet_cables_Description", db_source, True)
        End Using

    End Sub

    'Fonction qui permet d'importer le module carnet cables dans la datagridview_Carnet_cable, c'est le module mere de travail.
    Private Sub Importer_Datagrdiview_Carnet_cable(ByRef DataGridView_Carnet_Cables As DataGridView, database As Database, ByRef DataGridView_Liste_variable As DataGridView, Bool_en_fonction_layer As Boolean, ByRef Liste_layer As CheckedListBox, Optional Bool_sans_repere_vide As Boolean = False)
        ' Only model space is scanned; references placed in paper space or nested inside other
        ' blocks are not imported.
        Using AcTrans As Transaction = database.TransactionManager.StartTransaction()
            Using AcBlkTblMdlSpc As BlockTable = database.BlockTableId.GetObject(OpenMode.ForRead)

                Using BlkTblRec As BlockTableRecord = AcTrans.GetObject(AcBlkTblMdlSpc(BlockTableRecord.ModelSpace), OpenMode.ForRead)
                    For Each ObjId As ObjectId In BlkTblRec
                        Form_DRANERO_BrasaNix.Progress_Bar_UP()
                        ' Each entity is handled in its own Try, so a reference that cannot be
                        ' opened or imported is skipped without ending the scan.
                        Try
                            Using obj As DBObject = AcTrans.GetObject(ObjId, OpenMode.ForRead, False, True)

                                Dim TYP As String = ""
                                Try
                                    TYP = obj.GetType.Name
                                Catch
                                End Try

                                If TYP = "BlockReference" Then
                                    Using blk As BlockReference = CType(obj, BlockReference)

                                        Dim bool_trouver_layer As Boolean = True
                                        ' With the layer filter on, the reference's layer must
                                        ' equal one of the checked names exactly; without it every
                                        ' layer passes.
                                        If Bool_en_fonction_layer Then
                                            Dim Layer_tmp As String = blk.Layer
                                            bool_trouver_layer = False

                                            For j = 0 To Liste_layer.CheckedItems.Count - 1
                                                If Layer_tmp = Liste_layer.CheckedItems.Item(j).ToString Then
                                                    bool_trouver_layer = True
                                                    Exit For
                                                End If
                                            Next
                                        End If

                                        If bool_trouver_layer Then

                                            Dim name_block As String = ""
                                            ' Dynamic references are resolved to their real
                                            ' definition name so the mapping fragments are
                                            ' compared with that name rather than with the name
                                            ' the reference reports.
                                            If Not blk.IsDynamicBlock Then
                                                name_block = blk.Name
                                            Else
                                                Using class_teigha As New Class_DRANERO_Teigha
                                                    name_block = class_teigha.Str_True_Name_Bloc_Dynamique(AcTrans, blk)
                                                End Using
                                            End If

                                            ' A reference qualifies when its name contains the
                                            ' Column_Name fragment of any mapping row, so
                                            ' "X_ELEM_DEPART_2" matches "ELEM_DEPART". It is
                                            ' imported once, at the first matching row, and
                                            ' Importer_Attribut_dans_datagridview then applies all
                                            ' mapping rows itself.
                                            For i = 0 To DataGridView_Liste_variable.RowCount - 1
                                                Dim Str_Name_bloc_dranero As String = DataGridView_Liste_variable.Item("Column_Name", i).Value
                                                Dim int_similariter As Integer
                                                int_similariter = InStr(name_block, Str_Name_bloc_dranero)
                                                If int_similariter > 0 Then
                                                    Importer_Attribut_dans_datagridview(ObjId, DataGridView_Carnet_Cables, DataGridView_Liste_variable, name_block, Bool_sans_repere_vide)
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End Using
                                End If

                            End Using
                        Catch
                            'bloc non trouver on passe au suivant
                        End Try


                    Next
                End Using


            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Maps English field labels to the French labels the import and save code test: "Mark cable"
    ''' gives "Repère câble" and "Taking" gives "Tenant". Any other text, French labels included,
    ''' comes back unchanged, so saved mappings in either language select the same columns.
    ''' </summary>
    Private Function Traduction_equivalence_dranero(str_texte As String) As String
        Dim str_tmp As String = str_texte
        If str_texte = "Mark cable" Then
            str_tmp = "Repère câble"
        ElseIf str_texte = "Section cable" Then
            str_tmp = "Section câble"
        ElseIf str_texte = "Cable type" Then
            str_tmp = "Type de câble"
        ElseIf str_texte = "Taking" Then
            str_tmp = "Tenant"
        ElseIf str_texte = "Description" Then
            str_tmp = "Description"
        ElseIf str_texte = "Description2" Then
            str_tmp = "Description2"
        ElseIf str_texte = "Description3" Then
            str_tmp = "Description3"
        End If

        Return str_tmp
    End Function


    'Fonction qui permet d'importer les attribut dans le DWG dans le datagridview Carnet de cables
    Private Sub Importer_Attribut_dans_datagridview(ByRef id As ObjectId, ByRef DataGridView_Carnet_Cables As DataGridView, ByRef DataGridView_Liste_variable As DataGridView, Str_Name_bloc As String, Optional Bool_sans_repere_vide As Boolean = False)

        ' Opened with openErased False, so an erased reference throws here and the caller's Catch
        ' skips it.
        Using acBlkRef As BlockReference = id.GetObject(OpenMode.ForRead, False, True)

            ' With Bool_sans_repere_vide a first pass decides whether to import at all: a
            ' reference with no attributes is skipped, and so is one whose attribute mapped to
            ' "Repère câble" holds empty text. A reference with no attribute mapped to the mark is
            ' still imported.
            If Bool_sans_repere_vide Then
                If acBlkRef.AttributeCollection.Count - 1 = -1 Then
                    Exit Sub
                Else
                    'verifier si on doit reperer ce cable(reperage vide)
                    For i = 0 To acBlkRef.AttributeCollection.Count - 1
                        Using AttRef As AttributeReference = acBlkRef.AttributeCollection.Item(i).GetObject(OpenMode.ForRead, False, True)
                            For j = 0 To DataGridView_Liste_variable.RowCount - 1
                                Dim Str_Name_bloc_dranero As String = DataGridView_Liste_variable.Item("Column_Name", j).Value

                                Dim Str_Atributes_dranero As String = DataGridView_Liste_variable.Item("Column_Attribut", j).Value

                                Dim Str_Liste_dranero As String = DataGridView_Liste_variable.Item("Column_Liste", j).Value
                                Str_Liste_dranero = Traduction_equivalence_dranero(Str_Liste_dranero)
                                Dim int_similariter = InStr(Str_Name_bloc, Str_Name_bloc_dranero)
                                ' As in the main pass below, each attribute uses only the first
                                ' mapping row whose tag equals it and whose block fragment occurs
                                ' in the block name.
                                If AttRef.Tag = Str_Atributes_dranero And int_similariter > 0 Then
                                    Dim Str_Repere_verification As String = AttRef.TextString
                                    If Str_Repere_verification = Nothing Then
                                        Str_Repere_verification = ""
                                    End If
                                    If Str_Liste_dranero = "Repère câble" Then
                                        If Str_Repere_verification = "" Then
                                            Exit Sub
                                        End If
                                    End If
                                    Exit For
                                End If

                            Next
                        End Using
                    Next
                End If
            End If

            ' The row is added only after the skip test, so a skipped block leaves no row in the
            ' grid.
            Dim index As Integer = DataGridView_Carnet_Cables.Rows.Add()
            ' This handle text is the key later compared with obj.Handle.ToString when saving
            ' back, so both sides come from Handle.ToString.
            DataGridView_Carnet_Cables.Item("Column_Handel", index).Value = id.Handle.ToString
            ' Insertion X and Y are rounded to 4 decimals; these are the columns the X and Y sort
            ' options use when numbering.
            DataGridView_Carnet_Cables.Item("Column_X", index).Value = Math.Round(acBlkRef.Position.Coordinate(0), 4)
            DataGridView_Carnet_Cables.Item("Column_Y", index).Value = Math.Round(acBlkRef.Position.Coordinate(1), 4)
            DataGridView_Carnet_Cables.Item("Column_Calque", index).Value = acBlkRef.Layer.ToString
            DataGridView_Carnet_Cables.Item("Column_Couleur", index).Value = acBlkRef.ColorIndex.ToString

            Dim My_class_fichier_ini As New Class_Fichier_Ini

            For i = 0 To acBlkRef.AttributeCollection.Count - 1

                Using AttRef As AttributeReference = acBlkRef.AttributeCollection.Item(i).GetObject(OpenMode.ForRead, False, True)

                    For j = 0 To DataGridView_Liste_variable.RowCount - 1
                        Dim Str_Name_bloc_dranero As String = DataGridView_Liste_variable.Item("Column_Name", j).Value

                        Dim Str_Atributes_dranero As String = DataGridView_Liste_variable.Item("Column_Attribut", j).Value

                        Dim Str_Liste_dranero As String = DataGridView_Liste_variable.Item("Column_Liste", j).Value
                        Str_Liste_dranero = Traduction_equivalence_dranero(Str_Liste_dranero)

                        Dim int_similariter = InStr(Str_Name_bloc, Str_Name_bloc_dranero)
                        If AttRef.Tag = Str_Atributes_dranero And int_similariter > 0 Then
                            Dim Str_Repere_verification As String = AttRef.TextString
                            If Str_Repere_verification = Nothing Then
                                Str_Repere_verification = ""
                            End If
                            If Str_Liste_dranero = "Repère câble" Then
                                DataGridView_Carnet_Cables.Item("Column_Reperer", index).Style.BackColor = Color.White
                                DataGridView_Carnet_Cables.Item("Column_Reperer", index).Value = Str_Repere_verification
                            ElseIf Str_Liste_dranero = "Section câble" Then
                                DataGridView_Carnet_Cables.Item("Column_Section", index).Style.BackColor = Color.White
                                DataGridView_Carnet_Cables.Item("Column_Section", index).Value = Str_Repere_verification
                            ElseIf Str_Liste_dranero = "Type de câble" Then
                                DataGridView_Carnet_Cables.Item("Column_Type", index).Style.BackColor = Color.White
                                DataGridView_Carnet_Cables.Item("Column_Type", index).Value = Str_Repere_verification
                            ElseIf Str_Liste_dranero = "Tenant" Then
                                DataGridView_Carnet_Cables.Item("Column_Armoire", index).Style.BackColor = Color.White
                                DataGridView_Carnet_Cables.Item("Column_Armoire", index).Value = Str_Repere_verification
                            ElseIf Str_Liste_dranero = "Repère Disjoncteur" Then
                                DataGridView_Carnet_Cables.Item("Column_Repere_disjoncteur", index).Style.BackColor = Color.White
                                DataGridView_Carnet_Cables.Item("Column_Repere_disjoncteur", index).Value = Str_Repere_verification
                            ElseIf Str_Liste_dranero = "Description" Then
                                DataGridView_Carnet_Cables.Item("Column_Description", index).Style.BackColor = Color.White
                                ' The first description line is put in front of what the cell
                                ' holds, and the second and third are added after it with " # ",
                                ' so the order of attributes does not matter: DESCRIPTION2 "B"
                                ' read first gives " # B", then DESCRIPTION "A" gives "A # B".
                                ' MText paragraph breaks "\P" inside the first line also become "
                                ' # ".
                                DataGridView_Carnet_Cables.Item("Column_Description", index).Value = Replace(Str_Repere_verification, "\P", " # ") & DataGridView_Carnet_Cables.Item("Column_Description", index).Value
                            ElseIf Str_Liste_dranero = "Description2" Then
                                DataGridView_Carnet_Cables.Item("Column_Description", index).Value = DataGridView_Carnet_Cables.Item("Column_Description", index).Value & " # " & Str_Repere_verification
                            ElseIf Str_Liste_dranero = "Description3" Then
                                DataGridView_Carnet_Cables.Item("Column_Description", index).Value = DataGridView_Carnet_Cables.Item("Column_Description", index).Value & " # " & Str_Repere_verification
                            ElseIf Str_Liste_dranero = "Longueur" Then
                                DataGridView_Carnet_Cables.Item("Column_Longueur", index).Style.BackColor = Color.White
                                DataGridView_Carnet_Cables.Item("Column_Longueur", index).Value = Str_Repere_verification
                            ElseIf Str_Liste_dranero = "Puissance" Then
                                DataGridView_Carnet_Cables.Item("Column_Puissance", index).Style.BackColor = Color.White
                                DataGridView_Carnet_Cables.Item("Column_Puissance", index).Value = Str_Repere_verification
                            ElseIf Str_Liste_dranero = "Commentaire" Then
                                DataGridView_Carnet_Cables.Item("Column_Commentaire", index).Style.BackColor = Color.White
                                ' Comments follow the same rule as descriptions: the first line is
                                ' prepended, the second and third are appended with " # ", and
                                ' "\P" becomes " # ".
                                DataGridView_Carnet_Cables.Item("Column_Commentaire", index).Value = Replace(Str_Repere_verification, "\P", " # ") & DataGridView_Carnet_Cables.Item("Column_Commentaire", index).Value
                            ElseIf Str_Liste_dranero = "Commentaire2" Then
                                DataGridView_Carnet_Cables.Item("Column_Commentaire", index).Value = DataGridView_Carnet_Cables.Item("Column_Commentaire", index).Value & " # " & Str_Repere_verification
                            ElseIf Str_Liste_dranero = "Commentaire3" Then
                                DataGridView_Carnet_Cables.Item("Column_Commentaire", index).Value = DataGridView_Carnet_Cables.Item("Column_Commentaire", index).Value & " # " & Str_Repere_verification
                            ElseIf Str_Liste_dranero = "DRANERO-Texte1" Then

                            ElseIf Str_Liste_dranero = "DRANERO-Texte2" Then

                            ElseIf Str_Liste_dranero = "DRANERO-Texte3" Then

                            ElseIf Str_Liste_dranero = "DRANERO-Texte4" Then

                            End If

                            Exit For
                        End If

                    Next

                End Using

            Next

        End Using

    End Sub

    ''' <summary>
    ''' Copies the chosen fields from the first visible reference row whose mark and tenant match
    ''' row Int_row_a_importer, comparing without case. The row's status cell is reset to white and
    ''' empty first; if no reference row matches, nothing else changes. With
    ''' bool_ne_pas_tenir_compte_tenant only the marks are compared.
    ''' </summary>
    Public Sub Importations_valeur_dans_Datagridview_carnet(Int_row_a_importer As Integer, ByRef Datagridview_a_verifier As DataGridView, Datagridview_modele As DataGridView, ByRef bool_import_description As Boolean, ByRef bool_import_type_cable As Boolean, ByRef bool_import_section_cable As Boolean, ByRef bool_import_puissance As Boolean, ByRef bool_import_longueurs As Boolean, ByRef bool_import_commentaire As Boolean, bool_import_repere_disjoncteur As Boolean, bool_ne_pas_tenir_compte_tenant As Boolean)
        Dim i As Integer = Int_row_a_importer

        Dim Str_repere_de_verification As String = Datagridview_a_verifier.Item("Column_Reperer", i).Value

        If Str_repere_de_verification = Nothing Then
            Str_repere_de_verification = ""
        End If
        Dim Str_tenant_de_verification As String = Datagridview_a_verifier.Item("Column_Armoire", i).Value
        If Str_tenant_de_verification = Nothing Then
            Str_tenant_de_verification = ""
        End If
        Datagridview_a_verifier.Item("Column_Vérification", i).Style.BackColor = Color.White
        Datagridview_a_verifier.Item("Column_Vérification", i).Value = ""


        Dim bool_trouver As Boolean = False
        For j = 0 To Datagridview_modele.RowCount - 1
            ' Reference rows hidden by the tenant filter are left out.
            If Not Datagridview_modele.Rows(j).Visible Then Continue For

            Dim Str_Reperage_modele As String = Datagridview_modele.Item("Column_Reperer", j).Value
            Dim Str_tenant_modele As String = Datagridview_modele.Item("Column_Armoire", j).Value
            If Str_Reperage_modele = Nothing Then
                Str_Reperage_modele = ""
            End If
            If Str_tenant_modele = Nothing Then
                Str_tenant_modele = ""
            End If

            If bool_ne_pas_tenir_compte_tenant = True Then
                Str_tenant_de_verification = ""
                Str_tenant_modele = ""
            End If

            ' Mark and tenant are joined and compared upper-cased, so mark "a1" with tenant "t2"
            ' matches "A1" with "T2".
            If Str_repere_de_verification.ToUpper + Str_tenant_de_verification.ToUpper = Str_Reperage_modele.ToUpper + Str_tenant_modele.ToUpper Then
                bool_trouver = True
                'Vérifier la section
                If bool_import_section_cable Then
                    Datagridview_a_verifier.Item("Column_Section", i).Value = Datagridview_modele.Item("Column_Section", j).Value
                End If

                'Vérifier le type de cable
                If bool_import_type_cable Then
                    Datagridview_a_verifier.Item("Column_Type", i).Value = Datagridview_modele.Item("Column_Type", j).Value
                End If

                'Vérification déscription
                If bool_import_description Then
                    Datagridview_a_verifier.Item("Column_Description", i).Value = Datagridview_modele.Item("Column_Description", j).Value
                End If

                'Importer Longueur
                If bool_import_longueurs Then
                    Datagridview_a_verifier.Item("Column_Longueur", i).Value = Datagridview_modele.Item("Column_Longueur", j).Value
                End If

                'Importer Puissance
                If bool_import_puissance Then
                    Datagridview_a_verifier.Item("Column_Puissance", i).Value = Datagridview_modele.Item("Column_Puissance", j).Value
                End If

                'Importer Commentaire
                If bool_import_commentaire Then
                    Datagridview_a_verifier.Item("Column_Commentaire", i).Value = Datagridview_modele.Item("Column_Commentaire", j).Value
                End If

                'Verifier Repérage des disjoncteurs
                If bool_import_repere_disjoncteur Then
                    Datagridview_a_verifier.Item("Column_Repere_disjoncteur", i).Value = Datagridview_modele.Item("Column_Repere_disjoncteur", j).Value
                End If

                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fonction permettant de vérifier le carnet de cable
    ''' </summary>
    ''' <param name="Datagridview_a_verifier"></param>
    ''' <param name="Datagridview_modele"></param>
    ''' <param name="bool_verif_description"></param>
    ''' <param name="bool_verif_type_cable"></param>
    ''' <param name="bool_verif_section_cable"></param>
    Public Sub Verification_Datagridview_carnet(Datagridview_a_verifier As DataGridView, Datagridview_modele As DataGridView, ByRef bool_verif_description As Boolean, ByRef bool_verif_type_cable As Boolean, ByRef bool_verif_section_cable As Boolean, ByRef bool_verif_puissance As Boolean, ByRef bool_verif_longueur As Boolean, ByRef bool_verif_commentaire As Boolean, Bool_ne_pas_tenir_compte_tenant As Boolean, Bool_Verifier_disjoncteur_repere As Boolean, Optional int_row_modifier As Integer = -1)

        ' A row index other than -1 limits the check to that row: the loop counter is set to it on
        ' the first pass and the loop is left after it, so int_row_modifier = 4 checks only row 4.
        Dim bool_modifier_en_ligne As Boolean = False
        If Not int_row_modifier = -1 Then
            bool_modifier_en_ligne = True
        End If

        For i = 0 To Datagridview_a_verifier.RowCount - 1
            If bool_modifier_en_ligne Then
                i = int_row_modifier
            End If
            Dim Str_repere_de_verification As String = Datagridview_a_verifier.Item("Column_Reperer", i).Value

            If Str_repere_de_verification = Nothing Then
                Str_repere_de_verification = ""
            End If
            Dim Str_tenant_de_verification As String = Datagridview_a_verifier.Item("Column_Armoire", i).Value
            If Str_tenant_de_verification = Nothing Then
                Str_tenant_de_verification = ""
            End If
            ' The status cell starts each check white and empty; later steps colour it and append
            ' messages, and the final colour depends on whether it is still white.
            Datagridview_a_verifier.Item("Column_Vérification", i).Style.BackColor = Color.White
            Datagridview_a_verifier.Item("Column_Vérification", i).Value = ""


            Dim bool_trouver As Boolean = False
            For j = 0 To Datagridview_modele.RowCount - 1
                ' Reference rows hidden by the tenant filter are left out.
                If Not Datagridview_modele.Rows(j).Visible Then Continue For

                Dim Str_Reperage_modele As String = Datagridview_modele.Item("Column_Reperer", j).Value
                Dim Str_tenant_modele As String = Datagridview_modele.Item("Column_Armoire", j).Value
                If Str_Reperage_modele = Nothing Then
                    Str_Reperage_modele = ""
                End If
                If Str_tenant_modele = Nothing Then
                    Str_tenant_modele = ""
                End If

                ' Ignoring the tenant blanks both sides, so matching uses the mark alone; only the
                ' first matching visible reference row is compared.
                If Bool_ne_pas_tenir_compte_tenant = True Then
                    Str_tenant_de_verification = ""
                    Str_tenant_modele = ""
                End If

                If Str_repere_de_verification.ToUpper + Str_tenant_de_verification.ToUpper = Str_Reperage_modele.ToUpper + Str_tenant_modele.ToUpper Then
                    bool_trouver = True
                    'Vérifier la section
                    If bool_verif_section_cable Then
                        Dim Str_section_verif As String = Datagridview_a_verifier.Item("Column_Section", i).Value
                        Dim Str_section_modele As String = Datagridview_modele.Item("Column_Section", j).Value
                        If Str_section_verif = Nothing Then
                            Str_section_verif = ""
                        End If
                        If Str_section_modele = Nothing Then
                            Str_section_modele = ""
                        End If
                        ' Section, power, length and type mismatches set LightCoral and append the
                        ' reference value to the message, for instance " Erreur Séction de câble :
                        ' 3G2.5". Several mismatches add several messages to the same cell.
                        If Not Str_section_verif.ToUpper = Str_section_modele.ToUpper Then
                            Datagridview_a_verifier.Item("Column_Vérification", i).Style.BackColor = Color.LightCoral
                            Datagridview_a_verifier.Item("Column_Vérification", i).Value = Datagridview_a_verifier.Item("Column_Vérification", i).Value & " Erreur Séction de câble : " & Datagridview_modele.Item("Column_Section", j).Value
                        End If
                    End If

                    'Verification puissance
                    If bool_verif_puissance Then
                        Dim Str_puissance_verif As String = Datagridview_a_verifier.Item("Column_Puissance", i).Value
                        Dim Str_puissance_modele As String = Datagridview_modele.Item("Column_Puissance", j).Value
                        If Str_puissance_verif = Nothing Then
                            Str_puissance_verif = ""
                        End If
                        If Str_puissance_modele = Nothing Then
                            Str_puissance_modele = ""
                        End If
                        If Not Str_puissance_verif.ToUpper = Str_puissance_modele.ToUpper Then
                            Datagridview_a_verifier.Item("Column_Vérification", i).Style.BackColor = Color.LightCoral
                            Datagridview_a_verifier.Item("Column_Vérification", i).Value = Datagridview_a_verifier.Item("Column_Vérification", i).Value & " Erreur Puissance : " & Datagridview_modele.Item("Column_Puissance", j).Value
                        End If
                    End If


                    'Vérifier la présence du disjoncteur
                    If Bool_Verifier_disjoncteur_repere Then
                        Dim Str_disjoncteur_verif As String = Datagridview_a_verifier.Item("Column_Repere_disjoncteur", i).Value
                        Dim Str_disjoncteur_modele As String = Datagridview_modele.Item("Column_Repere_disjoncteur", j).Value
                        If Str_disjoncteur_verif = Nothing Then
                            Str_disjoncteur_verif = ""
                        End If
                        If Str_disjoncteur_modele = Nothing Then
                            Str_disjoncteur_modele = ""
                        End If
                        If Not Str_disjoncteur_verif.ToUpper = Str_disjoncteur_modele.ToUpper Then
                            ' A breaker-mark mismatch sets Coral even over an earlier LightCoral
                            ' from the section or power checks.
                            Datagridview_a_verifier.Item("Column_Vérification", i).Style.BackColor = Color.Coral
                            Datagridview_a_verifier.Item("Column_Vérification", i).Value = Datagridview_a_verifier.Item("Column_Vérification", i).Value & " Erreur Repére : " & Datagridview_modele.Item("Column_Repere_disjoncteur", j).Value
                        End If
                    End If
                    'Vérifier La longueur
                    If bool_verif_longueur Then
                        Dim Str_longueur_verif As String = Datagridview_a_verifier.Item("Column_Longueur", i).Value
                        Dim Str_longueur_modele As String = Datagridview_modele.Item("Column_Longueur", j).Value
                        If Str_longueur_verif = Nothing Then
                            Str_longueur_verif = ""
                        End If
                        If Str_longueur_modele = Nothing Then
                            Str_longueur_modele = ""
                        End If
                        If Not Str_longueur_verif.ToUpper = Str_longueur_modele.ToUpper Then
                            Datagridview_a_verifier.Item("Column_Vérification", i).Style.BackColor = Color.LightCoral
                            Datagridview_a_verifier.Item("Column_Vérification", i).Value = Datagridview_a_verifier.Item("Column_Vérification", i).Value & " Erreur Longueur : " & Datagridview_modele.Item("Column_Longueur", j).Value
                        End If
                    End If
                    'Vérification type cable
                    If bool_verif_type_cable Then
                        Dim Str_Typecable_verif As String = Datagridview_a_verifier.Item("Column_Type", i).Value
                        Dim Str_Typecable_modele As String = Datagridview_modele.Item("Column_Type", j).Value
                        If Str_Typecable_verif = Nothing Then
                            Str_Typecable_verif = ""
                        End If
                        If Str_Typecable_modele = Nothing Then
                            Str_Typecable_modele = ""
                        End If
                        If Not Str_Typecable_verif.ToUpper = Str_Typecable_modele.ToUpper Then
                            Datagridview_a_verifier.Item("Column_Vérification", i).Style.BackColor = Color.LightCoral
                            Try
                                Datagridview_a_verifier.Item("Column_Vérification", i).Value = Datagridview_a_verifier.Item("Column_Vérification", i).Value & " Erreur Type de câble : " & Datagridview_modele.Item("Column_Type", j).Value
                            Catch

                            End Try

                        End If
                    End If

                    'Vérification déscription
                    If bool_verif_description Then
                        ' Descriptions are compared with every space and "#" removed, so "A # B"
                        ' in one grid matches "AB" or "A B" in the other; the Nothing checks that
                        ' follow turn a missing value into "".
                        Dim Str_Description_verif As String = Replace(Datagridview_a_verifier.Item("Column_Description", i).Value, " ", "")
                        Str_Description_verif = Replace(Str_Description_verif, "#", "")
                        Dim Str_Description_modele As String = Replace(Datagridview_modele.Item("Column_Description", j).Value, " ", "")
                        Str_Description_modele = Replace(Str_Description_modele, "#", "")
                        If Str_Description_verif = Nothing Then
                            Str_Description_verif = ""
                        End If

                        If Str_Description_modele = Nothing Then
                            Str_Description_modele = ""
                        End If
                        If Str_Description_verif.ToUpper = Str_Description_modele.ToUpper Then

                        Else

                            ' A description or comment mismatch turns the cell Coral only if no
                            ' earlier check coloured it, so an existing LightCoral or Coral stays.
                            If Datagridview_a_verifier.Item("Column_Vérification", i).Style.BackColor = Color.White Then
                                Datagridview_a_verifier.Item("Column_Vérification", i).Style.BackColor = Color.Coral
                            End If
                            Datagridview_a_verifier.Item("Column_Vérification", i).Value = Datagridview_a_verifier.Item("Column_Vérification", i).Value & My.Resources.Resources._Erreur_Description & Datagridview_modele.Item("Column_Description", j).Value
                        End If
                    End If
                    'Vérification commentaire
                    If bool_verif_commentaire Then
                        Dim Str_commentaire_verif As String = Replace(Datagridview_a_verifier.Item("Column_Commentaire", i).Value, " ", "")
                        Str_commentaire_verif = Replace(Str_commentaire_verif, "#", "")
                        Dim Str_commentaire_modele As String = Replace(Datagridview_modele.Item("Column_Commentaire", j).Value, " ", "")
                        Str_commentaire_modele = Replace(Str_commentaire_modele, "#", "")
                        If Str_commentaire_verif = Nothing Then
                            Str_commentaire_verif = ""
                        End If

                        If Str_commentaire_modele = Nothing Then
                            Str_commentaire_modele = ""
                        End If
                        If Str_commentaire_verif.ToUpper = Str_commentaire_modele.ToUpper Then

                        Else

                            If Datagridview_a_verifier.Item("Column_Vérification", i).Style.BackColor = Color.White Then
                                Datagridview_a_verifier.Item("Column_Vérification", i).Style.BackColor = Color.Coral
                            End If
                            Datagridview_a_verifier.Item("Column_Vérification", i).Value = Datagridview_a_verifier.Item("Column_Vérification", i).Value & " Erreur Commentaire : " & Datagridview_modele.Item("Column_Commentaire", j).Value
                        End If
                    End If
                    Exit For
                End If
            Next
            ' No match gives LightCoral and "Câble introuvable", replacing any text; a match with
            ' the cell still white means every enabled check passed, and it turns LightGreen.
            If bool_trouver = False Then
                Datagridview_a_verifier.Item("Column_Vérification", i).Style.BackColor = Color.LightCoral
                Datagridview_a_verifier.Item("Column_Vérification", i).Value = "Câble introuvable"
            Else
                If Datagridview_a_verifier.Item("Column_Vérification", i).Style.BackColor = Color.White Then
                    Datagridview_a_verifier.Item("Column_Vérification", i).Style.BackColor = Color.LightGreen
                    Datagridview_a_verifier.Item("Column_Vérification", i).Value = My.Resources.Resources.Vérification_éffectuée

                End If

            End If
            ' The tooltip lists the presence check plus whichever of the description, section and
            ' type checks were enabled.
            Datagridview_a_verifier.Item("Column_Vérification", i).ToolTipText = My.Resources.Resources.Vérification_présence_câble
            If bool_verif_description Then
                Datagridview_a_verifier.Item("Column_Vérification", i).ToolTipText = Datagridview_a_verifier.Item("Column_Vérification", i).ToolTipText & vbNewLine & My.Resources.Resources.Vérification_déscription
            End If
            If bool_verif_section_cable Then
                Datagridview_a_verifier.Item("Column_Vérification", i).ToolTipText = Datagridview_a_verifier.Item("Column_Vérification", i).ToolTipText & vbNewLine & My.Resources.Resources.Vérification_séction_de_câbles
            End If
            If bool_verif_type_cable Then
                Datagridview_a_verifier.Item("Column_Vérification", i).ToolTipText = Datagridview_a_verifier.Item("Column_Vérification", i).ToolTipText & vbNewLine & My.Resources.Resources.Vérification_type_de_câbles
            End If

            ' In single-row mode the loop stops after the requested row.
            If bool_modifier_en_ligne Then
                Exit For
            End If
        Next

        Datagridview_a_verifier.AutoResizeColumns()

    End Sub

    ''' <summary>
    ''' Writes the grid row back into one block reference. The mapping rows are matched the same way
    ''' as during import.
    ''' </summary>
    Private Sub Save_Attribut_depuis_datagridview(ByRef ta As Transaction, db As Database, ByRef id As ObjectId, ByRef DataGridView_Carnet_Cables As DataGridView, ByRef DataGridView_Liste_variable As DataGridView, Int_row As Integer)

        ' Opened for write with openErased False; an erased id throws and the callers' Catch
        ' blocks skip it.
        Using acBlkRef As BlockReference = id.GetObject(OpenMode.ForWrite, False, True)

            Dim Str_name_block As String = ""
            ' Dynamic references are resolved to their definition name inside the caller's
            ' transaction, as import did, so the same mapping rows apply.
            If Not acBlkRef.IsDynamicBlock Then
                Str_name_block = acBlkRef.Name
            Else
                Using class_teigha As New Class_DRANERO_Teigha
                    Str_name_block = class_teigha.Str_True_Name_Bloc_Dynamique(ta, acBlkRef)
                End Using
            End If

            Dim My_class_fichier_ini As New Class_Fichier_Ini

            For i = 0 To acBlkRef.AttributeCollection.Count - 1

                Using AttRef As AttributeReference = acBlkRef.AttributeCollection.Item(i).GetObject(OpenMode.ForWrite, False, True)

                    For j = 0 To DataGridView_Liste_variable.RowCount - 1
                        Dim Str_Name_bloc_dranero As String = DataGridView_Liste_variable.Item("Column_Name", j).Value

                        Dim Str_Atributes_dranero As String = DataGridView_Liste_variable.Item("Column_Attribut", j).Value

                        Dim Str_Liste_dranero As String = DataGridView_Liste_variable.Item("Column_Liste", j).Value
                        Str_Liste_dranero = Traduction_equivalence_dranero(Str_Liste_dranero)

                        Dim int_similariter = InStr(Str_name_block, Str_Name_bloc_dranero)
                        If AttRef.Tag = Str_Atributes_dranero And int_similariter > 0 Then
                            If Str_Liste_dranero = "Repère câble" Then
                                AttRef.TextString = DataGridView_Carnet_Cables.Item("Column_Reperer", Int_row).Value
                            ElseIf Str_Liste_dranero = "Section câble" Then
                                AttRef.TextString = DataGridView_Carnet_Cables.Item("Column_Section", Int_row).Value
                            ElseIf Str_Liste_dranero = "Type de câble" Then
                                AttRef.TextString = DataGridView_Carnet_Cables.Item("Column_Type", Int_row).Value
                            ElseIf Str_Liste_dranero = "Repère Disjoncteur" Then
                                AttRef.TextString = DataGridView_Carnet_Cables.Item("Column_Repere_disjoncteur", Int_row).Value
                            ElseIf Str_Liste_dranero = "Tenant" Then
                                AttRef.TextString = DataGridView_Carnet_Cables.Item("Column_Armoire", Int_row).Value
                            ElseIf Str_Liste_dranero = "Description" Then
                                Dim Class_Texte_description As New Class_Outils
                                ' The whole description cell is passed with part number 1, 2 or 3
                                ' according to the attribute being written; import had joined
                                ' those parts with " # ".
                                AttRef.TextString = Class_Texte_description.Couper_Texte_en_3_en_fonction_hastag(DataGridView_Carnet_Cables.Item("Column_Description", Int_row).Value, 1)
                            ElseIf Str_Liste_dranero = "Description2" Then
                                Dim Class_Texte_description As New Class_Outils
                                AttRef.TextString = Class_Texte_description.Couper_Texte_en_3_en_fonction_hastag(DataGridView_Carnet_Cables.Item("Column_Description", Int_row).Value, 2)
                            ElseIf Str_Liste_dranero = "Description3" Then
                                Dim Class_Texte_description As New Class_Outils
                                AttRef.TextString = Class_Texte_description.Couper_Texte_en_3_en_fonction_hastag(DataGridView_Carnet_Cables.Item("Column_Description", Int_row).Value, 3)
                            ElseIf Str_Liste_dranero = "Commentaire" Then
                                Dim Class_Texte_commentaire As New Class_Outils
                                AttRef.TextString = Class_Texte_commentaire.Couper_Texte_en_3_en_fonction_hastag(DataGridView_Carnet_Cables.Item("Column_Commentaire", Int_row).Value, 1)
                            ElseIf Str_Liste_dranero = "Commentaire2" Then
                                Dim Class_Texte_commentaire As New Class_Outils
                                AttRef.TextString = Class_Texte_commentaire.Couper_Texte_en_3_en_fonction_hastag(DataGridView_Carnet_Cables.Item("Column_Commentaire", Int_row).Value, 2)
                            ElseIf Str_Liste_dranero = "Commentaire3" Then
                                Dim Class_Texte_commentaire As New Class_Outils
                                AttRef.TextString = Class_Texte_commentaire.Couper_Texte_en_3_en_fonction_hastag(DataGridView_Carnet_Cables.Item("Column_Commentaire", Int_row).Value, 3)
                            ElseIf Str_Liste_dranero = "Longueur" Then
                                AttRef.TextString = DataGridView_Carnet_Cables.Item("Column_Longueur", Int_row).Value
                            ElseIf Str_Liste_dranero = "Puissance" Then
                                AttRef.TextString = DataGridView_Carnet_Cables.Item("Column_Puissance", Int_row).Value

                            ElseIf Str_Liste_dranero = "DRANERO-Texte1" Then

                            ElseIf Str_Liste_dranero = "DRANERO-Texte2" Then

                            ElseIf Str_Liste_dranero = "DRANERO-Texte3" Then

                            ElseIf Str_Liste_dranero = "DRANERO-Texte4" Then

                            End If
                            ' Every matched attribute is realigned after its text is set,
                            ' including those whose label writes nothing.
                            AttRef.AdjustAlignment(db)
                            Exit For
                        End If

                    Next
                End Using
            Next

        End Using

    End Sub


    Public Sub Save_description_bloc_attributs_carnet_cable(ByRef db As Database, ByRef DataGridView_Carnet_Cables As DataGridView)
        ' EndEdit commits the cell being edited, so a value still in its editor is saved too.
        DataGridView_Carnet_Cables.EndEdit()
        ' The mapping is rebuilt exactly as in Creation_Carnet_cable, so write-back uses the same
        ' tag rules as the import that filled the grid.
        Dim My_form_selectionner_variable As New Form_Parametre_Carnet_cables
        Dim class_fichier_ini As New Class_Fichier_Ini
        class_fichier_ini.Function_Open_DATAGRDIVEIW_Fichier_INI_XML("CARNET-CABLES-MYBLOC", My_form_selectionner_variable.DataGridView_Liste_variable)
        Ajouter_datagridview_varible_bloc_DRANERO_Carnet_cables(My_form_selectionner_variable.DataGridView_Liste_variable)
        Ajouter_datagridview_varible_bloc_DRANERO_SCHEMA(My_form_selectionner_variable.DataGridView_Liste_variable)

        Using AcTrans As Transaction = db.TransactionManager.StartTransaction()
            Using AcBlkTblMdlSpc As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                ' Model space is scanned, as during import.
                Using BlkTblRec As BlockTableRecord = AcTrans.GetObject(AcBlkTblMdlSpc(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                    Try
                        For Each ObjId As ObjectId In BlkTblRec
                            Form_DRANERO_BrasaNix.Progress_Bar_UP()
                            Try
                                Using obj As DBObject = AcTrans.GetObject(ObjId, OpenMode.ForRead, False, True)

                                    Dim TYP As String = ""
                                    Try
                                        TYP = obj.GetType.Name
                                    Catch
                                    End Try

                                    If TYP = "BlockReference" Then

                                        ' Each model-space reference is matched to the grid by
                                        ' handle text, and the first equal row is written into it;
                                        ' a reference with no matching row is left unchanged.
                                        Dim Str_handle_DWG As String = obj.Handle.ToString

                                        For i = 0 To DataGridView_Carnet_Cables.RowCount - 1
                                            Dim Str_handle_datagridview As String = DataGridView_Carnet_Cables.Item("Column_Handel", i).Value
                                            If Str_handle_datagridview = Str_handle_DWG Then
                                                Save_Attribut_depuis_datagridview(AcTrans, db, ObjId, DataGridView_Carnet_Cables, My_form_selectionner_variable.DataGridView_Liste_variable, i)
                                                Exit For
                                            End If
                                        Next
                                    End If

                                End Using
                            Catch
                                'bloc non trouver on passe au suivant
                            End Try

                        Next
                    Catch
                    End Try
                End Using

                ' A single commit writes all changes; exceptions inside the loop are caught, so
                ' rows already written before a failure are still committed.
                AcTrans.Commit()

            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Saves a single grid row. Unlike the full save it scans the current space, so the row's block
    ''' is found only when the space holding it is current, and the scan stops at the first handle
    ''' match.
    ''' </summary>
    Public Sub Save_description_bloc_attributs_carnet_cable_ROW(ByRef db As Database, ByRef DataGridView_Carnet_Cables As DataGridView, int_row As Integer)
        DataGridView_Carnet_Cables.EndEdit()
        Dim My_form_selectionner_variable As New Form_Parametre_Carnet_cables
        Dim class_fichier_ini As New Class_Fichier_Ini
        class_fichier_ini.Function_Open_DATAGRDIVEIW_Fichier_INI_XML("CARNET-CABLES-MYBLOC", My_form_selectionner_variable.DataGridView_Liste_variable)
        Ajouter_datagridview_varible_bloc_DRANERO_Carnet_cables(My_form_selectionner_variable.DataGridView_Liste_variable)
        Ajouter_datagridview_varible_bloc_DRANERO_SCHEMA(My_form_selectionner_variable.DataGridView_Liste_variable)

        Using AcTrans As Transaction = db.TransactionManager.StartTransaction()
            Using AcBlkTblMdlSpc As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                Using BlkTblRec As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True)
                    Try
                        For Each ObjId As ObjectId In BlkTblRec

                            Try
                                Using obj As DBObject = AcTrans.GetObject(ObjId, OpenMode.ForRead, False, True)

                                    Dim TYP As String = ""
                                    Try
                                        TYP = obj.GetType.Name
                                    Catch
                                    End Try

                                    If TYP = "BlockReference" Then

                                        Dim Str_handle_DWG As String = obj.Handle.ToString
                                        ' The row's handle is read again for every entity; the
                                        ' comparison is by handle text as in the full save.
                                        Dim Str_handle_datagridview As String = DataGridView_Carnet_Cables.Item("Column_Handel", int_row).Value
                                        If Str_handle_datagridview = Str_handle_DWG Then
                                            Save_Attribut_depuis_datagridview(AcTrans, db, ObjId, DataGridView_Carnet_Cables, My_form_selectionner_variable.DataGridView_Liste_variable, int_row)
                                            Exit For
                                        End If

                                    End If

                                End Using
                            Catch
                                'bloc non trouver on passe au suivant
                            End Try

                        Next
                    Catch
                    End Try
                End Using

                ' Committed even when no block matched, in which case nothing was changed.
                AcTrans.Commit()

            End Using
        End Using
    End Sub


End Class
