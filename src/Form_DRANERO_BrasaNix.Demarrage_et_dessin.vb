Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

#Region "DEMARRAGE"

    ''' <summary>
    ''' Démarrage : Teigha avant toute base de données, fichiers par défaut qui manquent dans le
    ''' dossier de l'utilisateur, vérification du fichier INI, puis les fenêtres que les classes lisent.
    ''' </summary>
    Private Sub Form_DRANERO_BrasaNix_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The Teigha services object lives as long as the form; FormClosed disposes it last, after
        ' every other use.
        services = New Teigha.Runtime.Services
        Myclass_logiciel = New Class_Logiciel_DRANERO_Brasanix
        Myclass_logiciel.Verification_Dossier_User()
        Dim class_ini As New Class_Fichier_Ini
        class_ini.Verification_Fichier_INI()
        ' Both dialogs are built once and kept in fields. A form shown with ShowDialog is hidden,
        ' not disposed, when it closes, so the same instances and their entered values are reused
        ' on each opening.
        My_Form_Parametre = New Form_Parametre_Carnet_cables
        My_Form_Import_depuis_plan = New Form_Importer_depuis_plan
    End Sub

    Private Sub Form_DRANERO_BrasaNix_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing runs in this order: the verification plan, then the two dialogs, and the Teigha
        ' services last, so nothing that uses Teigha is still running when its services end.
        Fermer_plan_verification()
        My_Form_Parametre.Dispose()
        My_Form_Import_depuis_plan.Dispose()
        services.Dispose()
    End Sub

    Private Sub CarnetDeCâblesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CarnetDeCâblesToolStripMenuItem1.Click
        My_Form_Parametre.ShowDialog()
    End Sub

#End Region


