Imports nsControls

''' <summary>A list screen on unitaMisura, in the manner of the program's frmVUnitaMisura.</summary>
Public Class frmVProvaUM
    Inherits nsClient.frmModelloVista

    ''' <summary>
    ''' The controls are public fields so the tests can reach them directly.
    ''' </summary>
    Public dgvControl As New ndGriglia With {.Name = "dgvControl", .Dock = DockStyle.Fill}
    Public mnu As New nsClient.tlsMenuVista With {.Name = "mnu"}
    Public pnl As New nsClient.pnlFilterVista With {.Name = "pnl", .Dock = DockStyle.Top, .Height = 23}
    ''' <summary>
    ''' Shadows hides the base member of the same name. fnInitialize fills it with the clsGriglia
    ''' that BuildUp gives through p.
    ''' </summary>
    Public Shadows dgv As clsGriglia

    Public Sub New()
        Name = "frmVProvaUM"
        mnu.Items.AddRange(New ToolStripItem() {mnu.btnNuovo, mnu.btnModifica, mnu.btnElimina, mnu.btnSalvaImpostazioni})
        ' The Fill grid is added before the Top panel and the menu, so it takes only the space
        ' they leave.
        Controls.Add(dgvControl)
        Controls.Add(pnl)
        Controls.Add(mnu)
    End Sub

    Protected Overrides Sub fnInitialize()
        ' BuildUp has the container fill the ndGriglia's dependencies before its grid logic is
        ' taken.
        dgv = ns._Modulo.ui.BuildUp(dgvControl).p
        frmModType = GetType(frmMProvaUM)
        dgv.ndDataSource = New clsDataSourceSQL(nsClient.modAvvio.db, "select * from unitaMisura", 1000)
        ndNomeTabella = "unitaMisura"
        ' The data source and the table name are set before fnInitializeControls and the grid's
        ' initialization. The order and the first refresh come last, so the first load is already
        ' sorted on um.
        fnInitializeControls(dgv, pnl, mnu)
        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "um")
        dgv.fnRefresh()
    End Sub
End Class

''' <summary>Its edit screen: a control for each column, bound by Name.</summary>
Public Class frmMProvaUM
    Inherits nsClient.frmModelloMod

    ''' <summary>
    ''' Each control's Name must equal its unitaMisura column, since the edit screen binds by Name.
    ''' </summary>
    Public um As New ndTextBox With {.Name = "um", .Location = New Point(12, 12), .Size = New Size(300, 20), .ndLblText = "Unità di misura"}
    Public manodopera As New ndCheckBox With {.Name = "manodopera", .Location = New Point(12, 38), .Size = New Size(160, 20), .ndLblText = "Manodopera"}

    Public Sub New()
        Name = "frmMProvaUM"
        Controls.Add(um)
        Controls.Add(manodopera)
    End Sub
End Class
