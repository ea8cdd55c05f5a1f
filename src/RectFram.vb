Namespace OdViewExMgd

    ''' <summary>
    ''' Cadre de sélection de la vue du dessin (champ selRect du formulaire principal).
    ''' </summary>
    Public Class RectFram
    End Class

End Namespace
