''' <summary>
''' Error with a kind fixed at construction and a writable description. The = operator compares kind
''' and description by value, and &lt;&gt; negates it. Both operators dereference their operands, so
''' a Nothing operand fails.
''' </summary>
Public Class clsErrore
    Private myTipo As enTipoErrore
    Public descrizione As String

    Public Sub New(ByVal tipo As enTipoErrore, ByVal descrizione As String)
        myTipo = tipo
        Me.descrizione = descrizione
    End Sub

    Public ReadOnly Property tipo() As enTipoErrore
        Get
            Return myTipo
        End Get
    End Property

    Public Shared Operator =(ByVal e1 As clsErrore, ByVal e2 As clsErrore) As Boolean
        If e1.tipo = e2.tipo AndAlso e1.descrizione = e2.descrizione Then Return True
        Return False
    End Operator

    Public Shared Operator <>(ByVal e1 As clsErrore, ByVal e2 As clsErrore) As Boolean
        Return Not e1 = e2
    End Operator

End Class
