''' <summary>
''' Holds a user's id and name, which default to -1 and empty, and answers two permission checks.
''' The user name "prg" passes both checks outright. For any other user, isAdmin reads the
''' "flgAmministratore" field of dr. The dr row is excluded from serialization and is loaded on
''' first read through ndCaricaDr, so a subclass must override that method or set dr beforehand.
''' </summary>
<Serializable()> _
Public Class clsUserInfo
	Public id As Long = -1
	Public userName As String = ""

    <NonSerialized()> _
    Private _dr As DataRow

    <Microsoft.Practices.Unity.InjectionConstructor()> _
    Public Sub New()

    End Sub

    Public Sub New(ByVal id As Long, ByVal userName As String)
        Me.id = id
        Me.userName = userName
    End Sub

	Public Overridable Function isAdmin() As Boolean
        If userName = "prg" Then
            Return True
        Else
            Return dr("flgAmministratore")
        End If
    End Function

    Public Overridable Function isPrg() As Boolean
        If userName = "prg" Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Property dr() As DataRow
            Get
                ' The base ndCaricaDr always throws, so reading dr with nothing assigned fails
                ' unless a subclass loads the row.
                If IsNothing(_dr) Then ndCaricaDr()
                Return _dr
            End Get
            Set(ByVal value As DataRow)
                _dr = value
            End Set
        End Property
        Overridable Sub ndCaricaDr()
            Throw New Exception("E' necessario fare l'override di questo metodo e caricare il dr dell'utente")
        End Sub
    End Class
