' Read-only row for the roadside-assistance report. It holds one year and month with four integer
' counts: daytime, daytime outside hours, night-time and holiday. The constructor copies them from
' a DataRow, and frmStampaSoccorsi orders the rows by anno and then mese.
Namespace nsStampe
Public Class clsStampaSoccorsi
    Private _anno As Integer
    Private _mese As Integer
    Private _diurno As Integer
    Private _diurnoFuoriOrario As Integer
    Private _notturno As Integer
    Private _festivo As Integer

    Public ReadOnly Property anno As Integer
        Get
            Return _anno
        End Get
    End Property
    Public ReadOnly Property mese As Integer
        Get
            Return _mese
        End Get
    End Property
    Public ReadOnly Property diurno As Integer
        Get
            Return _diurno
        End Get
    End Property
    Public ReadOnly Property diurnoFuoriOrario As Integer
        Get
            Return _diurnoFuoriOrario
        End Get
    End Property
    Public ReadOnly Property notturno As Integer
        Get
            Return _notturno
        End Get
    End Property
    Public ReadOnly Property festivo As Integer
        Get
            Return _festivo
        End Get
    End Property


    ''' <summary>
    ''' All six columns are converted to Integer without a null check. Any DBNull in them makes the
    ''' conversion fail, and so does a value that does not fit in Integer.
    ''' </summary>
    Public Sub New(dr As DataRow)
        _anno = dr("anno")
        _mese = dr("mese")
        _diurno = dr("diurno")
        _diurnoFuoriOrario = dr("diurnoFuoriOrario")
        _notturno = dr("notturno")
        _festivo = dr("festivo")
    End Sub
End Class
End Namespace
