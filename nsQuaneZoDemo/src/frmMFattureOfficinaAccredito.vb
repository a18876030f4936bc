''' <summary>
''' Overrides the inherited ndLineeFatt property so the form's line list comes from
''' ls.lineeFattAccredito.
''' </summary>
Public Class frmMFattureOfficinaAccredito

    Protected Overrides ReadOnly Property ndLineeFatt() As nsControls.iSourceControlList
        Get
            Return ls.lineeFattAccredito
        End Get
    End Property
End Class
