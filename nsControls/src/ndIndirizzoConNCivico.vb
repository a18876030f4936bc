''' <summary>
''' Adds a house-number field to the short address control. The constructor spans the address box
''' over two columns and moves nCivico into column 2, row 0, beside it. ndFieldNCivico forwards its
''' field name.
''' </summary>
Public Class ndIndirizzoConNCivico
    Inherits ndIndirizzoBreve
    Public Sub New()

        ' Caricare i controlli in InitializeComponent
        InitializeComponent()
        ' spostati ulteriori controlli
        Me.TableLayoutPanel1.SetColumnSpan(Me.indirizzo, 2)
        Me.indirizzo.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)

        Me.Controls.Remove(nCivico)
        Me.TableLayoutPanel1.Controls.Add(nCivico, 2, 0)
    End Sub
    <System.ComponentModel.DefaultValue("")> _
    Public Property ndFieldNCivico() As String
        Get
            Return Me.nCivico.ndNomeCampo
        End Get
        Set(ByVal value As String)
            Me.nCivico.ndNomeCampo = value
        End Set
    End Property

End Class
