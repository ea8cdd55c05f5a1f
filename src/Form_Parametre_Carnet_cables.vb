Public Class Form_Parametre_Carnet_cables

    ''' <summary>
    ''' Section du fichier INI qui garde les zones de texte, chacune sous le nom de son contrôle.
    ''' </summary>
    Private Const Str_Section As String = "PARAMETRES-CARNET-CABLES"

    ''' <summary>
    ''' Les valeurs sont lues dès la création : les classes lisent les zones de texte de cette
    ''' fenêtre sans l'afficher.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Lire_parametres()
    End Sub

    ''' <summary>
    ''' Zones de texte, largeur et tableau reprennent ce qui est enregistré dans le fichier INI.
    ''' </summary>
    Private Sub Lire_parametres()
        Dim class_ini As New Class_Fichier_Ini
        For Each MyTextBox As TextBox In TabPage_Etiquettes.Controls.OfType(Of TextBox)()
            MyTextBox.Text = class_ini.Function_Read_Valeur_Fichier_INI_XML(Str_Section, MyTextBox.Name)
        Next
        Dim Str_largeur As String = class_ini.Function_Read_Valeur_Fichier_INI_XML(Str_Section, NumericUpDown_Largeur_etiquette.Name)
        If Str_largeur <> "" Then NumericUpDown_Largeur_etiquette.Value = Val(Str_largeur)
        DataGridView_Liste_variable.Rows.Clear()
        class_ini.Function_Open_DATAGRDIVEIW_Fichier_INI_XML("CARNET-CABLES-MYBLOC", DataGridView_Liste_variable)
    End Sub

    ''' <summary>
    ''' Annuler ou la croix : la fenêtre, que les classes lisent encore, reprend ce qui est
    ''' enregistré, sans sa ligne d'ajout.
    ''' </summary>
    Private Sub Form_Parametre_Carnet_cables_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Me.DialogResult <> DialogResult.OK Then
            DataGridView_Liste_variable.AllowUserToAddRows = False
            Lire_parametres()
        End If
    End Sub

    ''' <summary>
    ''' La ligne d'ajout n'existe que pendant la saisie : les classes parcourent toutes les lignes
    ''' du tableau.
    ''' </summary>
    Private Sub Form_Parametre_Carnet_cables_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DataGridView_Liste_variable.AllowUserToAddRows = True
    End Sub

    ''' <summary>
    ''' Clique du bouton de validation : enregistrement des paramètres dans le fichier INI
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        DataGridView_Liste_variable.EndEdit()
        DataGridView_Liste_variable.AllowUserToAddRows = False
        Dim class_ini As New Class_Fichier_Ini
        For Each MyTextBox As TextBox In TabPage_Etiquettes.Controls.OfType(Of TextBox)()
            class_ini.Function_Save_Valeur_Fichier_INI_XML(Str_Section, MyTextBox.Name, MyTextBox.Text)
        Next
        class_ini.Function_Save_Valeur_Fichier_INI_XML(Str_Section, NumericUpDown_Largeur_etiquette.Name, NumericUpDown_Largeur_etiquette.Value.ToString(Globalization.CultureInfo.InvariantCulture))
        class_ini.Function_Save_DATAGRDIVEIW_Fichier_INI_XML("CARNET-CABLES-MYBLOC", DataGridView_Liste_variable)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
