Imports System.Globalization
Imports System.Threading
Imports nsControls

''' <summary>
''' The formats of Formati.vb, as an Italian user sees them.
''' </summary>
Public Class FormatiTests
    Private ReadOnly f As New clsFormatGest

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
    End Sub

    <Fact>
    Public Sub Numero()
        Assert.Equal("1.234.567", f.fnFormatValue(1001, 1234567))
        Assert.Equal("1234567", f.fnFormatValue(1002, 1234567))
        Assert.Equal("", f.fnFormatValue(1001, DBNull.Value))
    End Sub

    <Fact>
    Public Sub Data()
        Assert.Equal("5/03/2024 14.07", f.fnFormatValue(3001, New Date(2024, 3, 5, 14, 7, 0)))
        Assert.Equal("09.05", f.fnFormatValue(3002, New TimeSpan(9, 5, 0)))
        Assert.Equal("9.05", f.fnFormatValue(3003, New Date(2024, 3, 5, 9, 5, 0)))
    End Sub

    <Fact>
    Public Sub Valuta()
        Assert.Equal("1.234,50", f.fnFormatValue(2001, 1234.5D))
        Assert.Equal("-7,00", f.fnFormatValue(2004, -7D))
        Assert.Equal("", f.fnFormatValue(2005, 0D))
        Assert.Equal("12,34%", f.fnFormatValue(2012, 0.1234D))
    End Sub

    <Fact>
    Public Sub FormatiPerCategoria()
        ' The grid offers the formats of a column's category: a number column gets the integer and
        ' decimal ones, a date column the date/time ones.
        Assert.Contains(f.lstFormat(ns.enTypeCategory.number), Function(x) x.id = 2001)
        Assert.All(f.lstFormat(ns.enTypeCategory.date), Sub(x) Assert.InRange(x.id, 3001, 3999))
    End Sub
End Class
