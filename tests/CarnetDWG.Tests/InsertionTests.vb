Imports System.Collections.Concurrent
Imports CarnetDWG
Imports Teigha.DatabaseServices

''' <summary>
''' Onglets Insertion et Bâtiment, et menus de groupes du carnet, sur tests/data/Batiment.dwg :
''' groupes C1 (étiquette C1 tenant TD1, prises en (0,0), (3,4), (3,10), texte « Bureau 12 »),
''' C2 (étiquette C2 tenant TD2, deux luminaires), TEXTE (un texte seul) et VIDE (un luminaire, sans
''' étiquette), deux spots hors groupe, axes Y = 80 et 40, balises (0,-10) TD1 15, (100,0) TD2 40cm,
''' (2,2) sans tenant 5.5, échelle 1 et hauteur « 4.2 m » ; puissance des luminaires 50.5, hauteur
''' des prises 1.5 : en culture française, 4.2 compte pour 4 (entier) et 50.5 pour 50,5.
''' </summary>
Public Class InsertionTests
    Implements IDisposable

    ''' <summary>
    ''' Queue of expected answers, each pairing the dialog type it targets with the action to run on
    ''' it. It is shared because the timer handler is shared, and it is first-in first-out, so
    ''' answers must be queued in the order the dialogs open.
    ''' </summary>
    Private Shared ReadOnly Reponses As New ConcurrentQueue(Of KeyValuePair(Of Type, Action(Of Form)))
    ''' <summary>
    ''' Created once and kept for the whole run; Bool_actif alone decides whether its ticks do
    ''' anything.
    ''' </summary>
    Private Shared Minuteur As Timer
    Private Shared Bool_actif As Boolean

    ' Le minuteur ne touche pas aux fenêtres des autres classes de tests
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Also empties any answer a test queued but never used, so the next test's dialog cannot
        ' consume it.
        Bool_actif = False
        While Reponses.TryDequeue(Nothing)
        End While
    End Sub

    ''' <summary>
    ''' La prochaine fenêtre de type T ouverte par ShowDialog reçoit cette réponse.
    ''' </summary>
    Private Shared Sub Repondre(Of T As Form)(Reponse As Action(Of T))
        ' The typed action is wrapped in an Action(Of Form) that casts back to T, and the type key
        ' is what Repondre_fenetre matches against the open dialog.
        Reponses.Enqueue(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(Fenetre_modale) Reponse(CType(Fenetre_modale, T))))
    End Sub

    ' Une fenêtre sans réponse prévue, ou dont la réponse échoue ou est refusée, est annulée : le test
    ' échoue sans rester bloqué.
    Private Shared Sub Repondre_fenetre(sender As Object, e As EventArgs)
        If Not Bool_actif Then Return
        ' Only visible modal dialogs of the three types used here are handled. ToList takes a
        ' snapshot, because setting DialogResult closes a form and changes OpenForms during the
        ' loop.
        For Each Fenetre_modale In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal AndAlso (TypeOf x Is Form_Inserer_Bloc OrElse TypeOf x Is Form_Select_Layer OrElse TypeOf x Is Form_Informations_groupe)).ToList
            Dim Reponse As KeyValuePair(Of Type, Action(Of Form))
            ' Only the head of the queue is tried, and it is removed only when its type matches
            ' this dialog. An answer meant for a later dialog of another type therefore waits its
            ' turn instead of being lost.
            If Reponses.TryPeek(Reponse) AndAlso Reponse.Key.IsInstanceOfType(Fenetre_modale) AndAlso Reponses.TryDequeue(Reponse) Then
                Try
                    ' An exception from the answer is swallowed so the dialog is still closed by
                    ' the next step; the test then fails on its assertions rather than hanging.
                    Reponse.Value.Invoke(Fenetre_modale)
                Catch
                End Try
            End If
            ' An answer that clicked a closing button has already set DialogResult. Otherwise the
            ' dialog is cancelled, which ends its ShowDialog loop.
            If Fenetre_modale.DialogResult = DialogResult.None Then Fenetre_modale.DialogResult = DialogResult.Cancel
        Next
    End Sub

    ''' <summary>
    ''' Copie de Batiment.dwg (ou le dessin donné) ouverte, carnet vidé (Actualiser_Datagridview_cables
    ''' ajoute ses lignes à celles déjà là) puis onglet Insertion actualisé.
    ''' </summary>
    Private Shared Function Batiment(Optional Str_fichier As String = Nothing) As Form_DRANERO_BrasaNix
        ' The queue is emptied here, so each test must call Repondre after Batiment, never before.
        While Reponses.TryDequeue(Nothing)
        End While
        Bool_actif = True
        ' With no file given, a fresh copy of Batiment.dwg is opened, so edits never reach the
        ' test data.
        Dim f = Ouvrir(If(Str_fichier, Copie("Batiment.dwg")))
        Sur_UI(Sub()
                   ' The Windows Forms timer raises Tick through the message loop of the thread
                   ' that created it, and that loop keeps running while a dialog is shown with
                   ' ShowDialog, which lets pending dialogs be answered.
                   If Minuteur Is Nothing Then
                       Minuteur = New Timer With {.Interval = 50, .Enabled = True}
                       AddHandler Minuteur.Tick, AddressOf Repondre_fenetre
                   End If
                   f.DataGridView_Carnet_Cables.Rows.Clear()
                   ' ToolStripButton5 is the refresh every test starts from; some tests click it
                   ' again to re-read the drawing.
                   f.ToolStripButton5.PerformClick()
               End Sub)
        Return f
    End Function

    ' Objets de chaque groupe du dessin ouvert
    Private Shared Function Groupes(f As Form_DRANERO_BrasaNix) As Dictionary(Of String, List(Of DBObject))
        Dim Liste As New Dictionary(Of String, List(Of DBObject))
        ' Keys are group names from the drawing's group dictionary, and each value lists the
        ' group's entities opened for read, in the group's order.
        For Each Entree As DBDictionaryEntry In CType(f.db.GroupDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)
            Liste(Entree.Key) = CType(Entree.Value.GetObject(OpenMode.ForRead), Group).GetAllEntityIds.Select(Function(Id) Id.GetObject(OpenMode.ForRead)).ToList
        Next
        Return Liste
    End Function

    ' Nom du bloc d'une référence (celui du bloc dynamique), sinon le type de l'objet
    Private Shared Function Nom(o As DBObject) As String
        ' DynamicBlockTableRecord gives the defining block even when the reference's own record is
        ' anonymous, so dynamic references still report their block's name.
        If TypeOf o Is BlockReference Then Return CType(CType(o, BlockReference).DynamicBlockTableRecord.GetObject(OpenMode.ForRead), BlockTableRecord).Name
        Return o.GetType.Name
    End Function

    Private Shared Function Noms(f As Form_DRANERO_BrasaNix, Str_groupe As String) As List(Of String)
        Return Groupes(f)(Str_groupe).Select(AddressOf Nom).ToList
    End Function

    ' Références du bloc dans l'espace objet
    Private Shared Function Blocs(f As Form_DRANERO_BrasaNix, Str_bloc As String) As List(Of BlockReference)
        ' Scans the current space of the database and compares names through Nom, so dynamic
        ' references match their block.
        Dim BTR As BlockTableRecord = f.db.CurrentSpaceId.GetObject(OpenMode.ForRead)
        Return BTR.Cast(Of ObjectId).Select(Function(Id) Id.GetObject(OpenMode.ForRead)).OfType(Of BlockReference).Where(Function(br) Nom(br) = Str_bloc).ToList
    End Function

    Private Shared Function Attribut(br As BlockReference, Str_tag As String) As String
        ' First throws when no attribute carries the tag, which fails the test at the lookup.
        Return br.AttributeCollection.Cast(Of ObjectId).Select(Function(Id) CType(Id.GetObject(OpenMode.ForWrite), AttributeReference)).First(Function(a) a.Tag = Str_tag).TextString
    End Function

    Private Shared Function Etiquette(f As Form_DRANERO_BrasaNix, Str_repere As String) As BlockReference
        Return Blocs(f, "DRANERO_Repere_cable_T").First(Function(br) Attribut(br, "REPERE") = Str_repere)
    End Function

    Private Shared Function Propriete(br As BlockReference, Str_nom As String) As Double
        ' First throws if the property is missing, and the value is returned as Double, so it must
        ' hold a number.
        Return br.DynamicBlockReferencePropertyCollection.Cast(Of DynamicBlockReferenceProperty).First(Function(p) p.PropertyName = Str_nom).Value
    End Function

    Private Shared Function Ligne(f As Form_DRANERO_BrasaNix, Str_repere As String) As Integer
        ' Row index of the first carnet row whose Column_Reperer value equals the mark; throws if
        ' the mark is absent.
        Return f.DataGridView_Carnet_Cables.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Column_Reperer").Value = Str_repere).Index
    End Function

    Private Shared Function Cellule(f As Form_DRANERO_BrasaNix, Str_repere As String, Str_colonne As String) As Object
        Return f.DataGridView_Carnet_Cables.Item(Str_colonne, Ligne(f, Str_repere)).Value
    End Function

    ' Sélectionne dans le carnet une cellule de la ligne de chaque repère
    Private Shared Sub Selectionner(f As Form_DRANERO_BrasaNix, ParamArray Str_reperes As String())
        ' The selection is cleared first, so commands acting on selected rows see only the listed
        ' marks.
        f.DataGridView_Carnet_Cables.ClearSelection()
        For Each Str_repere In Str_reperes
            f.DataGridView_Carnet_Cables.Item("Column_Reperer", Ligne(f, Str_repere)).Selected = True
        Next
    End Sub

    Private Shared Function Colonne(Grille As DataGridView, Str_colonne As String) As Double()
        ' Every row is converted with CDbl, in display order.
        Return Grille.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDbl(r.Cells(Str_colonne).Value)).ToArray
    End Function

    <Fact>
    Public Sub Actualiser_remplit_l_arbre_les_axes_les_balises_et_l_echelle()
        Dim f = Batiment()
        Sur_UI(Sub()
                   ' Tree nodes are keyed by group name; VIDE has no label, so it gets no child
                   ' node.
                   Assert.Equal({"C1", "C2", "TEXTE", "VIDE"}, f.TreeView_Liste.Nodes.Cast(Of TreeNode).Select(Function(n) n.Name))
                   Assert.Contains("Repère cable : C1 - Description : Bureau", f.TreeView_Liste.Nodes("C1").Text)
                   Assert.Equal("ETIQUETTE CABLE", f.TreeView_Liste.Nodes("C1").Nodes(0).Text)
                   Assert.Empty(f.TreeView_Liste.Nodes("VIDE").Nodes)
                   ' Un groupe s'ouvre sur ses éléments
                   f.TreeView_Liste.Nodes("C1").Expand()
                   Assert.True(f.TreeView_Liste.Nodes("C1").IsExpanded)
                   ' Axis positions are listed ascending, 40 then 80.
                   Assert.Equal({40.0, 80.0}, Colonne(f.DataGridView_Axe, "Column_Axe_Point"))
                   ' The 40cm beacon gives 40, and the beacon without a panel keeps 5.5.
                   Assert.Equal({15.0, 40.0, 5.5}, Colonne(f.DataGridView_Balise, "Column_Balise_Distance"))
                   Assert.Equal("1", f.TextBox_Echelle.Text)
                   ' The scale block's height "4.2 m" gives the integer 4 under French culture.
                   Assert.Equal(4D, f.NumericUpDown_hauteur_bat.Value)
                   ' Writing "50cm" into the scale block's first attribute and refreshing again
                   ' shows that the height is re-read from the drawing, giving 50.
                   CType(Blocs(f, "DRANERO_ECHELLE")(0).AttributeCollection(0).GetObject(OpenMode.ForWrite), AttributeReference).TextString = "50cm"
                   f.ToolStripButton5.PerformClick()
                   Assert.Equal(50D, f.NumericUpDown_hauteur_bat.Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub Creer_un_groupe_par_bloc_avec_son_etiquette()
        Dim f = Batiment()
        ' Two dialogs open in turn: first the layer list, where SPOT is checked, then the block
        ' insertion dialog, accepted with Button1.
        Repondre(Of Form_Select_Layer)(Sub(d)
                                           d.CheckedListBox1.SetItemChecked(d.CheckedListBox1.Items.IndexOf("SPOT"), True)
                                           d.OK_Button.PerformClick()
                                       End Sub)
        Repondre(Of Form_Inserer_Bloc)(Sub(d) d.Button1.PerformClick())
        Sur_UI(Sub()
                   f.ToolStripMenuItem_Créer_groupe.PerformClick()
                   Dim Spots = Blocs(f, "SPOT")
                   For Each Spot In Spots
                       ' Each spot gets its own group, named by the spot's handle, holding the
                       ' spot and then a new label.
                       Assert.Equal({"SPOT", "DRANERO_Repere_cable_T"}, Noms(f, Spot.Handle.ToString))
                   Next
                   ' One new group per spot, plus the four groups already in the file.
                   Assert.Equal(Spots.Count + 4, Groupes(f).Count)
                   Assert.True(Champ(f, "Bool_modification_du_dwg"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Inserer_l_etiquette_de_circuit_dans_les_groupes_qui_n_en_ont_pas()
        Dim f = Batiment()
        Repondre(Of Form_Inserer_Bloc)(Sub(d) d.Button1.PerformClick())
        Sur_UI(Sub()
                   Messages.Clear()
                   f.ToolStripMenuItem_insertion_etiquette_circuit.PerformClick()
                   ' TEXTE, sans bloc, passe avant VIDE : un message le nomme et la boucle continue
                   Assert.Contains(Messages, Function(m) m.Contains("aucune boite de dérivation ou bloc dans le groupe TEXTE"))
                   Assert.Contains(Messages, Function(m) m.Contains("Traitement terminé"))
                   Assert.All(Groupes(f).Keys.Where(Function(g) g <> "TEXTE"), Sub(g) Assert.Single(Noms(f, g), "DRANERO_Repere_cable_T"))
                   ' The label added to VIDE is its last block reference and sits on layer ELEC.
                   Assert.Equal("ELEC", Groupes(f)("VIDE").OfType(Of BlockReference).Last.Layer)
                   Messages.Clear()
                   ' Selecting VIDE in the tree targets the single-group command that follows; a
                   ' new answer is queued because each answer is used only once.
                   f.TreeView_Liste.SelectedNode = f.TreeView_Liste.Nodes("VIDE")
               End Sub)
        Repondre(Of Form_Inserer_Bloc)(Sub(d) d.Button1.PerformClick())
        Sur_UI(Sub()
                   f.ToolStripMenuItem_inserer_circuit_etiquette.PerformClick()
                   ' VIDE already got its label from the first command, so the second only reports
                   ' it and adds nothing.
                   Assert.Contains(Messages, Function(m) m.Contains("Etiquette de circuit déja présent"))
                   Assert.Single(Noms(f, "VIDE"), "DRANERO_Repere_cable_T")
               End Sub)
    End Sub

    <Fact>
    Public Sub Sous_etiquettes_inserees_une_fois_par_groupe_reperees_puis_effacees()
        Dim f = Batiment()
        ' The sub-label command runs twice, each run with its own insertion-dialog answer, yet C1
        ' must end with three sub-labels, not six.
        For i = 1 To 2
            Repondre(Of Form_Inserer_Bloc)(Sub(d) d.Button1.PerformClick())
            Sur_UI(Sub() f.ToolStripMenuItem11.PerformClick())
        Next
        Sur_UI(Sub()
                   Assert.Equal(3, Noms(f, "C1").Where(Function(n) n = "DRANERO_Sous_Repere_cable").Count)
                   Assert.DoesNotContain("DRANERO_Sous_Repere_cable", Noms(f, "C2"))
                   ' Yes answers the propagation prompt and is set back to OK right after, so
                   ' later message boxes get OK again.
                   Reponse_MsgBox = DialogResult.Yes
                   f.ToolStripMenuItem_propager_repere.PerformClick()
                   Reponse_MsgBox = DialogResult.OK
                   ' Every sub-label carries the values of C1's carnet row: mark, cable, type,
                   ' breaker and panel.
                   Assert.All(Blocs(f, "DRANERO_Sous_Repere_cable"), Sub(b) Assert.Equal({"C1", "3G2.5", "U1000", "Q1", "TD1"}, {"REPERE", "CABLE", "TYPE", "DISJONCTEUR", "ARMOIRE"}.Select(Function(t) Attribut(b, t))))
               End Sub)
        Repondre(Of Form_Inserer_Bloc)(Sub(d) d.Button1.PerformClick())
        Sur_UI(Sub()
                   f.ToolStripMenuItem_effacer_sous_etiquette.PerformClick()
                   Assert.Empty(Blocs(f, "DRANERO_Sous_Repere_cable"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Sous_etiquettes_des_lignes_et_du_groupe_selectionnes()
        ' Prises en bloc dynamique : leurs références portent un nom anonyme
        Dim Str_fichier = Copie("Batiment.dwg")
        ' The copy is edited as text before opening, adding a Distance parameter to the outlet
        ' definition so its references become dynamic.
        IO.File.WriteAllText(Str_fichier, IO.File.ReadAllText(Str_fichier).Replace("#DESC#Prise de courant" & vbLf, "#DESC#Prise de courant" & vbLf & "DP=Distance|0|D:0" & vbLf))
        Dim f = Batiment(Str_fichier)
        Repondre(Of Form_Inserer_Bloc)(Sub(d) d.Button1.PerformClick())
        Sur_UI(Sub()
                   Selectionner(f, "C1")
                   ' A second cell of the same row is also selected, yet only three sub-labels
                   ' appear, so a row counts once however many of its cells are selected.
                   f.DataGridView_Carnet_Cables.Item("Column_Section", Ligne(f, "C1")).Selected = True
                   f.InsérerLesSousEtiquettesToolStripMenuItem.PerformClick()
                   Assert.Equal(3, Blocs(f, "DRANERO_Sous_Repere_cable").Count)
                   Reponse_MsgBox = DialogResult.Yes
                   f.PropagerLesRepéresAuxSousEtiquettesToolStripMenuItem.PerformClick()
                   Reponse_MsgBox = DialogResult.OK
                   Assert.All(Blocs(f, "DRANERO_Sous_Repere_cable"), Sub(b) Assert.Equal("C1", Attribut(b, "REPERE")))
               End Sub)
        Repondre(Of Form_Inserer_Bloc)(Sub(d) d.Button1.PerformClick())
        Sur_UI(Sub()
                   f.EffacerLesSousEtiquettesToolStripMenuItem.PerformClick()
                   Assert.Empty(Blocs(f, "DRANERO_Sous_Repere_cable"))
                   ' This time the group is chosen in the tree, for the tree menu's insertion
                   ' command.
                   f.TreeView_Liste.SelectedNode = f.TreeView_Liste.Nodes("C1")
               End Sub)
        Repondre(Of Form_Inserer_Bloc)(Sub(d) d.Button1.PerformClick())
        Sur_UI(Sub()
                   f.ToolStripMenuItem12.PerformClick()
                   ' The tree-menu path inserts the same three sub-labels in C1.
                   Assert.Equal(3, Noms(f, "C1").Where(Function(n) n = "DRANERO_Sous_Repere_cable").Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub Effacer_les_groupes_sans_etiquette_et_supprimer_un_groupe()
        Dim f = Batiment()
        Sur_UI(Sub()
                   ' TEXTE and VIDE have no label and are erased; C1 and C2 remain.
                   f.ToolStripMenuItem_effacer_les_groupes_sans_etiquettes.PerformClick()
                   Assert.Equal({"C1", "C2"}, Groupes(f).Keys)
                   f.TreeView_Liste.SelectedNode = f.TreeView_Liste.Nodes("C2")
                   Reponse_MsgBox = DialogResult.Yes
                   f.SupprimerGroupeToolStripMenuItem.PerformClick()
                   Reponse_MsgBox = DialogResult.OK
                   ' Deleting C2 also erases its label, leaving only C1's.
                   Assert.Equal({"C1"}, Groupes(f).Keys)
                   Assert.Equal({"C1"}, Blocs(f, "DRANERO_Repere_cable_T").Select(Function(b) Attribut(b, "REPERE")))
                   ' The luminaires stay in the space: the two from C2 plus the one from VIDE give
                   ' 3, even though both groups are gone.
                   Assert.Equal(3, Blocs(f, "LUMINAIRE").Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub Information_groupe_de_l_arbre_montre_sa_ligne_du_carnet()
        Dim f = Batiment()
        Sur_UI(Sub()
                   f.TreeView_Liste.SelectedNode = f.TreeView_Liste.Nodes("C2")
                   f.InformationGroupeToolStripMenuItem.PerformClick()
                   ' The command switches to the carnet tab and puts the current cell on C2's row.
                   Assert.Same(f.TabPage_Carnet_Cables, f.TabControl_Applications.SelectedTab)
                   Assert.Equal(Ligne(f, "C2"), f.DataGridView_Carnet_Cables.CurrentCell.RowIndex)
               End Sub)
    End Sub

    <Fact>
    Public Sub Aligner_les_etiquettes_sur_l_axe_toutes_ou_selectionnees()
        ' Each variant gets a freshly opened copy, so the first run's alignment does not carry
        ' into the second.
        For Each Bool_selection In {False, True}
            Dim f = Batiment()
            Repondre(Of Form_Select_Layer)(Sub(d)
                                               ' The layer dialog is answered with ETIQUETTES
                                               ' checked.
                                               d.CheckedListBox1.SetItemChecked(d.CheckedListBox1.Items.IndexOf("ETIQUETTES"), True)
                                               d.OK_Button.PerformClick()
                                           End Sub)
            Sur_UI(Sub()
                       If Bool_selection Then
                           Selectionner(f, "C1", "C2")
                           f.AlignerLesEtiquettesSélectionnéesToolStripMenuItem.PerformClick()
                       Else
                           f.ToolStripMenuItem_Aligner_Etiquette.PerformClick()
                       End If
                       ' C2 à 5 sur l'axe chevauche C1 à 0 : elle part à une largeur d'étiquette + 20 %
                       Dim Largeur As Double = f.My_Form_Parametre.NumericUpDown_Largeur_etiquette.Value
                       ' With the default width of 10, the expected offset is 10 × 1.2 − 5 = 7;
                       ' the width is read at run time and compared to 6 decimal places.
                       Assert.Equal(Largeur * 1.2 - 5, Propriete(Etiquette(f, "C2"), "PositionAxe X"), 6)
                       Assert.Equal(Largeur * 1.2 - 5, Propriete(Etiquette(f, "C2"), "PositionAngle X"), 6)
                       ' C1, at the start of the axis, is not moved.
                       Assert.Equal(0.0, Propriete(Etiquette(f, "C1"), "PositionAxe X"))
                       Assert.True(Champ(f, "Bool_modification_du_dwg"))
                   End Sub)
        Next
    End Sub

    <Fact>
    Public Sub Informations_groupe_enregistre_la_ligne_puis_passe_a_la_suivante()
        Dim f = Batiment()
        ' Only C1 is selected, yet two dialogs open in turn. The first, answered No, saves C1's
        ' description and moves on to C2; the second, answered OK, saves and stops.
        Repondre(Of Form_Informations_groupe)(Sub(d)
                                                  d.TextBox_Description.Text = "Bureau 12"
                                                  d.DialogResult = DialogResult.No
                                              End Sub)
        Repondre(Of Form_Informations_groupe)(Sub(d)
                                                  ' The second answer builds its text from the mark
                                                  ' shown in the dialog, so "C2 couloir" proves that
                                                  ' the dialog had moved to C2.
                                                  d.TextBox_Description.Text = d.TextBox_Repere.Text & " couloir"
                                                  d.DialogResult = DialogResult.OK
                                              End Sub)
        Sur_UI(Sub()
                   Selectionner(f, "C1")
                   f.InformationsGroupeToolStripMenuItem1.PerformClick()
                   Assert.Equal("Bureau 12", Cellule(f, "C1", "Column_Description"))
                   Assert.Equal("C2 couloir", Cellule(f, "C2", "Column_Description"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Importer_les_puissances_en_W()
        Dim f = Batiment()
        Sur_UI(Sub()
                   Selectionner(f, "C1", "C2")
                   Reponse_MsgBox = DialogResult.Yes
                   f.ImporterLesPuissancesToolStripMenuItem.PerformClick()
                   Reponse_MsgBox = DialogResult.OK
                   ' C2's two luminaires give 2 × 50.5 = 101W, with the decimal read as 50,5 under
                   ' French culture.
                   Assert.Equal("300W", Cellule(f, "C1", "Column_Puissance"))
                   Assert.Equal("101W", Cellule(f, "C2", "Column_Puissance"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Longueurs_avec_et_sans_le_tenant()
        Dim f = Batiment()
        Sur_UI(Sub()
                   ' Groupe : demi-périmètre des prises 3 + 10, plus le plus court détour vers une balise
                   ' (du tenant TD1 : 10 jusqu'à (0,-10) ; sans tenant : 3 jusqu'à (2,2)) ; balise : sa
                   ' distance ; descentes : (4 - 1,5) x 3 prises ; câble : (3,10) (3,4) (0,0) = 6 + 5.
                   Using d As New Form_Informations_groupe
                       d.Load_Informations(f.db, f.DataGridView_Carnet_Cables, Ligne(f, "C1"))
                       d.Parametre_ouverture_form()
                       Assert.Equal({"23", "15", "16", "5,5", "7,5", "11"}, {d.TextBox_AVEC_TENANT_Groupe.Text, d.TextBox_AVEC_TENANT_Balise.Text, d.TextBox_SANS_TENANT_Groupe.Text, d.TextBox_SANS_TENANT_Balise.Text, d.TextBox_Hauteur.Text, d.TextBox_Longueur_cables.Text})
                   End Using
                   Selectionner(f, "C1")
                   Reponse_MsgBox = DialogResult.Yes
                   f.ImporterLesLongueursToolStripMenuItem.PerformClick()
                   ' With the panel: group 23 + beacon 15 + drops 7.5 = 45.5; the cable length of
                   ' 11 is not part of this total.
                   Assert.Equal("45,5m", Cellule(f, "C1", "Column_Longueur"))
                   f.ImporterLesLongueursTotalesSANSVérificationsDuTenantToolStripMenuItem.PerformClick()
                   Reponse_MsgBox = DialogResult.OK
                   ' Without the panel: 16 + 5.5 + 7.5 = 29; the same Yes answer serves both
                   ' import commands.
                   Assert.Equal("29m", Cellule(f, "C1", "Column_Longueur"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Inserer_les_cables_entre_les_blocs_du_groupe_une_fois()
        Dim f = Batiment()
        Sur_UI(Sub()
                   ' Le plan n'a pas de câble : il prend celui du dessin modèle livré, comme un utilisateur
                   Using Class_Insertion As New Class_Insertion_cables
                       Class_Insertion.Importations_Bloc(f.db, "DRANERO_CABLE")
                   End Using
                   Selectionner(f, "C1")
                   ' Run twice on C1; the second run must report that the cable is already present
                   ' and add none.
                   For i = 1 To 2
                       Messages.Clear()
                       f.InsérerLesCablesEntreBlocsToolStripMenuItem.PerformClick()
                   Next
                   Assert.Contains(Messages, Function(m) m.Contains("CABLE déja présent"))
                   ' Each polyline is reduced to its bounding box, rounded to 6 places so
                   ' floating-point noise does not break the string comparison.
                   Dim Cables = Groupes(f)("C1").OfType(Of Polyline).Select(Function(p) String.Join(" ", {p.Bounds.Value.MinPoint.X, p.Bounds.Value.MinPoint.Y, p.Bounds.Value.MaxPoint.X, p.Bounds.Value.MaxPoint.Y}.Select(Function(v) Math.Round(v, 6))))
                   ' Sorted, the two boxes are the segments (0,0)-(3,4) and (3,4)-(3,10), one for
                   ' each pair of successive outlets.
                   Assert.Equal({"0 0 3 4", "3 4 3 10"}, Cables.OrderBy(Function(c) c))
                   Assert.True(Champ(f, "Bool_modification_du_dwg"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Importer_les_textes_des_groupes_dans_la_description()
        Dim f = Batiment()
        Sur_UI(Sub()
                   Selectionner(f, "C1", "C2")
                   f.ImporterLesTextesDesGroupesDansLaDescriptionToolStripMenuItem.PerformClick()
                   ' C1's group text is written with a "Texte : " prefix and a " /// " separator.
                   Assert.Equal("Texte : Bureau 12 /// ", Cellule(f, "C1", "Column_Description"))
                   Assert.Equal("Couloir", Cellule(f, "C2", "Column_Description"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Ouvrir_mes_modeles_dans_le_logiciel()
        ' Le dessin modèle livré, copié au démarrage ; le bouton de l'onglet Insertion et celui de l'Aide
        For Each Str_onglet In {"TabPage_Insertion", "TabPage_Aide_Licence"}
            Dim f = Batiment()
            Sur_UI(Sub()
                       f.TabControl_Applications.SelectedTab = f.TabControl_Applications.TabPages(Str_onglet)
                       If Str_onglet = "TabPage_Insertion" Then f.Button_Open_DWG.PerformClick() Else f.Button9.PerformClick()
                       Assert.True(Champ(f, "Bool_Open_dwg"))
                       ' The opened drawing is the model file at Path_MES_MODELS.
                       Assert.Equal(New Class_Logiciel_DRANERO_Brasanix().Path_MES_MODELS, f.db.Filename)
                   End Sub)
        Next
    End Sub

End Class
