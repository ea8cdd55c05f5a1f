Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles

''' <summary>
''' Petits outils communs : fichier ouvert ailleurs, lignes de DataGridView (suppression, copier,
''' coller, tri sur deux colonnes) et découpage des textes séparés par "#".
''' </summary>
Public Class Class_Outils
    Implements IDisposable

    Private disposed As Boolean = False
    Private handle As SafeHandle = New SafeFileHandle(IntPtr.Zero, True)

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposed Then
            If disposing Then
                handle.Dispose()
            End If
            disposed = True
        End If
    End Sub

    ''' <summary>
    ''' True quand le fichier existe et ne peut pas être ouvert en écriture exclusive (ouvert dans
    ''' Excel par exemple). Un fichier absent n'est pas utilisé.
    ''' </summary>
    Public Function FileInUse(ByVal path As String) As Boolean
        FileInUse = False
        If File.Exists(path) Then
            Try
                Using fs As New FileStream(path, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                End Using
            Catch ex As IOException
                FileInUse = True
            End Try
        End If
    End Function

    'Efface les lignes dont la cellule de la colonne est vide
    Public Sub Delete_row_vide(ByRef dgv As DataGridView, ByVal colonne As String)
        For i As Integer = dgv.Rows.Count - 1 To 0 Step -1
            If Not dgv.Rows(i).IsNewRow And Convert.ToString(dgv.Item(colonne, i).Value) = "" Then
                dgv.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Efface les lignes ayant une cellule sélectionnée. Les lignes sont repérées par la valeur de
    ''' la colonne (le nom du bloc), relevée avant la première suppression.
    ''' </summary>
    Public Sub Delete_row_selectionner(ByRef dgv As DataGridView, ByVal colonne As String)
        Dim Liste_nom As New List(Of String)
        For Each cell As DataGridViewCell In dgv.SelectedCells
            Liste_nom.Add(Convert.ToString(dgv.Item(colonne, cell.RowIndex).Value))
        Next
        For i As Integer = dgv.Rows.Count - 1 To 0 Step -1
            If Not dgv.Rows(i).IsNewRow And Liste_nom.Contains(Convert.ToString(dgv.Item(colonne, i).Value)) Then
                dgv.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copie les valeurs des cellules sélectionnées (ligne par ligne, de gauche à droite) dans
    ''' liste_copier, et leur nombre dans nbre_de_copie.
    ''' </summary>
    Public Sub Copier_Datagridview_NOMENCLATURE(ByRef dgv As DataGridView, ByRef nbre_de_copie As Integer, ByRef liste_copier As Object)
        Dim Liste_valeur As New List(Of Object)
        For Each cell As DataGridViewCell In Cellules_selectionnees(dgv)
            Liste_valeur.Add(cell.Value)
        Next
        liste_copier = Liste_valeur
        nbre_de_copie = Liste_valeur.Count
    End Sub

    ''' <summary>
    ''' Colle les valeurs copiées dans les cellules sélectionnées, dans le même ordre. Une seule
    ''' valeur copiée remplit toutes les cellules ; plusieurs valeurs sont reprises en boucle. Les
    ''' cellules en lecture seule (nom du bloc) sont laissées.
    ''' </summary>
    Public Sub Coller_Datagridview_NOMENCLATURE(ByRef dgv As DataGridView, ByVal nbre_de_copie As Integer, ByVal liste_copier As Object)
        If nbre_de_copie = 0 Then Exit Sub
        Dim i As Integer = 0
        For Each cell As DataGridViewCell In Cellules_selectionnees(dgv)
            If Not cell.ReadOnly Then
                cell.Value = liste_copier(i Mod nbre_de_copie)
            End If
            i = i + 1
        Next
    End Sub

    'Cellules sélectionnées triées par ligne puis par colonne
    Private Function Cellules_selectionnees(ByRef dgv As DataGridView) As List(Of DataGridViewCell)
        Dim Liste_cell As New List(Of DataGridViewCell)
        For Each cell As DataGridViewCell In dgv.SelectedCells
            Liste_cell.Add(cell)
        Next
        Liste_cell.Sort(Function(a, b) If(a.RowIndex = b.RowIndex, a.ColumnIndex.CompareTo(b.ColumnIndex), a.RowIndex.CompareTo(b.RowIndex)))
        Return Liste_cell
    End Function

    ''' <summary>
    ''' Trie les lignes sur colonne_1 puis sur colonne_2, en ordre croissant. Deux valeurs lisibles
    ''' comme nombres sont comparées comme nombres, sinon comme textes.
    ''' </summary>
    Public Sub Trier_Datagridview_Deux_Colonnes(ByRef dgv As DataGridView, ByVal colonne_1 As String, ByVal colonne_2 As String)
        dgv.Sort(New Tri_Deux_Colonnes(colonne_1, colonne_2))
    End Sub

    Private Class Tri_Deux_Colonnes
        Implements IComparer

        Private Str_colonne_1 As String
        Private Str_colonne_2 As String

        Public Sub New(ByVal colonne_1 As String, ByVal colonne_2 As String)
            Str_colonne_1 = colonne_1
            Str_colonne_2 = colonne_2
        End Sub

        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Compare = Comparer_valeur(DirectCast(x, DataGridViewRow).Cells(Str_colonne_1).Value, DirectCast(y, DataGridViewRow).Cells(Str_colonne_1).Value)
            If Compare = 0 Then
                Compare = Comparer_valeur(DirectCast(x, DataGridViewRow).Cells(Str_colonne_2).Value, DirectCast(y, DataGridViewRow).Cells(Str_colonne_2).Value)
            End If
        End Function

        Private Function Comparer_valeur(ByVal a As Object, ByVal b As Object) As Integer
            Dim Dbl_a, Dbl_b As Double
            If Double.TryParse(Convert.ToString(a), Dbl_a) And Double.TryParse(Convert.ToString(b), Dbl_b) Then
                Return Dbl_a.CompareTo(Dbl_b)
            End If
            Return String.Compare(Convert.ToString(a), Convert.ToString(b))
        End Function
    End Class

    ''' <summary>
    ''' Rend la partie 1, 2 ou 3 d'un texte coupé par "#" (les parties sont jointes par " # "),
    ''' sans les espaces autour, ou "" quand la partie n'existe pas. Exemple : "A # B" et 2 donnent
    ''' "B".
    ''' </summary>
    Public Function Couper_Texte_en_3_en_fonction_hastag(ByVal texte As Object, ByVal partie As Integer) As String
        Dim Tab_partie() As String = Split(Convert.ToString(texte), "#")
        If partie > Tab_partie.Length Then Return ""
        Return Tab_partie(partie - 1).Trim
    End Function

End Class
