''' <summary>
''' The toolbar of the list screens. The buttons are made here; each form's designer puts the ones
''' it shows into Items, and frmModelloVista.fnInitializeControls handles their clicks.
''' </summary>
Public Class tlsMenuVista
    Inherits ToolStrip

    Public btnHelp As ToolStripButton = fnButton("Aiuto", My.Resources.frmVHelp)
    Public btnDocumenti As ToolStripButton = fnButton("Documenti", My.Resources.frmVDocumenti)
    Public btnImporta As ToolStripButton = fnButton("Importa", My.Resources.frmVApri)
    Public btnNuovo As ToolStripButton = fnButton("Nuovo", My.Resources.frmVNuovo)
    Public btnModifica As ToolStripButton = fnButton("Modifica", My.Resources.frmVModifica)
    Public btnDuplica As ToolStripButton = fnButton("Duplica", My.Resources.frmVDuplica)
    Public btnElimina As ToolStripButton = fnButton("Elimina", My.Resources.frmVElimina)
    Public btnStampa As ToolStripButton = fnButton("Stampa", My.Resources.frmVStampa)
    Public btnEsportaExcel As ToolStripButton = fnButton("Esporta Excel", My.Resources.frmVEsportaExcel)
    Public btnSalvaImpostazioni As ToolStripButton = fnButton("Salva impostazioni", My.Resources.penna)

    Public Sub New()
        MyBase.New()
        ' Documents belong to the tables with a column in documenti: a form whose table has them
        ' shows the button in its designer.
        btnDocumenti.Visible = False
    End Sub

    Friend Shared Function fnButton(ByVal testo As String, ByVal immagine As Image) As ToolStripButton
        Return New ToolStripButton(testo, immagine) With {.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText, .ImageScaling = ToolStripItemImageScaling.None}
    End Function
End Class
