' Loads the cable list of a DWG drawing chosen by the user into this form's grid, flags rows whose
' reference already exists in another grid, and lets the user filter, check and drag rows out. The
' import opens the file through Teigha, fills the grid, releases the database, then marks
' duplicates and fills the combo box with distinct cabinet values. A mouse press on a data row
' arms a flag that the following CellMouseLeave consumes to start a copy drag. Closing after
' confirmation clears the grid and combo and hides the form, so the same instance is reused.
Imports Teigha.Colors
Imports Color = System.Drawing.Color
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.GraphicsInterface
Imports Teigha.GraphicsSystem
Imports Teigha.Runtime
Imports Teigha.TD

Public Class Form_Importer_depuis_plan




    ''' <summary>
    ''' Armed by CellMouseDown, cleared by CellMouseUp or once a drag has run; CellMouseLeave reads
    ''' it to tell a press that turns into a drag from a plain hover.
    ''' </summary>
    Private bool_click_bouton_down As Boolean = False

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel 'C'est ici que l'on définie l'action du bouton cancel
        Me.Close()

        Return
    End Sub
    Private Sub OK_Button_Click_1(sender As System.Object, e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK 'C'est ici que l'on définie l'action du bouton OK
        ' Close raises the Closing handler below, so the confirmation box still appears and a No
        ' answer keeps the form open.
        Me.Close()
        Return
    End Sub

    ''' <summary>
    ''' Cells are copied by column name, so the target grid needs every column of this grid, in any
    ''' order. BackColor is copied so the duplicate marking carries over.
    ''' </summary>
    Public Sub Exporter_du_form_verif_datagridview(ByRef Datagridview_modele As DataGridView)
        Dim nombre_de_ligne_verif As Integer
        Dim nombre_de_colonne_verif As Integer
        ' The target is emptied first, so export replaces its rows and row index i in both grids
        ' stays aligned as rows are added one per source row.
        Datagridview_modele.Rows.Clear()



        nombre_de_ligne_verif = Me.DataGridView_Carnet_Cables.RowCount - 1
        For i = 0 To nombre_de_ligne_verif
            Datagridview_modele.Rows.Add()
            nombre_de_colonne_verif = Me.DataGridView_Carnet_Cables.ColumnCount - 1
            For j = 0 To nombre_de_colonne_verif
                Datagridview_modele.Item(Me.DataGridView_Carnet_Cables.Columns(j).Name, i).Value = Me.DataGridView_Carnet_Cables.Item(j, i).Value
                Datagridview_modele.Item(Me.DataGridView_Carnet_Cables.Columns(j).Name, i).Style.BackColor = Me.DataGridView_Carnet_Cables.Item(j, i).Style.BackColor
            Next
        Next

    End Sub
    Public Function Creation_Carnet_Cables_Plan_dimplantations_pour_schema_elec(My_datagridview_Depart As DataGridView) As Boolean
        ' Stays False when the file dialog is cancelled; True is returned only after the whole
        ' import has run.
        Creation_Carnet_Cables_Plan_dimplantations_pour_schema_elec = False
        If OpenFileDialog_DWG.ShowDialog = Windows.Forms.DialogResult.OK Then


            ' The empty database is filled by the first helper, read by the cable book builder,
            ' then passed to Arret_Teigha, so these three steps must keep this order.
            Dim myDB_import As Database = New Database()

            Using myTD As New Class_DRANERO_Teigha()

                myTD.Open_Lite_DWG_Database(myDB_import, OpenFileDialog_DWG.FileName)
            End Using

            Using Class_carnet As New Class_Outils_Carnet_Cables()
                Class_carnet.Creation_Carnet_cable(myDB_import, Me.DataGridView_Carnet_Cables, False, Nothing, True)
            End Using

            Using mytd_last As New Class_DRANERO_Teigha()
                mytd_last.Arret_Teigha(Nothing, myDB_import, Nothing)
            End Using

            ' Duplicate marking runs only once the grid has been filled from the drawing.
            Me.Verification_départ_importe(My_datagridview_Depart)

            Dim nombre_de_lignes_liste_temporaire = Me.DataGridView_Carnet_Cables.RowCount - 1

            ' Collects distinct cabinet values: rows A, B, A add A and B; items already in the
            ' combo are kept, since it is only cleared on close.
            For i_2 = 0 To nombre_de_lignes_liste_temporaire
                Dim liste_tenant_used As String = Me.DataGridView_Carnet_Cables.Item("Column_Armoire", i_2).Value
                Dim bool_liste_tenant_used As Boolean = False
                For i = 0 To Me.ComboBox_Liste_tenant.Items.Count - 1
                    If Me.ComboBox_Liste_tenant.Items.Item(i) = liste_tenant_used Then
                        bool_liste_tenant_used = True
                        Exit For
                    End If
                Next

                If bool_liste_tenant_used = False Then
                    Me.ComboBox_Liste_tenant.Items.Add(liste_tenant_used)
                End If

            Next
            Return True
        End If
    End Function

    Public Sub Verification_départ_importe(My_datagridview_Depart As DataGridView)
        ' First pass removes earlier marks, only on LightCoral cells, so checking again against
        ' another grid leaves no stale flags and other colours are untouched.
        Dim nombre_de_ligne = Me.DataGridView_Carnet_Cables.RowCount - 1
        For i = 0 To nombre_de_ligne
            If Me.DataGridView_Carnet_Cables.Item("Column_Reperer", i).Style.BackColor = Color.LightCoral Then
                Me.DataGridView_Carnet_Cables.Item("Column_Reperer", i).Style.BackColor = Color.White
                Me.DataGridView_Carnet_Cables.Item("Column_Reperer", i).ToolTipText = ""
            End If
        Next

        Dim nombre_de_ligne_check = My_datagridview_Depart.RowCount - 1
        For i = 0 To nombre_de_ligne_check
            Dim Repere_depart As String = My_datagridview_Depart.Item("Column_Reperer", i).Value

            ' Blank references are skipped, otherwise every empty reference cell here would be
            ' flagged.
            If Repere_depart = Nothing Then
                Repere_depart = ""
            End If
            If Repere_depart <> "" Then
                ' Every matching row is flagged, not just the first, so duplicates inside this
                ' grid are all marked.
                For j = 0 To Me.DataGridView_Carnet_Cables.RowCount - 1
                    If Me.DataGridView_Carnet_Cables.Item("Column_Reperer", j).Value = Repere_depart Then
                        Me.DataGridView_Carnet_Cables.Item("Column_Reperer", j).Style.BackColor = Color.LightCoral
                        Me.DataGridView_Carnet_Cables.Item("Column_Reperer", j).ToolTipText = "Déja présent dans votre plan"
                    End If

                Next
            End If

        Next

    End Sub

    Private Sub Button_all_check_Click(sender As Object, e As EventArgs)
        For i = 0 To Me.DataGridView_Carnet_Cables.RowCount - 1
            Me.DataGridView_Carnet_Cables.Item("Column_Checkbox", i).Value = True

        Next
    End Sub

    Private Sub Button_all_uncheck_Click(sender As Object, e As EventArgs)
        For i = 0 To Me.DataGridView_Carnet_Cables.RowCount - 1
            Me.DataGridView_Carnet_Cables.Item("Column_Checkbox", i).Value = False
        Next
    End Sub

    Private Sub Button_Masquer_texte_Click(sender As Object, e As EventArgs) Handles Button_Masquer_texte.Click
        ' Only hides rows, never shows them, so filters narrow cumulatively: with rows A, B, C and
        ' text B, rows A and C are hidden; Button2 restores all.
        Dim Chaine_str = Me.ComboBox_Liste_tenant.Text
        For i = 0 To Me.DataGridView_Carnet_Cables.RowCount - 1
            If Not (Me.DataGridView_Carnet_Cables.Item("Column_Armoire", i).Value = Chaine_str) Then
                Me.DataGridView_Carnet_Cables.Rows(i).Visible = False
            End If

        Next
    End Sub

    ''' <summary>
    ''' Makes every row visible again, undoing any filter.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        For i = 0 To Me.DataGridView_Carnet_Cables.RowCount - 1
            Me.DataGridView_Carnet_Cables.Rows(i).Visible = True
        Next
    End Sub


    Private Sub DataGridView_Carnet_Cables_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Carnet_Cables.CellMouseLeave
        ' Any failing line, such as a missing column name, is skipped and the handler goes on.
        On Error Resume Next
        If bool_click_bouton_down = True Then
            ' Eight values in a fixed order, from reference to cabinet; a drop target must read
            ' them by index.
            Dim obj(7) As Object
            ' The row is the one of the cell the mouse was pressed on and now leaves.
            Dim i = e.RowIndex


            obj(0) = Me.DataGridView_Carnet_Cables.Item("Column_Reperer", i).Value
            obj(1) = Me.DataGridView_Carnet_Cables.Item("Column_Section", i).Value
            obj(2) = Me.DataGridView_Carnet_Cables.Item("Column_Type", i).Value
            obj(3) = Me.DataGridView_Carnet_Cables.Item("Column_Description", i).Value
            obj(4) = Me.DataGridView_Carnet_Cables.Item("Column_Puissance", i).Value
            obj(5) = Me.DataGridView_Carnet_Cables.Item("Column_Longueur", i).Value
            obj(6) = Me.DataGridView_Carnet_Cables.Item("Column_Commentaire", i).Value
            obj(7) = Me.DataGridView_Carnet_Cables.Item("Column_Armoire", i).Value
            Dim objd As New DataObject
            ' Stored under the FileDrop format, which is the key a receiver must ask for to get
            ' the array back.
            objd.SetData(DataFormats.FileDrop, obj)
            ' DoDragDrop returns when the drag ends; clearing the flag afterwards means another
            ' press is needed before a new drag.
            Me.DataGridView_Carnet_Cables.DoDragDrop(objd, DragDropEffects.Copy)
            bool_click_bouton_down = False
        End If

    End Sub

    Private Sub DataGridView_Carnet_Cables_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView_Carnet_Cables.CellMouseDown
        ' A press on a header starts no drag.
        bool_click_bouton_down = e.RowIndex >= 0
    End Sub

    Private Sub DataGridView_Carnet_Cables_CellMouseUp(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView_Carnet_Cables.CellMouseUp
        bool_click_bouton_down = False
    End Sub

    Private Sub DataGridView_Carnet_Cables_DragEnter(sender As Object, e As DragEventArgs) Handles DataGridView_Carnet_Cables.DragEnter
        ' Every drag entering the grid, its own rows included, is shown as a copy.
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub Form_Importer_depuis_plan_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Reached by the title bar button as well as by the OK and Cancel handlers.
        If MsgBox("Etes vous sur de vouloir fermer ?", MsgBoxStyle.YesNo, "DRANERO-BrasaNix") = MsgBoxResult.No Then
            e.Cancel = True
        Else
            Me.DataGridView_Carnet_Cables.Rows.Clear()
            Me.DataGridView_Carnet_Cables.Update()
            Me.ComboBox_Liste_tenant.Items.Clear()
            ' Close is cancelled even on Yes so the form is only hidden and keeps its instance;
            ' the grid and combo are emptied so the next import starts fresh.
            e.Cancel = True
            Me.Hide()
        End If

    End Sub

    Private Sub DataGridView_Carnet_Cables_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_Carnet_Cables.CellContentClick

    End Sub

    Sub New()
        InitializeComponent()

    End Sub
    Private Sub Form_Importer_depuis_plan_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Private Sub Button1_Click_1(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Checks duplicates against the main form's grid through its default instance.
        Me.Verification_départ_importe(Form_DRANERO_BrasaNix.DataGridView_Carnet_Cables)

    End Sub
End Class