#Region "DESSIN"

    Public Sub Active_Progress_bar()
        ToolStripProgressBar_DWG.Value = 0
        ToolStripProgressBar_DWG.Visible = True
        ' The wait cursor stays until Arret_Progress_bar runs, so every caller of this method must
        ' also call that one on each path.
        Me.Cursor = Cursors.WaitCursor
    End Sub

    Public Sub Arret_Progress_bar()
        ToolStripProgressBar_DWG.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Avance la barre d'un pas ; pleine, elle repart de zéro.
    ''' </summary>
    Public Sub Progress_Bar_UP()
        ' Resetting before PerformStep makes long loops wrap. At Maximum the bar returns to 0 and
        ' then moves one step, so it keeps moving instead of sitting full.
        If ToolStripProgressBar_DWG.Value >= ToolStripProgressBar_DWG.Maximum Then ToolStripProgressBar_DWG.Value = 0
        ToolStripProgressBar_DWG.PerformStep()
        ' Update repaints the status strip at once, because a loop running on the UI thread would
        ' otherwise block painting until it ends.
        StatusStrip_Présentations.Update()
    End Sub

    ''' <summary>
    ''' Si le dessin a été modifié, propose de l'enregistrer (Oui enregistre, Annuler arrête
    ''' l'appelant). Non quand il n'y a rien à enregistrer.
    ''' </summary>
    Public Function Proposer_Enregistrement() As MsgBoxResult
        Proposer_Enregistrement = MsgBoxResult.No
        If Bool_Open_dwg And Bool_modification_du_dwg Then
            Proposer_Enregistrement = MsgBox("Le dessin a été modifié, voulez-vous l'enregistrer ?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "DRANERO-BrasaNix")
            ' After Yes the drawing is saved before the caller continues with its open or close.
            ' No returns without saving, and Cancel is left for the caller to act on.
            If Proposer_Enregistrement = MsgBoxResult.Yes Then Enregistrer_dessin()
        End If
    End Function

    Public Sub Update_dessin()
        ' The guard lets this run with no device. panel1 is invalidated anyway, so its Paint
        ' handler still runs.
        If hDevice IsNot Nothing Then hDevice.Update()
        panel1.Invalidate()
    End Sub

    Private Sub OuvrirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OuvrirToolStripMenuItem.Click, OuvrirToolStripButton.Click
        ' Cancel in the save prompt stops here, before the file dialog opens. Yes and No both go
        ' on.
        If Proposer_Enregistrement() = MsgBoxResult.Cancel Then Exit Sub
        If OpenFileDialog_DWG.ShowDialog() = DialogResult.OK Then Ouvrir_dessin(True)
    End Sub

    Private Sub ToolStripMenuItem_OPEN_XREF_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_OPEN_XREF.Click
        ' This reopens the current OpenFileDialog_DWG.FileName without showing a dialog, so it
        ' runs only while a drawing is open.
        If Bool_Open_dwg AndAlso Proposer_Enregistrement() <> MsgBoxResult.Cancel Then Ouvrir_dessin(True)
    End Sub

    Private Sub RéouvrirLeFichierSansLesXREFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RéouvrirLeFichierSansLesXREFToolStripMenuItem.Click
        If Bool_Open_dwg AndAlso Proposer_Enregistrement() <> MsgBoxResult.Cancel Then Ouvrir_dessin(False)
    End Sub

    ''' <summary>
    ''' Ouvre le fichier de OpenFileDialog_DWG (les classes y relisent le nom du dessin), avec ou
    ''' sans ses références externes.
    ''' </summary>
    Public Sub Ouvrir_dessin(ByVal Bool_Avec_XREF As Boolean)
        Fermer_plan_verification()
        Using Class_teigha As New Class_DRANERO_Teigha
            ' db, hDevice, lm and the modification flag are handed to Open_DWG, which may replace
            ' them. The layout combo box is passed twice.
            Class_teigha.Open_DWG(db, hDevice, lm, ToolStripComboBox_Liste_presentation, panel1, OpenFileDialog_DWG.FileName, Bool_modification_du_dwg, ToolStripComboBox_Liste_presentation, Bool_Avec_XREF, False)
        End Using
        ' The open state comes from db after the call, so an open that leaves db Nothing marks no
        ' drawing as open.
        Bool_Open_dwg = db IsNot Nothing
        Update_dessin()
    End Sub

    Private Sub EnregistrerToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles EnregistrerToolStripMenuItem1.Click, EnregistrerToolStripButton.Click
        If Bool_Open_dwg Then Enregistrer_dessin()
    End Sub

    Public Sub Enregistrer_dessin()
        Using Class_teigha As New Class_DRANERO_Teigha
            ' The file name comes from OpenFileDialog_DWG. Enregistrer_dessin_sous passes False
            ' here instead of True.
            Class_teigha.Save_DB(db, True, OpenFileDialog_DWG)
        End Using
        ' Clearing the flag after the save stops Proposer_Enregistrement from prompting until the
        ' next change.
        Bool_modification_du_dwg = False
    End Sub

    Private Sub EnregistrerSousToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnregistrerSousToolStripMenuItem.Click
        If Bool_Open_dwg AndAlso SaveFileDialog_DWG.ShowDialog() = DialogResult.OK Then Enregistrer_dessin_sous(SaveFileDialog_DWG.FileName)
    End Sub

    ''' <summary>
    ''' Enregistre sous un autre nom, qui devient celui du dessin ouvert.
    ''' </summary>
    Public Sub Enregistrer_dessin_sous(ByVal Str_fichier As String)
        ' The new name is stored first, so Save_DB and every later save or reopen use it.
        OpenFileDialog_DWG.FileName = Str_fichier
        Using Class_teigha As New Class_DRANERO_Teigha
            Class_teigha.Save_DB(db, False, OpenFileDialog_DWG)
        End Using
        Bool_modification_du_dwg = False
    End Sub

    Private Sub ToolStripButton_close_dwg_Click(sender As Object, e As EventArgs) Handles ToolStripButton_close_dwg.Click
        ' With OrElse, no prompt is shown when no drawing is open.
        If Not Bool_Open_dwg OrElse Proposer_Enregistrement() = MsgBoxResult.Cancel Then Exit Sub
        Using Class_teigha As New Class_DRANERO_Teigha
            Class_teigha.Arret_Teigha(hDevice, db, lm)
        End Using
        ' Both flags and the layout list are reset, so the menus then behave as if no drawing had
        ' been opened.
        Bool_Open_dwg = False
        Bool_modification_du_dwg = False
        ToolStripComboBox_Liste_presentation.Items.Clear()
        panel1.Invalidate()
    End Sub

    Private Sub RegenALLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegenALLToolStripMenuItem.Click
        Update_dessin()
    End Sub

    Private Sub QuitterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuitterToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ToolStripComboBox_Liste_presentation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox_Liste_presentation.SelectedIndexChanged
        If lm IsNot Nothing Then
            ' The layout is chosen by the name shown in the combo box. Graphics are then rebuilt
            ' for that layout before the redraw.
            lm.CurrentLayout = ToolStripComboBox_Liste_presentation.Text
            Using Class_teigha As New Class_DRANERO_Teigha
                Class_teigha.initializeGraphics(panel1, db, hDevice)
            End Using
            Update_dessin()
        End If
    End Sub

    Private Sub panel1_Paint(sender As Object, e As PaintEventArgs) Handles panel1.Paint
        If hDevice IsNot Nothing Then hDevice.Update()
    End Sub

    Private Sub panel1_Resize(sender As Object, e As EventArgs) Handles panel1.Resize
        If hDevice IsNot Nothing Then
            ' OnSize passes the new client area, so the view matches the panel before it is
            ' redrawn.
            hDevice.OnSize(panel1.ClientRectangle)
            hDevice.Update()
        End If
    End Sub

    ''' <summary>
    ''' Pendant une insertion (Bool_Insertion), le clic pose le bloc str_bloc_insertion au point
    ''' du dessin cliqué.
    ''' </summary>
    Private Sub panel1_MouseClick(sender As Object, e As MouseEventArgs) Handles panel1.MouseClick
        If Bool_Insertion And Bool_Open_dwg Then
            ' ScreenToWorld turns panel pixel coordinates into drawing coordinates. Only X and Y
            ' are passed to the insertion.
            Dim Point_clic As Teigha.Geometry.Point3d = hDevice.ActiveView.ScreenToWorld(e.X, e.Y)
            Using Class_teigha As New Class_DRANERO_Teigha
                Class_teigha.Insertion_Bloc_Model_Space(db, str_bloc_insertion, Point_clic.X, Point_clic.Y, Nothing, Nothing)
            End Using
            ' Insertion is single-shot: one click places one block, and later clicks do nothing
            ' until Bool_Insertion is set again.
            Bool_Insertion = False
            Bool_modification_du_dwg = True
            Update_dessin()
        End If
    End Sub

