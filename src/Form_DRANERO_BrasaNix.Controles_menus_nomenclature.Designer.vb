Partial Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem_inserer_legende As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator54 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton5 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem_Mise_a_jour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator55 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton13 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem_Afficher_images As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_MAJ_IMAGES As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator56 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton6 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem_NOVA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_importer_seuelement_bloc_visible As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_effacer_calque As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_NOMENCLATURE_Importer_description_bloc_depuis_excel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator57 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton12 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem_NOMENCLATURE_Exporter_vers_excel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator58 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton14 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem_ajouter_etude_elec As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Ajouter_une_colonne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip_nomenclature As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AfficherBlocToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupprimerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator59 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopierToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollerToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator60 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton15 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem_bloc_sur_calque_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Couleur_Cote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Couleur_texte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_sup_solid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_bloc_couleur_du_bloc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator61 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem_bloc_verifier_superosition As System.Windows.Forms.ToolStripMenuItem
End Class
