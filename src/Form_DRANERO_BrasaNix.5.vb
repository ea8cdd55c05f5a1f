Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

#Region "DEMARRAGE"

    ''' <summary>
    ''' Démarrage : Teigha avant toute base de données, vérification du fichier INI, puis les
    ''' fenêtres que les classes lisent.
    ''' </summary>
    Private Sub Form_DRANERO_BrasaNix_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        services = New Teigha.Runtime.Services
        Dim class_ini As New Class_Fichier_Ini
        class_ini.Verification_Fichier_INI()
        My_Form_Parametre = New Form_Parametre_Carnet_cables
    End Sub

    Private Sub Form_DRANERO_BrasaNix_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        My_Form_Parametre.Dispose()
        services.Dispose()
    End Sub

    Private Sub CarnetDeCâblesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CarnetDeCâblesToolStripMenuItem1.Click
        My_Form_Parametre.ShowDialog()
    End Sub

#End Region

End Class
