Imports Teigha.DatabaseServices
''' <summary>
''' Affiche le groupe de l'étiquette d'une ligne du carnet de câbles : les valeurs de la ligne, les
''' blocs, textes et attributs du groupe, sa puissance et ses longueurs avec et sans tenant. Les
''' calculs sont ceux de Class_Insertion_cables ; les grilles des blocs et des balises sont celles
''' de la fenêtre principale. Précédent rend Yes, Suivant No, OK Ok : l'appelant enregistre la ligne.
''' </summary>
Public Class Form_Informations_groupe

    'True pendant Load_Informations quand la fenêtre va être affichée : importe aussi les textes et attributs du groupe
    Public Bool_importation_nomenclature As Boolean = False

    ''' <summary>
    ''' Charge la ligne Int_row du carnet puis calcule la puissance et les longueurs du groupe de son
    ''' étiquette. Laisse dans DataGridView_Blocs de la fenêtre principale les blocs à relier par câble.
    ''' </summary>
    Public Sub Load_Informations(ByRef db As Database, ByRef DataGridView_Carnet_Cables As DataGridView, Int_row As Integer)
        With DataGridView_Carnet_Cables
            TextBox_Repere.Text = .Item("Column_Reperer", Int_row).Value
            TextBox_Section_cable.Text = .Item("Column_Section", Int_row).Value
            TextBox_Type_cable.Text = .Item("Column_Type", Int_row).Value
            TextBox_Disjoncteur.Text = .Item("Column_Repere_disjoncteur", Int_row).Value
            TextBox_Armoire.Text = .Item("Column_Armoire", Int_row).Value
            TextBox_Description.Text = .Item("Column_Description", Int_row).Value
            TextBox_Commentaire.Text = .Item("Column_Commentaire", Int_row).Value
            TextBox_Longueur.Text = .Item("Column_Longueur", Int_row).Value
            TextBox_Puissance.Text = .Item("Column_Puissance", Int_row).Value
        End With
        Me.Text = "Informations groupe : " & TextBox_Repere.Text
        Dim Str_handle As String = CType(DataGridView_Carnet_Cables.Item("Column_Handel", Int_row).Value, String)

        Using Class_Insertion As New Class_Insertion_cables
            Charger_puissance(db, Class_Insertion, Str_handle, Not Bool_importation_nomenclature)

            'LONGUEURS : balises du dessin et tenant de l'étiquette
            Class_Insertion.Completer_les_balises_dans_tableau(db, Form_DRANERO_BrasaNix.DataGridView_Balise)
            TextBox_Tenant.Text = Class_Insertion.Attributs_TENANT_bloc_suviant_handle(db, Str_handle)
            Dim Str_long_balise As String = 0
            TextBox_AVEC_TENANT_Groupe.Text = Class_Insertion.Calcul_longueur_groupe(db, True, Form_DRANERO_BrasaNix.DataGridView_Blocs, TreeView_Groupe.Nodes("BLOCS").Nodes, DataGridView_Puissance, Form_DRANERO_BrasaNix.DataGridView_Balise, Str_long_balise, TextBox_Tenant.Text, Str_handle)
            TextBox_AVEC_TENANT_Balise.Text = Str_long_balise
            Str_long_balise = 0
            TextBox_SANS_TENANT_Groupe.Text = Class_Insertion.Calcul_longueur_groupe(db, False, Form_DRANERO_BrasaNix.DataGridView_Blocs, TreeView_Groupe.Nodes("BLOCS").Nodes, DataGridView_Puissance, Form_DRANERO_BrasaNix.DataGridView_Balise, Str_long_balise, TextBox_Tenant.Text, Str_handle)
            TextBox_SANS_TENANT_Balise.Text = Str_long_balise

            'descentes depuis la hauteur du batiment ( attribut HAUTEUR de DRANERO_ECHELLE )
            Dim Bool_echelle As Boolean = False
            Dim Int_hauteur_batiment As Integer = 0
            Class_Insertion.Trouver_Scalle_DRANERO_ECHELLE(db, Bool_echelle, Int_hauteur_batiment)
            TextBox_Hauteur.Text = Class_Insertion.Calculer_les_longueurs_suivant_datagridview_nomenclature(DataGridView_Puissance, Int_hauteur_batiment)

            'en dernier : laisse DataGridView_Blocs trié dans l'ordre du câble
            TextBox_Longueur_cables.Text = Class_Insertion.Calcul_longueur_cables(db, Form_DRANERO_BrasaNix.DataGridView_Blocs, TreeView_Groupe.Nodes("BLOCS").Nodes, DataGridView_Puissance)
        End Using
    End Sub

    'Calcule seulement la puissance du groupe ( importation des puissances )
    Public Sub Load_Informations_pour_maj_all_puissance(ByRef db As Database, ByRef DataGridView_Carnet_Cables As DataGridView, Int_row As Integer)
        Using Class_Insertion As New Class_Insertion_cables
            Charger_puissance(db, Class_Insertion, CType(DataGridView_Carnet_Cables.Item("Column_Handel", Int_row).Value, String), True)
        End Using
    End Sub

    'Blocs du groupe dans l'arbre et la grille, descriptions des blocs en colonnes, puis total en W
    Private Sub Charger_puissance(ByRef db As Database, Class_Insertion As Class_Insertion_cables, Str_handle As String, Bool_only_puissance As Boolean)
        Class_Insertion.Liste_les_blocs_et_les_textes_dans_nodes(db, TreeView_Groupe, Str_handle, DataGridView_Puissance, Bool_only_puissance)
        Class_Insertion.Ajouter_description_au_datagridview_puissance(db, DataGridView_Puissance)
        Class_Insertion.Analyser_les_descriptions_pour_creer_les_colonnes(DataGridView_Puissance)
        TextBox_Info_puissance.Text = Class_Insertion.Calculer_les_puissances_suivant_datagridview_avec_mise_en_forme_en_W(DataGridView_Puissance)
    End Sub

    'Totaux : groupe + distance de la balise + descentes
    Public Sub Parametre_ouverture_form()
        TextBox_AVEC_TENANT_TOTAl.Text = Longueur_totale(TextBox_AVEC_TENANT_Groupe.Text, TextBox_AVEC_TENANT_Balise.Text)
        TextBox_SANS_TENANT_TOTAl.Text = Longueur_totale(TextBox_SANS_TENANT_Groupe.Text, TextBox_SANS_TENANT_Balise.Text)
        TreeView_Groupe.ExpandAll()
    End Sub

    Private Function Longueur_totale(Str_groupe As String, Str_balise As String) As String
        If TextBox_Hauteur.Text = "Erreur calcul" Then
            Return "Erreur calcul"
        End If
        Return CDbl(Str_groupe) + CDbl(Str_balise) + CDbl(TextBox_Hauteur.Text)
    End Function

    Private Sub Form_Informations_groupe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Parametre_ouverture_form()
    End Sub

End Class
