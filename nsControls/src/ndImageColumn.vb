''' <summary>
''' Image column showing an attachments or view icon that is highlighted under the mouse. The
''' kind is fixed at construction.
''' </summary>
Public Class ndImageColumn
    Inherits DataGridViewImageColumn
    Implements iNdColumn

    Public ndImageCellType As enType

    Enum enType
        allegati
        view
    End Enum

    Public Sub New(ByVal imageCellType As enType)
        MyBase.New()
        ndImageCellType = imageCellType
        ' Every cell cloned from this template paints according to ndImageCellType.
        CellTemplate = New ndImageCell()
    End Sub

    ''' <summary>
    ''' Both kinds show the hand cursor, marking the icon as clickable.
    ''' </summary>
    Public Sub setCursor(ByVal par As iNdColumn.clsSetCursorPar) Implements iNdColumn.setCursor
        Select Case ndImageCellType
            Case enType.allegati
                par.newCursor = Cursors.Hand
            Case enType.view
                par.newCursor = Cursors.Hand
        End Select
    End Sub

End Class

Public Class ndImageCell
    Inherits DataGridViewImageCell

    ''' <summary>
    ''' The bound value is ignored for display: the image comes from resources chosen by column
    ''' kind. The new row shows no image. The highlight is decided by hit-testing the current
    ''' mouse position at paint time, so it depends on OnMouseEnter and OnMouseLeave
    ''' invalidating the cell.
    ''' </summary>
    Protected Overloads Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal elementState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
        Select Case CType(Me.OwningColumn, ndImageColumn).ndImageCellType
            Case ndImageColumn.enType.allegati
                If Me.OwningRow.IsNewRow Then
                    formattedValue = Nothing
                Else
                    'Restituisci un riferimento alla griglia che 
                    'contiene la cella e scopri dove si verifica il puntatore del mouse.
                    Dim pos As Point = Me.DataGridView.PointToClient(Control.MousePosition)
                    Dim hti As DataGridView.HitTestInfo = Me.DataGridView.HitTest(pos.X, pos.Y)

                    'Verificare se si dispone di cella corrente è la cella dipinta
                    'per stabilire se deve essere evidenziato
                    If hti.RowIndex = rowIndex AndAlso hti.ColumnIndex = Me.ColumnIndex Then
                        'The mouse is over this cell.
                        'Highlight the image.
                        formattedValue = My.Resources.allegatiMouseOver
                    Else
                        'reverting to the original image
                        formattedValue = My.Resources.allegatiNormal
                    End If
                End If
            Case ndImageColumn.enType.view
                If Me.DataGridView.Rows(rowIndex).IsNewRow Then
                    formattedValue = Nothing
                Else
                    'Restituisci un riferimento alla griglia che 
                    'contiene la cella e scopri dove si verifica il puntatore del mouse.
                    Dim pos As Point = Me.DataGridView.PointToClient(Control.MousePosition)
                    Dim hti As DataGridView.HitTestInfo = Me.DataGridView.HitTest(pos.X, pos.Y)

                    'Verificare se si dispone di cella corrente è la cella dipinta
                    'per stabilire se deve essere evidenziato
                    If hti.RowIndex = rowIndex AndAlso hti.ColumnIndex = Me.ColumnIndex Then
                        'The mouse is over this cell.
                        'Highlight the image.
                        formattedValue = My.Resources.viewMouseOver_16
                    Else
                        'reverting to the original image
                        formattedValue = My.Resources.viewNormal_16
                    End If
                End If
        End Select
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, _
                formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
    End Sub

    ''' <summary>
    ''' Invalidating forces Paint to repeat the hit test. Without it the highlighted image would
    ''' stay until some other repaint.
    ''' </summary>
    Protected Overrides Sub OnMouseEnter(ByVal rowIndex As Integer)
        MyBase.OnMouseEnter(rowIndex)
        Select Case CType(Me.OwningColumn, ndImageColumn).ndImageCellType
            Case ndImageColumn.enType.allegati, ndImageColumn.enType.view
                ' The mouse is entering this cell.
                'Invalidate the cell so that it will be repainted.
                Me.DataGridView.InvalidateCell(Me.DataGridView.Rows(rowIndex).Cells(Me.ColumnIndex))
        End Select
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal rowIndex As Integer)
        MyBase.OnMouseLeave(rowIndex)
        Select Case CType(Me.OwningColumn, ndImageColumn).ndImageCellType
            Case ndImageColumn.enType.allegati, ndImageColumn.enType.view
                ' The mouse is leaving this cell.
                'Invalidate the cell so that it will be repainted.
                Me.DataGridView.InvalidateCell(Me.DataGridView.Rows(rowIndex).Cells(Me.ColumnIndex))
        End Select
    End Sub

End Class
