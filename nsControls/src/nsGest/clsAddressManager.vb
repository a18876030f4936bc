Imports ns


Namespace nsGest
''' <summary>
''' Links the postal code, town, hamlet and province inputs to one reference list. Each field's
''' suggestions are narrowed by the others, and values that are unambiguous are filled in
''' automatically.
''' </summary>
Public Class clsAddressManager

    Dim WithEvents _comune As ndTextBox
    Dim WithEvents _provincia As ndTextBox
    Dim WithEvents _frazione As ndTextBox
    Dim WithEvents _cap As ndComboBox
    Dim _lstComuni As clsSourceControlListMdb_OnlyValue

    Dim _capEnter, _comuneEnter, _frazioneEnter, _provinciaEnter As String

    Dim _blnComuneEnter As Boolean

    ''' <summary>
    ''' The hamlet box may be Nothing, and every use of it is guarded. The postal code list is
    ''' prepared at once.
    ''' </summary>
    Public Sub New(cap As ndComboBox, comune As ndTextBox, frazione As ndTextBox, provincia As ndTextBox, _
                   lstComuni As clsSourceControlListMdb_OnlyValue)
        _comune = comune
        _provincia = provincia
        _frazione = frazione
        _cap = cap

        _lstComuni = lstComuni

        setList("cap")
    End Sub


    ''' <summary>
    ''' The text on entry is kept so Leave can tell whether the user changed it. The list is rebuilt
    ''' because other fields may have changed since.
    ''' </summary>
    Private Sub _cap_evEnter(sender As Object, e As EventArgs) Handles _cap.evEnter

        _capEnter = _cap.Text

        setList("cap")

    End Sub


    Private Sub _comune_evEnter(sender As Object, e As EventArgs) Handles _comune.evEnter

        _comuneEnter = _comune.Text

        setList("comune")

    End Sub

    Private Sub _frazione_evEnter(sender As Object, e As EventArgs) Handles _frazione.evEnter

        _frazioneEnter = _frazione.Text

        setList("frazione")

    End Sub

    Private Sub _provincia_evEnter(sender As Object, e As EventArgs) Handles _provincia.evEnter

        _provinciaEnter = _provincia.Text

        setList("provincia")

    End Sub


    ''' <summary>
    ''' Auto-fill runs only when the text changed and is not empty, so tabbing through or clearing a
    ''' field starts no lookup.
    ''' </summary>
    Private Sub _cap_Leave(sender As Object, e As EventArgs) Handles _cap.Leave

        If _cap.Text <> _capEnter AndAlso _cap.Text <> "" Then
            riempi("cap")
        End If

    End Sub

    Private Sub _comune_Leave(sender As Object, e As EventArgs) Handles _comune.Leave

        If _comune.Text <> _comuneEnter AndAlso _comune.Text <> "" Then
            ' When no row matches all filled fields together, a lookup on the town alone takes the
            ' province of its first match, overwriting any province already present.
            If Not riempi("comune") Then
                Dim _f As ns.clsFilter = New ns.clsFilter(ns.ndEnum.enFilterType.Like_, "comune", _comune.Text)
                Dim _r As DataRow() = _lstComuni.fnFind(_f, "")
                If _r.Length > 0 Then
                    _provincia.Text = _r(0).Item("provincia")
                End If
            End If
        End If

    End Sub

    Private Sub _frazione_Leave(sender As Object, e As EventArgs) Handles _frazione.Leave

        If _frazione.Text <> _frazioneEnter AndAlso _frazione.Text <> "" Then
            riempi("frazione")
        End If

    End Sub

    Private Sub _provincia_Leave(sender As Object, e As EventArgs) Handles _provincia.Leave

        If _provincia.Text <> _provinciaEnter AndAlso _provincia.Text <> "" Then
            riempi("provincia")
        End If

    End Sub

#Disable Warning BC42301 ' Il commento non corrisponde al tag 'param' (o al tag 'paramref') a causa di altri commenti errati. Il commento verrà ignorato.
#Disable Warning BC42300 ' Errore in un commento XML. Verrà ignorato.
    ''' <summary>
    ''' se trova solo un valore allora riempie
    ''' </summary>
