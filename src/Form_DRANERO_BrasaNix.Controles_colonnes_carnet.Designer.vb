Partial Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

    Friend WithEvents EffacerCalqueDRANEROBrasaNixVérificationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator62 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator63 As ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton16 As ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem_insertion_carnet_cables As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_maj_carnet_cables As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator64 As ToolStripSeparator
    Friend WithEvents ImporterLensembleDesValeursToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Column_Handel As DataGridViewTextBoxColumn
    Friend WithEvents Column_X As DataGridViewTextBoxColumn
    Friend WithEvents Column_Y As DataGridViewTextBoxColumn
    Friend WithEvents Column_Calque As DataGridViewTextBoxColumn
    Friend WithEvents Column_Couleur As DataGridViewTextBoxColumn
    Friend WithEvents Column_Reperer As DataGridViewTextBoxColumn
    Friend WithEvents Column_Section As DataGridViewTextBoxColumn
    Friend WithEvents Column_Armoire As DataGridViewTextBoxColumn
    Friend WithEvents Column_Description As DataGridViewTextBoxColumn
    Friend WithEvents Column_Type As DataGridViewTextBoxColumn
    Friend WithEvents Column_Longueur As DataGridViewTextBoxColumn
    Friend WithEvents Column_Puissance As DataGridViewTextBoxColumn
    Friend WithEvents Column_COMMENTAIRE As DataGridViewTextBoxColumn
    Friend WithEvents Column_Repere_disjoncteur As DataGridViewTextBoxColumn
    Friend WithEvents Column_Vérification As DataGridViewTextBoxColumn
    Friend WithEvents ToolStripSeparator65 As ToolStripSeparator
    Friend WithEvents ToolStripSplitButton_Outils As ToolStripSplitButton
    Friend WithEvents ActualiserTailleColonnesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SupprimerDesListesLesCâblesVérifiésToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_actualiser_tailles_colonnes As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_supprimer_cable_vérifier As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator66 As ToolStripSeparator
    Friend WithEvents ImporterLesTextesDesGroupesDansLaDescriptionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton_actu_tableau As ToolStripButton
    Friend WithEvents ToolStripSeparator67 As ToolStripSeparator

    Public Enum Mode As Integer
        Quiescent = 0
        Selection = 1
        DragDrop = 2
        ZoomWindow = 3
        Zoom = 4
        Orbit = 5
        Dolly = 6
    End Enum

End Class
