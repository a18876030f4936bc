''' <summary>
''' Lists the given grid columns in display order and lets the user type a new header for each. The
''' list columns, including Dis (set when the name is a key of lstColDisable), are read-only except
''' the new header. On exit every typed header is written back onto the original column objects.
''' </summary>
Public Class frmCambiaIntestazioniColonne
    Private _columns As DataGridViewColumnCollection
    Private _lstColDisable As Dictionary(Of String, DBNull)
    Public Sub New(ByVal columns As DataGridViewColumnCollection, ByVal lstColDisable As Dictionary(Of String, DBNull))
        MyBase.New()
        InitializeComponent()
        _columns = columns
        _lstColDisable = lstColDisable
    End Sub
    Private Sub frmCambiaIntestazioniColonne_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Dim dt As New DataTable("Intestazioni")
        dt.Columns.Add("Pos", GetType(Integer))
        dt.Columns.Add("Nome colonna", GetType(String))
        dt.Columns.Add("Intestazione", GetType(String))
        dt.Columns.Add("Dis", GetType(Boolean))
        dt.Columns.Add("Nuova Intestazione", GetType(String))
        For Each dc As DataGridViewColumn In _columns
            Dim blnVal As Boolean = False
            If _lstColDisable.ContainsKey(dc.Name) Then
                blnVal = True
            End If
            dt.Rows.Add(dc.DisplayIndex, dc.Name, dc.HeaderText, blnVal, dc.HeaderText)
        Next
        Dim dv As New DataView(dt, "", "Pos", DataViewRowState.CurrentRows)
        dgv.DataSource = dv
        dgv.Columns("Pos").ReadOnly = True
        dgv.Columns("Nome colonna").ReadOnly = True
        dgv.Columns("Intestazione").ReadOnly = True
        dgv.Columns("Dis").ReadOnly = True
        dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
    End Sub


    Private Sub btnEsci_Click(sender As System.Object, e As System.EventArgs) Handles btnEsci.Click
        ' Ends any open cell edit so the last typed header is in the row before it is read.
        dgv.EndEdit()
        For i As Integer = 0 To dgv.Rows.Count - 1
            Dim colname As String = CStr(dgv.Rows(i).Cells("Nome Colonna").Value)
            ' Convert.ToString turns DBNull or Nothing into an empty string, so a cleared cell
            ' gives an empty header.
            _columns.Item(colname).HeaderText = Convert.ToString(dgv.Rows(i).Cells("Nuova Intestazione").Value)
        Next
        Me.Close()
    End Sub

    Private Sub dgv_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellContentClick

    End Sub
End Class