#Enable Warning BC42300 ' Errore in un commento XML. Verrà ignorato.
#Enable Warning BC42301 ' Il commento non corrisponde al tag 'param' (o al tag 'paramref') a causa di altri commenti errati. Il commento verrà ignorato.
    ''' <summary>
    ''' Matches rows against every filled field, then fills only the empty fields, each with a value
    ''' shared by all matched rows. Returns True whenever any row matches, even if nothing was
    ''' filled.
    ''' </summary>
    Private Function riempi(saltaCampo As String) As Boolean
        Dim _f As ns.iFilter = fnFilter("")
        Dim _r As DataRow() = _lstComuni.fnFind(_f, "")

        If _r.Length > 0 Then
            If _cap.Text = "" Then
                _cap.Text = getUniqueValue(_r, "cap")
            End If

            If _comune.Text = "" Then
                _comune.Text = getUniqueValue(_r, "comune")
            End If

            If Not IsNothing(_frazione) Then
                If _frazione.Text = "" Then
                    _frazione.Text = getUniqueValue(_r, "frazione")
                End If
            End If

            If _provincia.Text = "" Then
                _provincia.Text = getUniqueValue(_r, "provincia")
            End If
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub setList(campo As String)
        Dim _f As ns.iFilter
        ' Each list leaves its own field out of the filter, so suggestions depend on the other
        ' fields and not on the partial text being typed.
        If campo = "cap" Then
            _f = fnFilter("cap")

            _cap.setList(_lstComuni, False, "cap", _f, Nothing, "cap", True, False)
        End If

        If campo = "comune" Then
            _f = fnFilter("comune")

            _comune.setList(_lstComuni, False, "comune", _f, Nothing, True)
        End If

        If campo = "frazione" Then
            _f = fnFilter("frazione")

            _frazione.setList(_lstComuni, False, "frazione", _f, Nothing, True)
        End If

        If campo = "provincia" Then
            _f = fnFilter("provincia")


            _provincia.setList(_lstComuni, False, "provincia", _f, Nothing, True)
        End If
    End Sub

#Disable Warning BC42301 ' Il commento non corrisponde al tag 'param' (o al tag 'paramref') a causa di altri commenti errati. Il commento verrà ignorato.
#Disable Warning BC42300 ' Errore in un commento XML. Verrà ignorato.
    ''' <param name="saltaCampo">
    ''' se passo un campo lo salto l'inserimento nel filtro
    ''' </param>
#Enable Warning BC42300 ' Errore in un commento XML. Verrà ignorato.
#Enable Warning BC42301 ' Il commento non corrisponde al tag 'param' (o al tag 'paramref') a causa di altri commenti errati. Il commento verrà ignorato.
    ''' <summary>
    ''' Empty fields add no condition. With saltaCampo "" every filled field is used.
    ''' </summary>
    Private Function fnFilter(saltaCampo As String) As ns.iFilter
        Dim _fcap As ns.clsFilter = Nothing
        Dim _fcom As ns.clsFilter = Nothing
        Dim _ffraz As ns.clsFilter = Nothing
        Dim _fprov As ns.clsFilter = Nothing

        If saltaCampo <> "cap" AndAlso _cap.Text <> "" Then
            _fcap = New ns.clsFilter(ns.ndEnum.enFilterType.Like_, "cap", _cap.Text)
        End If

        If saltaCampo <> "comune" AndAlso _comune.Text <> "" Then
            _fcom = New ns.clsFilter(ns.ndEnum.enFilterType.Like_, "comune", _comune.Text)
        End If

        If Not IsNothing(_frazione) Then
            If saltaCampo <> "frazione" AndAlso _frazione.Text <> "" Then
                _ffraz = New ns.clsFilter(ns.ndEnum.enFilterType.Like_, "frazione", _frazione.Text)
            End If
        End If

        If saltaCampo <> "provincia" AndAlso _provincia.Text <> "" Then
            _fprov = New ns.clsFilter(ns.ndEnum.enFilterType.Like_, "provincia", _provincia.Text)
        End If

        Return New ns.clsFilterAnd(_fcap, _fcom, _ffraz, _fprov)
    End Function

    ''' <summary>
    ''' Postal codes "00100","00100" give "00100", while "00100","00118" give "" so an ambiguous
    ''' field stays empty. No rows also give "".
    ''' </summary>
    Private Function getUniqueValue(dr As DataRow(), colName As String) As String

        If dr.Length = 0 Then
            Return ""
        Else
            If dr.All(Function(dr1 As DataRow) dr1.Item(colName) = dr(0).Item(colName)) Then
                Return dr(0).Item(colName)
            Else
                Return ""
            End If
        End If
    End Function

End Class
End Namespace
