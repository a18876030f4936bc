Imports System.IO

Namespace nsSerialize
    ''' <summary>Writes values one after the other into a byte array (System.IO.BinaryWriter format).</summary>
    Public Class clsBinaryWriter
        ''' <summary>
        ''' Every value written lands in _ms through _bw. Both live as long as the writer, so ndDati
        ''' can be read after any number of fnScrivi calls.
        ''' </summary>
        Private _ms As New MemoryStream
        Private _bw As New BinaryWriter(_ms)

        Public Sub fnScrivi(ByVal v As Int16)
            _bw.Write(v)
        End Sub
        Public Sub fnScrivi(ByVal v As Int32)
            _bw.Write(v)
        End Sub
        ''' <summary>
        ''' BinaryWriter writes a string with its length first, so ReadString knows where it ends. A
        ''' Nothing string throws ArgumentNullException here.
        ''' </summary>
        Public Sub fnScrivi(ByVal v As String)
            _bw.Write(v)
        End Sub
        Public Sub fnScrivi(ByVal v As Boolean)
            _bw.Write(v)
        End Sub
        Public Sub fnScrivi(ByVal v As Byte)
            _bw.Write(v)
        End Sub

        Public ReadOnly Property ndDati As Byte()
            Get
                ' Flush pushes any buffered bytes into _ms before ToArray copies it. Without it,
                ' the last values written could be missing from the array.
                _bw.Flush()
                Return _ms.ToArray
            End Get
        End Property
    End Class

    ''' <summary>Reads back, in the same order, the values clsBinaryWriter wrote.</summary>
    Public Class clsBinaryReader
        Private _br As BinaryReader

        ''' <summary>
        ''' Calls to fnLeggi must use the same types in the same order as the writer's fnScrivi
        ''' calls. Reading past the end of dati throws EndOfStreamException.
        ''' </summary>
        Public Sub New(ByVal dati As Byte())
            _br = New BinaryReader(New MemoryStream(dati))
        End Sub

        Public Sub fnLeggi(ByRef v As Int16)
            v = _br.ReadInt16
        End Sub
        Public Sub fnLeggi(ByRef v As Int32)
            v = _br.ReadInt32
        End Sub
        Public Sub fnLeggi(ByRef v As String)
            v = _br.ReadString
        End Sub
        Public Sub fnLeggi(ByRef v As Boolean)
            v = _br.ReadBoolean
        End Sub
        Public Sub fnLeggi(ByRef v As Byte)
            v = _br.ReadByte
        End Sub
    End Class
End Namespace
