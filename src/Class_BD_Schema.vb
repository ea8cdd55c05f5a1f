''' <summary>
''' Defines the naming scheme for the drawing blocks of a schema made of departures, protections and
''' connections. It returns fixed block and attribute names, builds block names from grid choices,
''' and reads block names back into those choices. The Str_Mise_en_forme_ functions uppercase a
''' label, turn spaces into underscores and add a family prefix (RAC_, ELEM_, ADD_, RACAMONT_,
''' ELEMGEN_, JDB_). The Str_Nom_bloc_ functions then append an underscore and a phase digit taken
''' from the protection type. The Bool_test_ and Str_Retourne_ functions go the other way: they
''' recognise a family by prefix, by substring or by a fixed list, and map digits or prefixes back
''' to labels, some by scanning a ComboBox or a DataGridView combo column. Layout dimensions sit in
''' private fields reached through a few accessors, and a dispose pattern releases one owned handle.
''' </summary>
Public Class Class_BD_Schema
    Implements IDisposable

    ''' <summary>
    ''' Runs the shared cleanup with disposing True, then tells the garbage collector not to
    ''' finalize this instance, because its resources are already released.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Shared cleanup. The disposed flag makes repeated calls harmless, and the handle is only
    ''' disposed when the call comes from Dispose(), not when disposing is False.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                handle.Dispose()
            End If
        End If
        ' Set outside both branches, so every later call skips the handle whatever its disposing
        ' flag.
        Me.disposed = True
    End Sub

    ''' <summary>
    ''' Nothing to set up here: every layout field gets its value from its own initializer.
    ''' </summary>
    Sub New()

    End Sub
    ''' <summary>
    ''' Layout values for the sheet width and the insertion height of each block row. Only the folio
    ''' width, the departures per folio and three of the heights are read, through the Int_
    ''' accessors further down.
    ''' </summary>
    Dim int_Largeur_folios As Integer = 2970
    Dim int_decallage_folios As Integer = 400
    ''' <summary>
    ''' Nine departures per folio, returned by Int_Nombre_départ_par_folio.
    ''' </summary>
    Dim int_nombre_de_départ As Integer = 9
    Dim int_hauteur_insertion_départ As Integer = 265
    Dim int_largeur_repere_départ As Integer = 297
    Dim int_hauteur_insertion_protection As Integer = 1330
    Dim int_hauteur_insertion_AMONT_RACCORDEMENT As Integer = 1460
    Dim int_hauteur_insertion_RACCORDEMENT As Integer = 900
    Dim int_hauteur_insertion_APRES_PROTECTION As Integer = 1100
    Dim int_hauteur_insertion_JDB_AVAL As Integer = 1700
    Dim int_hauteur_insertion_JDB_AMONT As Integer = 2100
    ''' <summary>
    ''' Holds a fractional height, so it is declared Double despite its int_ prefix.
    ''' </summary>
    Dim int_hauteur_insertion_Element_JDB_AMONT As Double = 2027.7999
    Dim int_hauteur_insertion_Protection_JDB As Integer = 1750
    Dim int_hauteur_insertion_raccordement_depart_sur_jdb As Integer = 1600
    Dim int_hauteur_insertion_AMONT_RACCORDEMENT_JDB As Integer = 1885

    ''' <summary>
    ''' Block and attribute names are returned by functions so that each name is defined in one
    ''' place; changing a string here changes it for every caller.
    ''' </summary>
    Public Function Str_Bloc_PDG() As String
        ' Retourne le nom du bloc de demande de plote
        Return "FDP_PDG"
    End Function
    Public Function Str_Bloc_Folios() As String
        ' Retourne le nom du bloc de demande de plote
        Return "FDP_FOLIO"
    End Function
    Public Function Str_Bloc_Départ() As String
        Return "ELEM_DEPART"
    End Function

    Public Function Str_Bloc_Départ_Legende() As String
        'Retourne le nom du bloc de la legende du départ
        Return "ELEM_DEPART_LEGENDE"
    End Function

    ''' <summary>
    ''' Attribute tag names carried by the departure block, one function per tag.
    ''' </summary>
    Public Function Str_Attributs_BLOC_DEPART_NOM_DEPART() As String
        Return "NOM_DEPART"
    End Function

    Public Function Str_Attributs_BLOC_DEPART_DESCRIPTION1() As String
        Return "DESCRIPTION1"
    End Function

    Public Function Str_Attributs_BLOC_DEPART_DESCRIPTION2() As String
        Return "DESCRIPTION2"
    End Function

    Public Function Str_Attributs_BLOC_DEPART_DESCRIPTION3() As String
        Return "DESCRIPTION3"
    End Function

    Public Function Str_Attributs_BLOC_DEPART_REFERENCE1() As String
        Return "REFERENCE1"
    End Function

    Public Function Str_Attributs_BLOC_DEPART_REFERENCE2() As String
        Return "REFERENCE2"
    End Function

    Public Function Str_Attributs_BLOC_DEPART_REFERENCE3() As String
        Return "REFERENCE3"
    End Function

    Public Function Str_Attributs_BLOC_DEPART_TYPE_CABLE() As String
        Return "TYPE_CABLE"
    End Function

    Public Function Str_Attributs_BLOC_DEPART_CABLE() As String
        Return "CABLE"
    End Function

    Public Function Str_Attributs_BLOC_DEPART_LONGUEUR() As String
        Return "LONGUEUR"
    End Function

    Public Function Str_Attributs_BLOC_DEPART_PUISSANCE() As String
        Return "PUISSANCE"
    End Function

    Public Function Str_Attributs_BLOC_DEPART_TYPE_PROTECTION() As String
        Return "TYPE_PROTECTION"
    End Function


    Public Function Str_Attributs_BLOC_DEPART_CALIBRE() As String
        Return "CALIBRE"
    End Function

    Public Function Str_Attributs_BLOC_DEPART_COMMENTAIRE1() As String
        Return "COMMENTAIRE1"
    End Function

    Public Function Str_Attributs_BLOC_DEPART_COMMENTAIRE2() As String
        Return "COMMENTAIRE2"
    End Function

    Public Function Str_Attributs_BLOC_DEPART_COMMENTAIRE3() As String
        Return "COMMENTAIRE3"
    End Function


    ''' <summary>
    ''' Attribute tags of the protection block; NUMERO just below is the tag used for a connection
    ''' block.
    ''' </summary>
    Public Function Str_Attributs_BLOC_PROTECTION_REPERE() As String
        Return "REPERE"
    End Function

    Public Function Str_Attributs_BLOC_RACCORDEMENT() As String
        Return "NUMERO"
    End Function

    Public Function Str_Attributs_BLOC_PROTECTION_INTENSITE() As String
        Return "INTENSITE"
    End Function

    Public Function Str_Attributs_BLOC_PROTECTION_DIFFERENTIEL() As String
        Return "DIFFERENTIEL"
    End Function

    Public Function Str_Attributs_BLOC_PROTECTION_TYPE() As String
        Return "TYPE"
    End Function

    ''' <summary>
    ''' Tag names for the left, right and overall labels of a JDB block.
    ''' </summary>
    Public Function Str_Attributs_BLOC_JDB_Nom_Gauche() As String

        Return "REPERE-GAUCHE"

    End Function
    Public Function Str_Attributs_BLOC_JDB_Nom_Droit() As String

        Return "REPERE-DROIT"

    End Function
    Public Function Str_Attributs_BLOC_JDB_Nom() As String

        Return "REPERE-JDB"

    End Function

    Function Int_Nombre_départ_par_folio() As Integer
        Return int_nombre_de_départ
    End Function

    ''' <summary>
    ''' These two accessors return Double although the fields are Integer; VB widens the value
    ''' implicitly, so 1600 comes back as 1600.0.
    ''' </summary>
    Function Int_export_hauteur_insertion_Raccordement_Depart_sur_JDB() As Double
        Return int_hauteur_insertion_raccordement_depart_sur_jdb
    End Function
    Function Int_export_hauteur_insertion_JDB_AVAL() As Double
        Return int_hauteur_insertion_JDB_AVAL
    End Function
    Function Int_export_Largeur_folios() As Integer
        Return int_Largeur_folios
    End Function
    Function Int_export_hauteur_insertion_Protection_JDB() As Integer
        Return int_hauteur_insertion_Protection_JDB
    End Function
    ''' <summary>
    ''' Exact match, case-insensitive since both sides are uppercased. Every listed name ends in a
    ''' phase digit from 0 to 5, the digits Str_Nom_bloc_RACCORDEMENT builds (5 for Tri TNC-TNS). A
    ''' new connection label or digit needs its rows added here.
    ''' </summary>
    Function Bool_test_bloc_RACCORDEMENT(ByVal Str_Nom_bloc As String) As Boolean
        '***********************************************
        'Retourne vrai s'il s'agit d'un bloc de RACCORDEMENT
        '***********************************************
        Dim Retour As Boolean = False
        ' The table is rebuilt on every call and holds every accepted connection block name.
        ' Adding a new label or digit means adding rows here.
        Dim Table_bloc_racc As New DataTable
        Table_bloc_racc.Columns.Add("Element")
        ' These match what Str_Nom_bloc_RACCORDEMENT builds: the label "Bornes + BAES" with Mono
        ' gives RAC_BORNES_+_BAES_2.
        Table_bloc_racc.Rows.Add("RAC_BORNES_0")
        Table_bloc_racc.Rows.Add("RAC_BORNES_1")
        Table_bloc_racc.Rows.Add("RAC_BORNES_2")
        Table_bloc_racc.Rows.Add("RAC_BORNES_3")
        Table_bloc_racc.Rows.Add("RAC_BORNES_4")
        Table_bloc_racc.Rows.Add("RAC_BORNES_5")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_0")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_1")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_2")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_3")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_4")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_5")
        Table_bloc_racc.Rows.Add("RAC_RENVOIS_0")
        Table_bloc_racc.Rows.Add("RAC_RENVOIS_1")
        Table_bloc_racc.Rows.Add("RAC_RENVOIS_2")
        Table_bloc_racc.Rows.Add("RAC_RENVOIS_3")
        Table_bloc_racc.Rows.Add("RAC_RENVOIS_4")
        Table_bloc_racc.Rows.Add("RAC_RENVOIS_5")
        Table_bloc_racc.Rows.Add("RAC_AUCUN_0")
        Table_bloc_racc.Rows.Add("RAC_AUCUN_1")
        Table_bloc_racc.Rows.Add("RAC_AUCUN_2")
        Table_bloc_racc.Rows.Add("RAC_AUCUN_3")
        Table_bloc_racc.Rows.Add("RAC_AUCUN_4")
        Table_bloc_racc.Rows.Add("RAC_AUCUN_5")

        ' Longer names that share a shorter one's stem get their own rows. Because the comparison
        ' below is exact, RAC_BORNES_+_BAES_2 never matches these.
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_+_P._TENSION_0")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_+_P._TENSION_1")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_+_P._TENSION_2")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_+_P._TENSION_3")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_+_P._TENSION_4")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_+_P._TENSION_5")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_+_P._TENSION_TYPE_2_0")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_+_P._TENSION_TYPE_2_1")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_+_P._TENSION_TYPE_2_2")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_+_P._TENSION_TYPE_2_3")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_+_P._TENSION_TYPE_2_4")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_+_P._TENSION_TYPE_2_5")

        Table_bloc_racc.Rows.Add("RAC_BORNES_TYPE_2_0")
        Table_bloc_racc.Rows.Add("RAC_BORNES_TYPE_2_1")
        Table_bloc_racc.Rows.Add("RAC_BORNES_TYPE_2_2")
        Table_bloc_racc.Rows.Add("RAC_BORNES_TYPE_2_3")
        Table_bloc_racc.Rows.Add("RAC_BORNES_TYPE_2_4")
        Table_bloc_racc.Rows.Add("RAC_BORNES_TYPE_2_5")

        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_TYPE_2_0")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_TYPE_2_1")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_TYPE_2_2")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_TYPE_2_3")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_TYPE_2_4")
        Table_bloc_racc.Rows.Add("RAC_BORNES_+_BAES_TYPE_2_5")

        For ii As Integer = 0 To Table_bloc_racc.Rows.Count - 1
            Dim nom_element As String = Table_bloc_racc.Rows(ii).Item("Element").ToString
            nom_element = nom_element.ToUpper
            ' Str_Nom_bloc must be a real string, because it is uppercased for each row it is
            ' compared against.
            If Str_Nom_bloc.ToUpper = nom_element Then
                Retour = True
                Exit For
            End If
        Next
        Return Retour
    End Function

    Function Bool_test_bloc_Accessoire_Protection(ByVal Str_Nom_bloc As String) As Boolean
        '***********************************************
        'Retourne vrai s'il s'agit d'un bloc d'ACCESSOIRE_PROTECTION
        '***********************************************
        Dim Retour As Boolean = False
        Dim Table_bloc_Accessoire As New DataTable
        Table_bloc_Accessoire.Columns.Add("Element")
        ' The mixed-case entries are uppercased before the comparison, so their case here makes no
        ' difference.
        Table_bloc_Accessoire.Rows.Add("ADD_Bobine_MX")
        Table_bloc_Accessoire.Rows.Add("ADD_Contact_NO")
        Table_bloc_Accessoire.Rows.Add("ADD_Contact_NF")
        Table_bloc_Accessoire.Rows.Add("ADD_Contact_SD")
        For ii As Integer = 0 To Table_bloc_Accessoire.Rows.Count - 1
            Dim nom_element As String = Table_bloc_Accessoire.Rows(ii).Item("Element").ToString
            nom_element = nom_element.ToUpper
            ' Substring test, not an exact match: ADD_CONTACT_NO_3, built by
            ' Str_Nom_bloc_ACCESSOIRE_PROTECTION, contains ADD_CONTACT_NO and passes whatever its
            ' digit.
            If InStr(Str_Nom_bloc.ToUpper, nom_element) <> 0 Then
                Retour = True
                Exit For
            End If
        Next
        Return Retour
    End Function

    Function Bool_test_bloc_apres_disjoncteur(ByVal Str_Nom_bloc As String) As Boolean
        '***********************************************
        'Retourne vrai s'il s'agit d'un bloc d'ELEMENT PLACE APRES LE DISJONCTEUR
        '***********************************************
        Dim Retour As Boolean = False
        Dim Table_bloc_racc As New DataTable
        Table_bloc_racc.Columns.Add("Element")
        ' These entries are the forms that Str_Mise_en_forme_element_apres_protection gives the
        ' APRES_PROT labels; for example "Compteur Direct" becomes ELEM_COMPTEUR_DIRECT.
        Table_bloc_racc.Rows.Add("Elem_Telerupteur")
        Table_bloc_racc.Rows.Add("Elem_Horloge")
        Table_bloc_racc.Rows.Add("Elem_Contacteur")
        Table_bloc_racc.Rows.Add("Elem_Telecommande_BAES")
        Table_bloc_racc.Rows.Add("Elem_Symbole_Horloge")
        Table_bloc_racc.Rows.Add("Elem_Inter_crepusculaire")
        Table_bloc_racc.Rows.Add("Elem_Cpi")
        Table_bloc_racc.Rows.Add("Elem_Parafoudre")
        Table_bloc_racc.Rows.Add("Elem_Raccord_sous_protection")
        Table_bloc_racc.Rows.Add("Elem_1_Prise")
        Table_bloc_racc.Rows.Add("Elem_2_Prises")
        Table_bloc_racc.Rows.Add("Elem_3_Prises")
        Table_bloc_racc.Rows.Add("Elem_Aucun")
        Table_bloc_racc.Rows.Add("Elem_Renvoi")
        Table_bloc_racc.Rows.Add("Elem_Voyant")
        Table_bloc_racc.Rows.Add("Elem_Centrale_de_mesure")
        Table_bloc_racc.Rows.Add("Elem_Transformateur")
        Table_bloc_racc.Rows.Add("Elem_Alimentation")
        Table_bloc_racc.Rows.Add("Elem_Compteur_Direct")
        Table_bloc_racc.Rows.Add("Elem_Compteur_avec_renvois")

        For ii As Integer = 0 To Table_bloc_racc.Rows.Count - 1
            Dim nom_element As String = Table_bloc_racc.Rows(ii).Item("Element").ToString
            nom_element = nom_element.ToUpper
            ' Substring test, so a suffixed name such as ELEM_HORLOGE_2 matches ELEM_HORLOGE. Any
            ' hit returns True, so the order of the rows does not change the result.
            If InStr(Str_Nom_bloc.ToUpper, nom_element) <> 0 Then
                Retour = True
                Exit For
            End If
        Next
        Return Retour
    End Function

    Function Bool_test_bloc_JDB(ByVal Str_Nom_bloc As String) As Boolean
        Dim Retour As Boolean = False
        Try
            ' Prefix check on the name as given, with no uppercasing; Str_Nom_bloc_JDB always
            ' writes an uppercase JDB_. Any exception here becomes False instead of reaching the
            ' caller.
            If Microsoft.VisualBasic.Left(Str_Nom_bloc, 4) = "JDB_" Then
                Retour = True
            End If
        Catch ex As Exception
            Retour = False
        End Try

        Return Retour
    End Function

    Function Bool_test_bloc_Element_sur_JDB(ByVal Str_Nom_bloc As String) As Boolean
        Dim Retour As Boolean = False

        ' Looks for the ELEMGEN_ fragment anywhere in the name, without uppercasing first.
        ' Str_Nom_bloc_JDB_Element_Apres_protection_JDB builds names with this prefix.
        If InStr(Str_Nom_bloc, "ELEMGEN_") <> 0 Then
            Retour = True
        End If

        Return Retour
    End Function

    Function Bool_test_bloc_RACCORDEMENT_AMONT(ByVal Str_Nom_bloc As String) As Boolean
        '***********************************************
        'Retourne vrai s'il s'agit d'un bloc de RACCORDEMENT AMONT
        '***********************************************
        Dim Retour As Boolean = False
        ' Exact-match list like the connection one. The Aval and Amont families end in digits 0 to
        ' 4 and the GENERAL families in 1 to 5.
        Dim Table_bloc_racc As New DataTable
        Table_bloc_racc.Columns.Add("Element")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Aval_0")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Aval_1")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Aval_2")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Aval_3")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Aval_4")

        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Aval_-_Phase_2_0")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Aval_-_Phase_2_1")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Aval_-_Phase_2_2")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Aval_-_Phase_2_3")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Aval_-_Phase_2_4")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Aval_-_Phase_3_0")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Aval_-_Phase_3_1")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Aval_-_Phase_3_2")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Aval_-_Phase_3_3")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Aval_-_Phase_3_4")

        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Amont_0")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Amont_1")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Amont_2")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Amont_3")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Amont_4")

        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Amont_-_Phase_2_0")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Amont_-_Phase_2_1")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Amont_-_Phase_2_2")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Amont_-_Phase_2_3")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Amont_-_Phase_2_4")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Amont_-_Phase_3_0")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Amont_-_Phase_3_1")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Amont_-_Phase_3_2")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Amont_-_Phase_3_3")
        Table_bloc_racc.Rows.Add("RACAMONT_Sur_JDB_Amont_-_Phase_3_4")

        Table_bloc_racc.Rows.Add("RACAMONT_GENERAL_SUR_JDB_-_PHASE_2_1")
        Table_bloc_racc.Rows.Add("RACAMONT_GENERAL_SUR_JDB_-_PHASE_2_2")
        Table_bloc_racc.Rows.Add("RACAMONT_GENERAL_SUR_JDB_-_PHASE_2_3")
        Table_bloc_racc.Rows.Add("RACAMONT_GENERAL_SUR_JDB_-_PHASE_2_4")
        Table_bloc_racc.Rows.Add("RACAMONT_GENERAL_SUR_JDB_-_PHASE_2_5")

        Table_bloc_racc.Rows.Add("RACAMONT_GENERAL_SUR_JDB_-_PHASE_3_1")
        Table_bloc_racc.Rows.Add("RACAMONT_GENERAL_SUR_JDB_-_PHASE_3_2")
        Table_bloc_racc.Rows.Add("RACAMONT_GENERAL_SUR_JDB_-_PHASE_3_3")
        Table_bloc_racc.Rows.Add("RACAMONT_GENERAL_SUR_JDB_-_PHASE_3_4")
        Table_bloc_racc.Rows.Add("RACAMONT_GENERAL_SUR_JDB_-_PHASE_3_5")

        Table_bloc_racc.Rows.Add("RACAMONT_GENERAL_SUR_JDB_1")
        Table_bloc_racc.Rows.Add("RACAMONT_GENERAL_SUR_JDB_2")
        Table_bloc_racc.Rows.Add("RACAMONT_GENERAL_SUR_JDB_3")
        Table_bloc_racc.Rows.Add("RACAMONT_GENERAL_SUR_JDB_4")
        Table_bloc_racc.Rows.Add("RACAMONT_GENERAL_SUR_JDB_5")

        For ii As Integer = 0 To Table_bloc_racc.Rows.Count - 1
            Dim nom_element As String = Table_bloc_racc.Rows(ii).Item("Element").ToString
            nom_element = nom_element.ToUpper
            ' Both sides are uppercased. For example, "Sur JDB Aval" with Tri is built as
            ' RACAMONT_SUR_JDB_AVAL_3, which equals the uppercased row RACAMONT_Sur_JDB_Aval_3.
            If Str_Nom_bloc.ToUpper = nom_element Then
                Retour = True
                Exit For
            End If
        Next
        Return Retour
    End Function

    Function Bool_test_bloc_protection(ByVal Str_Nom_bloc As String) As Boolean
        '***********************************************
        'Retourne vrai s'il s'agit d'un bloc DE PROTECTION
        '***********************************************
        Dim Retour As Boolean = False
        ' Nested substring tests on the name as given; the first hit wins. A name built by
        ' Str_Nom_bloc_Protection, such as AP_SECT_4, contains one of these fragments. The
        ' fragment can appear anywhere in the name, not only at the start.
        If InStr(Str_Nom_bloc, "DISJ_") <> 0 Then
            Retour = True
        Else
            If InStr(Str_Nom_bloc, "INT_") <> 0 Then
                Retour = True
            Else
                If InStr(Str_Nom_bloc, "SECT_") <> 0 Then
                    Retour = True
                Else
                    If InStr(Str_Nom_bloc, "AUC_") <> 0 Then
                        Retour = True
                    End If
                End If
            End If
        End If
        Return Retour
    End Function

    Function Str_Retourne_type_protection(ByVal Str_Nom_bloc As String) As String
        'Retourne le type de protection a partir du nom du bloc DE PROTECTION
        Dim Retour As String = ""
        Dim Str_nom_bloc_ As String = Str_Nom_bloc
        ' Removes every AP_ family prefix so that the phase digit becomes the first character:
        ' AP_DISJ_3_DIFF becomes 3_DIFF and reads as Tri. A name with none of these prefixes is
        ' read from its own first character.
        Str_nom_bloc_ = Replace(Str_nom_bloc_, "AP_DISJ_", "")
        Str_nom_bloc_ = Replace(Str_nom_bloc_, "AP_INT_", "")
        Str_nom_bloc_ = Replace(Str_nom_bloc_, "AP_SECT_", "")
        Str_nom_bloc_ = Replace(Str_nom_bloc_, "AP_AUC_", "")
        ' A first character outside 0 to 5 leaves the result empty. This mapping is the reverse of
        ' the digits written by Str_Nom_bloc_Protection.
        Dim Br As String = Left(Str_nom_bloc_, 1)
        If Br = "0" Then Retour = "Unifilaire"
        If Br = "1" Then Retour = "Uni+Neutre"
        If Br = "2" Then Retour = "Mono"
        If Br = "3" Then Retour = "Tri"
        If Br = "5" Then Retour = "Tri TNC-TNS"
        If Br = "4" Then Retour = "Tétra"
        Return Retour
    End Function

    Function Str_Retourne_type_JDB(ByVal Str_Nom_bloc As String) As String
        'Retourne le type de JDB a partir du nom du bloc 
        Dim Retour As String = ""
        Dim Str_nom_bloc_ As String = Str_Nom_bloc
        ' The phase digit is the last character, where Str_Nom_bloc_JDB appends it: JDB_COFFRET_4
        ' gives Tétra. Digit 5 and any other character give an empty string, and Str_Nom_bloc_JDB
        ' never writes 5.
        Dim Br As String = Right(Str_nom_bloc_, 1)
        If Br = "0" Then Retour = "Unifilaire"
        If Br = "1" Then Retour = "Uni+Neutre"
        If Br = "2" Then Retour = "Mono"
        If Br = "3" Then Retour = "Tri"
        If Br = "4" Then Retour = "Tétra"
        Return Retour
    End Function

    ''' <summary>
    ''' Walks the ComboBox items in order, turns each label into its ELEMGEN_ form and returns the
    ''' first label whose form appears inside the uppercased block name. The label is returned as
    ''' shown in the list, not in its formatted form. For example, the item "Voyant" becomes
    ''' ELEMGEN_VOYANT and is found in ELEMGEN_VOYANT_2. Returns "" when no item matches.
    ''' </summary>
    Function Str_Retourne_Symbole_ELEMENT_SUR_JDB(ByVal Str_Nom_bloc As String, ByRef Combobox_liste_Symbole As ComboBox) As String
        'Retourne le symbole a partir du nom du bloc ELEMENT_SUR_JDB
        Dim Retour As String = ""
        For compteur As Integer = 0 To Combobox_liste_Symbole.Items.Count - 1
            ' Empty items are skipped because they would format to the bare ELEMGEN_ prefix, which
            ' every such block name contains.
            If Combobox_liste_Symbole.Items(compteur) <> "" Then
                Dim Element_combobox = Str_Mise_en_forme_Symbole_ELEMENT_SUR_JDB(Combobox_liste_Symbole.Items(compteur))
                If InStr(Str_Nom_bloc.ToUpper, Element_combobox) <> 0 Then
                    Retour = Combobox_liste_Symbole.Items(compteur)
                    Exit For
                End If
            End If
        Next
        Return Retour
    End Function

    Function Str_Retourne_Symbole_JDB(ByVal Str_Nom_bloc As String, ByRef Combobox_liste_Symbole As ComboBox) As String
        'Retourne le symbole a partir du nom du bloc de JDB
        Dim Retour As String = ""
        For compteur As Integer = 0 To Combobox_liste_Symbole.Items.Count - 1
            If Combobox_liste_Symbole.Items(compteur) <> "" Then
                Dim Element_combobox = Str_Mise_en_forme_Symbole_JDB(Combobox_liste_Symbole.Items(compteur))
                ' Drops the last two characters, the underscore and the phase digit, then compares
                ' exactly: JDB_COFFRET_3 becomes JDB_COFFRET and matches the item "Coffret". The
                ' block name needs at least two characters for this length.
                Dim Element_bloc_ = Mid(Str_Nom_bloc.ToUpper, 1, Str_Nom_bloc.Length - 2)
                If Element_bloc_ = Element_combobox Then
                    Retour = Combobox_liste_Symbole.Items(compteur)
                    Exit For
                End If
            End If
        Next
        Return Retour
    End Function

    Function Str_Retourne_protection(ByVal Str_Nom_bloc As String) As String
        'Retourne la protection a partir du nom du bloc 
        Dim Retour As String = ""
        Dim BR As String = Left(Str_Nom_bloc, 8)
        ' Checked in this order, so a name holding both DISJ and INT reports Disjoncteur. SEC also
        ' matches SECT, so AP_SECT_4 gives Sectionneur. A name with none of these fragments gives
        ' "".
        If InStr(Str_Nom_bloc, "DISJ") <> 0 Then
            Retour = "Disjoncteur"
        Else
            If InStr(Str_Nom_bloc, "INT") <> 0 Then
                Retour = "Interrupteur"
            Else
                If InStr(Str_Nom_bloc, "SEC") <> 0 Then
                    Retour = "Sectionneur"
                Else
                    If InStr(Str_Nom_bloc, "AUC") <> 0 Then
                        Retour = "Aucune"
                    End If
                End If
            End If
        End If
        Return Retour
    End Function

    ''' <summary>
    ''' Uppercases the label, adds the prefix, then replaces spaces with underscores: "Bornes +
    ''' BAES" gives RAC_BORNES_+_BAES. Only spaces are replaced; characters such as + and . stay,
    ''' which is why the fixed lists hold names like RAC_BORNES_+_BAES_+_P._TENSION_0.
    ''' </summary>
    Function Str_Mise_en_forme_element_RACCORDEMENT(ByVal Str_Element As String) As String
        'Ajoute les lignes de code pour mettre en forme un élément pour le bloc a insérer. Rajout du Préfixe et des _
        Dim Retour As String = "RAC_" & Str_Element.ToUpper
        Retour = Replace(Retour, " ", "_")
        Return Retour
    End Function
    ''' <summary>
    ''' Same rule with the ELEM_ prefix. Str_Retourne_APRES_protection and Str_Nom_bloc_APRES_PROT
    ''' both call this, so building a name and reading it back stay consistent as long as both use
    ''' it.
    ''' </summary>
    Function Str_Mise_en_forme_element_apres_protection(ByVal Str_Element As String) As String
        'Ajoute les lignes de code pour mettre en forme un élément pour le bloc a insérer. Rajout du Préfixe et des _
        Dim Retour As String = "ELEM_" & Str_Element.ToUpper
        Retour = Replace(Retour, " ", "_")
        Return Retour
    End Function

    ''' <summary>
    ''' Same rule with the ADD_ prefix, shared by the accessory name builder and the accessory
    ''' reader.
    ''' </summary>
    Function Str_Mise_en_forme_element_ACCESSOIRE_protection(ByVal Str_Element As String) As String
        'Ajoute les lignes de code pour mettre en forme un élément pour le bloc a insérer. Rajout du Préfixe et des _
        Dim Retour As String = "ADD_" & Str_Element.ToUpper
        Retour = Replace(Retour, " ", "_")
        Return Retour
    End Function

    ''' <summary>
    ''' Same rule with the RACAMONT_ prefix, shared by Str_Nom_bloc_RAC_AMONT and
    ''' Str_Retourne_RAC_AMONT.
    ''' </summary>
    Function Str_Mise_en_forme_element_RAC_AMONT(ByVal Str_Element As String) As String
        'Ajoute les lignes de code pour mettre en forme un élément pour le bloc a insérer. Rajout du Préfixe et des _
        Dim Retour As String = "RACAMONT_" & Str_Element.ToUpper
        Retour = Replace(Retour, " ", "_")
        Return Retour
    End Function
    ''' <summary>
    ''' Same rule with the ELEMGEN_ prefix, used both to build element names and to find them again
    ''' from the ComboBox.
    ''' </summary>
    Function Str_Mise_en_forme_Symbole_ELEMENT_SUR_JDB(ByVal Str_Element As String) As String
        'Ajoute les lignes de code pour mettre en forme un élément pour le bloc a insérer. Rajout du Préfixe et des _
        Dim Retour As String = "ELEMGEN_" & Str_Element.ToUpper
        Retour = Replace(Retour, " ", "_")
        Return Retour
    End Function
    ''' <summary>
    ''' Same rule with the JDB_ prefix, used by Str_Nom_bloc_JDB and Str_Retourne_Symbole_JDB.
    ''' </summary>
    Function Str_Mise_en_forme_Symbole_JDB(ByVal Str_Element As String) As String
        'Ajoute les lignes de code pour mettre en forme un élément pour le bloc a insérer. Rajout du Préfixe et des _
        Dim Retour As String = "JDB_" & Str_Element.ToUpper
        Retour = Replace(Retour, " ", "_")
        Return Retour
    End Function
    Function Str_Retourne_APRES_protection(ByVal Str_Nom_bloc As String, ByRef DataGridView_Departs As DataGridView) As String
        'Retourne le libellé de l'élément situé aval de la protection qui correspond au nom du bloc (!!)
        Dim Retour As String = ""
        ' The choices come from the items of the grid's APRES_PROT column, so the grid needs a
        ' combo column with that name and that type.
        Dim combo_Box_ As DataGridViewComboBoxColumn = DataGridView_Departs.Columns("APRES_PROT")
        For compteur As Integer = 0 To combo_Box_.Items.Count - 1
            If combo_Box_.Items(compteur) <> "" Then
                Dim Element_combobox = Str_Mise_en_forme_element_apres_protection(combo_Box_.Items(compteur))
                ' Substring match on the uppercased name; the first item in column order wins, so
                ' item order decides between labels whose formatted forms overlap. Returns "" when
                ' no item matches.
                If InStr(Str_Nom_bloc.ToUpper, Element_combobox) <> 0 Then
                    Retour = combo_Box_.Items(compteur)
                    Exit For
                End If
            End If
        Next
        Return Retour
    End Function
    Function Str_Retourne_ACCESSOIRE_PROTECTION(ByVal Str_Nom_bloc As String, ByRef DataGridView_Departs As DataGridView) As String
        'Retourne le libellé de l'accessoire de la protection
        Dim Retour As String = ""
        ' Same scan over the ACCESSOIRE_PROTECTION column, using the ADD_ form of each item.
        Dim combo_Box_ As DataGridViewComboBoxColumn = DataGridView_Departs.Columns("ACCESSOIRE_PROTECTION")
        For compteur As Integer = 0 To combo_Box_.Items.Count - 1
            If combo_Box_.Items(compteur) <> "" Then
                Dim Element_combobox = Str_Mise_en_forme_element_ACCESSOIRE_protection(combo_Box_.Items(compteur))
                If InStr(Str_Nom_bloc.ToUpper, Element_combobox) <> 0 Then
                    Retour = combo_Box_.Items(compteur)
                    Exit For
                End If
            End If
        Next
        Return Retour
    End Function
    Function Str_Retourne_RAC_AMONT(ByVal Str_Nom_bloc As String, ByRef DataGridView_Departs As DataGridView) As String
        'Retourne le libellé de RACCORDEMENT AMONT qui correspond au nom du bloc (!!)
        Dim Retour As String = ""
        Dim combo_Box_ As DataGridViewComboBoxColumn = DataGridView_Departs.Columns("AMONT_RAC")

        ' Computed once, before the loop: the uppercased name minus its last two characters.
        ' RACAMONT_SUR_JDB_AMONT_2 becomes RACAMONT_SUR_JDB_AMONT and is compared exactly with
        ' each formatted AMONT_RAC item.
        Dim Element_bloc_ = Microsoft.VisualBasic.Left(Str_Nom_bloc.ToUpper, Str_Nom_bloc.Length - 2)
        For compteur As Integer = 0 To combo_Box_.Items.Count - 1
            If combo_Box_.Items(compteur) <> "" Then
                Dim Element_combobox = Str_Mise_en_forme_element_RAC_AMONT(combo_Box_.Items(compteur))

                If Element_bloc_ = Element_combobox Then
                    Retour = combo_Box_.Items(compteur)
                    Exit For
                End If
            End If
        Next
        Return Retour
    End Function
    Function Str_Retourne_RACCORDEMENT(ByVal Str_Nom_bloc As String, ByRef DataGridView_Departs As DataGridView) As String
        'Retourne le libellé de RACCORDEMENT qui correspond au nom du bloc (!!)
        Dim Retour As String = ""
        Dim combo_Box_ As DataGridViewComboBoxColumn = DataGridView_Departs.Columns("RACCORDEMENT")

        ' Same two-character strip, so RAC_RENVOIS_3 becomes RAC_RENVOIS and equals the formatted
        ' item "Renvois". The block name needs at least two characters.
        Dim Element_bloc_ = Microsoft.VisualBasic.Left(Str_Nom_bloc.ToUpper, Str_Nom_bloc.Length - 2)
        For compteur As Integer = 0 To combo_Box_.Items.Count - 1
            If combo_Box_.Items(compteur) <> "" Then
                Dim Element_combobox = Str_Mise_en_forme_element_RACCORDEMENT(combo_Box_.Items(compteur))

                If Element_bloc_ = Element_combobox Then
                    Retour = combo_Box_.Items(compteur)
                    Exit For
                End If
            End If
        Next
        Return Retour
    End Function

    Function Str_Nom_bloc_RACCORDEMENT(ByVal Str_Datagridivew_valeur_raccordement As String, ByVal type_protection As String) As String
        'renvoi le nom_bloc en fonction des informations portées par:
        '- protection
        'Le numéro sera ajouté ultérieurement en fonction des bloc existants.
        If Str_Datagridivew_valeur_raccordement = "" Then
            ' An empty grid value means there is no connection block.
            Return ""
        End If
        Dim Element_bloc_ = Str_Mise_en_forme_element_RACCORDEMENT(Str_Datagridivew_valeur_raccordement)
        Dim suffixe As String = ""

        ' One phase digit per protection type; these six labels are the ones
        ' Str_Retourne_type_protection produces. For example, "Renvois" with Tri gives
        ' RAC_RENVOIS_3.
        If type_protection = "Mono" Then suffixe = "2"
        If type_protection = "Tétra" Then suffixe = "4"
        If type_protection = "Tri" Then suffixe = "3"
        If type_protection = "Uni+Neutre" Then suffixe = "1"
        If type_protection = "Tri TNC-TNS" Then suffixe = "5"
        If type_protection = "Unifilaire" Then suffixe = "0"

        ' Any other label, "" included, returns an empty name rather than a name without a digit.
        If type_protection <> "Mono" AndAlso type_protection <> "Tétra" AndAlso type_protection <> "Tri" AndAlso type_protection <> "Uni+Neutre" AndAlso type_protection <> "Tri TNC-TNS" AndAlso type_protection <> "Unifilaire" Then
            Return ""
        End If
        Dim nom_bloc_ As String = ""
        ' By this point suffixe is always set, because every type without a digit has already
        ' returned.
        If suffixe <> "" Then
            nom_bloc_ = Element_bloc_ & "_" & suffixe
        End If
        Return nom_bloc_
    End Function

    Function Str_Nom_bloc_APRES_PROT(ByVal Str_Datagridivew_valeur_Apres_prot As String, ByVal type_protection As String) As String
        'renvoi le nom_bloc en fonction des informations portées par:
        '- protection

        If Str_Datagridivew_valeur_Apres_prot = "" Then
            Return ""
        End If
        Dim Element_bloc_ = Str_Mise_en_forme_element_apres_protection(Str_Datagridivew_valeur_Apres_prot)
        Dim suffixe As String = ""

        ' Only five types get a digit here. Tri TNC-TNS is not among them, so that type returns
        ' "".
        If type_protection = "Mono" Then suffixe = "2"
        If type_protection = "Tétra" Then suffixe = "4"
        If type_protection = "Tri" Then suffixe = "3"
        If type_protection = "Uni+Neutre" Then suffixe = "1"
        If type_protection = "Unifilaire" Then suffixe = "0"

        If type_protection <> "Mono" AndAlso type_protection <> "Tétra" AndAlso type_protection <> "Tri" AndAlso type_protection <> "Uni+Neutre" AndAlso type_protection <> "Unifilaire" Then
            Return ""
        End If
        Dim nom_bloc_ As String = ""
        If suffixe <> "" Then
            nom_bloc_ = Element_bloc_ & "_" & suffixe
        End If
        Return nom_bloc_
    End Function

    Function Str_Nom_bloc_ACCESSOIRE_PROTECTION(ByVal Str_Datagridivew_valeur_Accessoire As String, ByVal type_protection As String) As String
        'renvoi le nom_bloc en fonction des informations portées par:
        '- protection

        If Str_Datagridivew_valeur_Accessoire = "" Then
            Return ""
        End If
        Dim Element_bloc_ = Str_Mise_en_forme_element_ACCESSOIRE_protection(Str_Datagridivew_valeur_Accessoire)
        Dim suffixe As String = ""

        If type_protection = "Mono" Then suffixe = "2"
        If type_protection = "Tétra" Then suffixe = "4"
        If type_protection = "Tri" Then suffixe = "3"
        If type_protection = "Uni+Neutre" Then suffixe = "1"
        ' Tri TNC-TNS takes digit 4, as Tétra does, so both types give the same accessory block,
        ' for example ADD_CONTACT_SD_4.
        If type_protection = "Tri TNC-TNS" Then suffixe = "4"
        If type_protection = "Unifilaire" Then suffixe = "0"

        If type_protection <> "Mono" AndAlso type_protection <> "Tétra" AndAlso type_protection <> "Tri" AndAlso type_protection <> "Uni+Neutre" AndAlso type_protection <> "Tri TNC-TNS" AndAlso type_protection <> "Unifilaire" Then
            Return ""
        End If
        Dim nom_bloc_ As String = ""
        If suffixe <> "" Then
            nom_bloc_ = Element_bloc_ & "_" & suffixe
        End If
        Return nom_bloc_
    End Function


    Function Str_Nom_bloc_Protection(ByVal Differentiel As String, ByVal type_protection As String, ByVal protection As String) As String
        'renvoi le nom_bloc en fonction des informations portées par:
        '- protection
        '- type_protection
        '- Differentiel

        Dim nom_protection As String = ""
        If protection = "Disjoncteur" Then nom_protection = "DISJ"
        If protection = "Interrupteur" Then nom_protection = "INT"
        ' In a single-line If, statements joined by a colon all run only when the condition holds.
        ' So Sectionneur and Aucune clear Differentiel and never get the _DIFF variant.
        If protection = "Sectionneur" Then nom_protection = "SECT" : Differentiel = ""
        If protection = "Aucune" Then nom_protection = "AUC" : Differentiel = ""
        ' An unknown protection label gives an empty name.
        If nom_protection = "" Then Return ""

        Dim suffixe_type_protection As String = ""
        If type_protection = "Mono" Then suffixe_type_protection = "2"
        If type_protection = "Tétra" Then suffixe_type_protection = "4"
        If type_protection = "Tri" Then suffixe_type_protection = "3"
        If type_protection = "Uni+Neutre" Then suffixe_type_protection = "1"
        ' Digit 5 here is read back as Tri TNC-TNS by Str_Retourne_type_protection.
        If type_protection = "Tri TNC-TNS" Then suffixe_type_protection = "5"
        If type_protection = "Unifilaire" Then suffixe_type_protection = "0"
        If suffixe_type_protection = "" Then Return ""

        Dim Nom_bloc_RETOUR = ""
        If nom_protection <> "" AndAlso suffixe_type_protection <> "" Then
            ' VB compares a Nothing string as equal to "", so this test holds only for non-empty
            ' text. Disjoncteur, Tri and any non-empty Differentiel give AP_DISJ_3_DIFF; an empty
            ' one gives AP_DISJ_3.
            If Differentiel <> "" Or Differentiel <> Nothing Then
                Nom_bloc_RETOUR = "AP_" & nom_protection & "_" & suffixe_type_protection & "_DIFF"
            Else
                Nom_bloc_RETOUR = "AP_" & nom_protection & "_" & suffixe_type_protection
            End If
        End If
        Return Nom_bloc_RETOUR
    End Function


    ''' <summary>
    ''' The parameters come in the opposite order to the other builders: protection type first, then
    ''' the connection label.
    ''' </summary>
    Function Str_Nom_bloc_RAC_AMONT(ByVal type_protection As String, ByVal Type_raccordement As String) As String
        'renvoi le nom_bloc de raccordement amont en fonction des informations portées par:

        If Type_raccordement = "" Then
            Return ""
        End If
        Dim Element_bloc_ = Str_Mise_en_forme_element_RAC_AMONT(Type_raccordement)
        Dim suffixe As String = ""

        If type_protection = "Mono" Then suffixe = "2"
        If type_protection = "Tétra" Then suffixe = "4"
        If type_protection = "Tri" Then suffixe = "3"
        ' Tri TNC-TNS takes digit 4, as Tétra does, so both types give the same upstream block
        ' name, for example RACAMONT_SUR_JDB_AMONT_4.
        If type_protection = "Tri TNC-TNS" Then suffixe = "4"
        If type_protection = "Uni+Neutre" Then suffixe = "1"
        If type_protection = "Unifilaire" Then suffixe = "0"


        If type_protection <> "Mono" AndAlso type_protection <> "Tétra" AndAlso type_protection <> "Tri TNC-TNS" AndAlso type_protection <> "Tri" AndAlso type_protection <> "Uni+Neutre" AndAlso type_protection <> "Unifilaire" Then
            Return ""
        End If
        Dim nom_bloc_ As String = ""
        If suffixe <> "" Then
            nom_bloc_ = Element_bloc_ & "_" & suffixe
        End If
        Return nom_bloc_
    End Function

    ''' <summary>
    ''' Builds JDB_, then the symbol, then the phase digit. Bool_test_bloc_JDB,
    ''' Str_Retourne_type_JDB and Str_Retourne_Symbole_JDB take this name apart again. For example,
    ''' "Coffret" with Mono gives JDB_COFFRET_2.
    ''' </summary>
    Function Str_Nom_bloc_JDB(ByVal Str_Symbole As String, ByVal type_protection As String) As String
        'renvoi le JDB en fonction des informations portées 

        If Str_Symbole = "" Then
            Return ""
        End If
        Dim Element_bloc_ = Str_Mise_en_forme_Symbole_JDB(Str_Symbole)
        Dim suffixe As String = ""

        ' There is no digit for Tri TNC-TNS, so that type returns "" here.
        If type_protection = "Mono" Then suffixe = "2"
        If type_protection = "Tétra" Then suffixe = "4"
        If type_protection = "Tri" Then suffixe = "3"
        If type_protection = "Uni+Neutre" Then suffixe = "1"
        If type_protection = "Unifilaire" Then suffixe = "0"


        If type_protection <> "Mono" AndAlso type_protection <> "Tétra" AndAlso type_protection <> "Tri" AndAlso type_protection <> "Uni+Neutre" AndAlso type_protection <> "Unifilaire" Then
            Return ""
        End If
        Dim nom_bloc_ As String = ""
        If suffixe <> "" Then
            nom_bloc_ = Element_bloc_ & "_" & suffixe
        End If
        Return nom_bloc_
    End Function

    ''' <summary>
    ''' Same as Str_Nom_bloc_JDB with the ELEMGEN_ prefix instead: "Voyant" with Tri gives
    ''' ELEMGEN_VOYANT_3, which Bool_test_bloc_Element_sur_JDB and
    ''' Str_Retourne_Symbole_ELEMENT_SUR_JDB recognise.
    ''' </summary>
    Function Str_Nom_bloc_JDB_Element_Apres_protection_JDB(ByVal Str_Symbole As String, ByVal type_protection As String) As String
        'renvoi le JDB en fonction des informations portées 

        If Str_Symbole = "" Then
            Return ""
        End If
        Dim Element_bloc_ = Str_Mise_en_forme_Symbole_ELEMENT_SUR_JDB(Str_Symbole)
        Dim suffixe As String = ""

        If type_protection = "Mono" Then suffixe = "2"
        If type_protection = "Tétra" Then suffixe = "4"
        If type_protection = "Tri" Then suffixe = "3"
        If type_protection = "Uni+Neutre" Then suffixe = "1"
        If type_protection = "Unifilaire" Then suffixe = "0"


        If type_protection <> "Mono" AndAlso type_protection <> "Tétra" AndAlso type_protection <> "Tri" AndAlso type_protection <> "Uni+Neutre" AndAlso type_protection <> "Unifilaire" Then
            Return ""
        End If
        Dim nom_bloc_ As String = ""
        If suffixe <> "" Then
            nom_bloc_ = Element_bloc_ & "_" & suffixe
        End If
        Return nom_bloc_
    End Function

#Region "IDisposable Support"
    ''' <summary>
    ''' Set by the first Dispose(Boolean) call; later calls see it and leave the handle alone.
    ''' </summary>
    Private disposed As Boolean = False ' To detect redundant calls

    ''' <summary>
    ''' An owned SafeFileHandle around a zero pointer. It is released in Dispose(Boolean) only when
    ''' disposing is True.
    ''' </summary>
    Private handle As System.Runtime.InteropServices.SafeHandle = _
        New Microsoft.Win32.SafeHandles.SafeFileHandle(IntPtr.Zero, True)

#End Region


End Class
