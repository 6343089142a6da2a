Public Class Grid
    ''' <summary>
    ''' Selected cells keep their normal colours, so the red border drawn after the row paints is
    ''' the only sign of selection.
    ''' </summary>
    Public Sub GridBordaSelecao_CellFormatting(e As  _
         DataGridViewCellFormattingEventArgs)

        'FORCE THE SELECTION TO SEE BORDER
        e.CellStyle.SelectionBackColor = e.CellStyle.BackColor
        e.CellStyle.SelectionForeColor = e.CellStyle.ForeColor

    End Sub

    ''' <summary>
    ''' Call from RowPostPaint. The cell-only border is drawn only when the row is not selected, and
    ''' it needs CurrentCell to be set.
    ''' </summary>
    Public Sub GridBordaSelecao_RowPosPaint(ByRef Grid As DataGridView, ByRef e As DataGridViewRowPostPaintEventArgs, Optional bySomenteCell As Boolean = False)

        Dim gridThickness As Integer = 2
        Dim x, y, w, h As Integer


        'IF THE ROW IS SELECTED, ADD THE BORDER
        If Grid.Rows(e.RowIndex).Selected Then
            Using p As Pen = New Pen(Color.Red)
                p.Width = gridThickness

                'THIS SHIFTS THE BOTTOM BORDER TO THE LEFT TO ELIMINATE
                'THE PART NOT COVERED WHEN SCROLLING HORIZONTALLY
                x = e.RowBounds.Left + gridThickness
                ' The 2-pixel pen straddles the line, so the top moves down by half its width: a
                ' row at 40 draws at 41.
                y = CInt(e.RowBounds.Top + gridThickness / 2)
                ' This keeps the right edge inside the row: a 300-wide row gives 296.
                w = e.RowBounds.Width - gridThickness - 2
                h = e.RowBounds.Height - gridThickness - 1

                'DRAW RECTANGLE AS PART OF THE POST-PAINT
                e.Graphics.DrawRectangle(p, x, y, w, h)
            End Using
        ElseIf bySomenteCell AndAlso Grid.CurrentCell IsNot Nothing Then
            If e.RowIndex = Grid.CurrentCell.RowIndex Then
                Dim rowRect As Rectangle = _
                    Grid.GetRowDisplayRectangle(e.RowIndex, False)

                Dim colRect As Rectangle = _
              Grid.GetColumnDisplayRectangle( _
                Grid.CurrentCell.ColumnIndex, False)



                Using p As Pen = New Pen(Color.Red)
                    p.Width = gridThickness

                    'THIS SHIFTS THE BOTTOM BORDER TO THE LEFT TO ELIMINATE
                    'THE PART NOT COVERED WHEN SCROLLING HORIZONTALLY
                    x = colRect.X + gridThickness
                    y = CInt(rowRect.Y + gridThickness / 2)
                    w = colRect.Width - gridThickness - 2
                    h = rowRect.Height - gridThickness - 1

                    'DRAW RECTANGLE AS PART OF THE POST-PAINT
                    e.Graphics.DrawRectangle(p, x, y, w, h)
                End Using
            End If
        End If
    End Sub


    Public Sub GridBordaSelecao_Scroll(ByRef Grid As DataGridView)

        ' Errors before On Error GoTo 0 are ignored, so scrolling raises nothing, for example when
        ' CurrentCell is Nothing.
        On Error Resume Next

        If Grid.SelectedCells.Count = 0 Then Exit Sub

        'ON SCROLL EVENT, INVALIDATE CURRENT ROW
        'WHICH REPAINTS BORDER IN NEW VISIBLE LOCATION
        Grid.InvalidateRow(Grid.CurrentCell.RowIndex)

        On Error GoTo 0

    End Sub
End Class
