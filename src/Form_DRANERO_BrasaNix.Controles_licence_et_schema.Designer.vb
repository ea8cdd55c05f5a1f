Partial Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripButton_Tailes_colonne As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem_CARNET_CABLES_ne_pas_tenir_compte_tenant As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LangueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog_Excel_XLSX As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog_Excel_XLSX As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabPage_Aide_Licence As System.Windows.Forms.TabPage
    Friend WithEvents Label_mon_compte As System.Windows.Forms.Label
    Friend WithEvents LinkLabel_Creation_compte_utilisateur As System.Windows.Forms.LinkLabel
    Friend WithEvents TextBox_Email As System.Windows.Forms.TextBox
    Friend WithEvents Label_Texte_Mail As System.Windows.Forms.Label
    Friend WithEvents TextBox_Key As System.Windows.Forms.TextBox
    Friend WithEvents Label_Clé_logiciel As System.Windows.Forms.Label
    Friend WithEvents Label_version_logiciel As System.Windows.Forms.Label
    Friend WithEvents Label500 As System.Windows.Forms.Label
    Friend WithEvents Label_Connexion_Logiciel As System.Windows.Forms.Label
    Friend WithEvents Button_copier As System.Windows.Forms.Button
    Friend WithEvents AideToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LicenceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents CopierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator39 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator40 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopierToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollerToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton_Afficher As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem_Position As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator42 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DWGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DWGToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DWGToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ToolStripButton_close_dwg As System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckBox_Verif_Commentaire As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Verif_Longueur As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Verif_Puissance As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip_Schema As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImporterPuissanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImporterDescriptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImporterValeursSectionCâbleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImporterValeursTypeDeCâbleToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImporterValeursLongueursToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator

End Class