#End Region


#Region "CARNET DE CABLES"

    ''' <summary>
    ''' Actualise le carnet de câbles depuis le dessin.
    ''' </summary>
    Public Sub Actualiser_Datagridview_cables()
        ' The grid is emptied first, so it then holds only the rows that Creation_Carnet_cable
        ' writes.
        DataGridView_Carnet_Cables.Rows.Clear()
        Using Class_carnet As New Class_Outils_Carnet_Cables
            Class_carnet.Creation_Carnet_cable(db, DataGridView_Carnet_Cables, False, Nothing)
        End Using
    End Sub

    ''' <summary>
    ''' Efface du dessin les étiquettes du circuit sélectionné dans TreeView_Liste : ses noeuds
    ''' "ETIQUETTE CABLE" portent leur handle.
    ''' </summary>
    Public Sub effacer_circuit_etiquette_depuis_treeview(ByVal Bool_message As Boolean)
        Using Class_teigha As New Class_DRANERO_Teigha
            ' Only the direct children of the selected node are visited, not deeper levels.
            For Each Node_etiquette As TreeNode In TreeView_Liste.SelectedNode.Nodes
                Class_teigha.Effacer_espace_object_DB_element_suivant_Handle(db, Node_etiquette.Name)
            Next
        End Using
        ' The flag is set even when the selected node has no children.
        Bool_modification_du_dwg = True
        ' Passing False lets batch callers delete many circuits and show a single message at the
        ' end.
        If Bool_message Then MsgBox("Etiquettes du circuit effacées", vbInformation, "DRANERO-BrasaNix")
    End Sub

#End Region

End Class
