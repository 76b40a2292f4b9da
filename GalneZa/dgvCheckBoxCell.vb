Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles

''' <summary>
''' We need our own classe because some weird intersection event, where
''' when 2 datagridviews stay under eachother and there is a click at the
''' exact moment on the same place, makes the datagridview unable to 
''' register the clicked cell.
''' </summary>
''' <remarks></remarks>
Public Class dgvCheckBoxCell
    Inherits DataGridViewCheckBoxCell
    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal cellBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal elementState As System.Windows.Forms.DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)

        ' Base painting runs first so the read-only glyph below is drawn over the standard one.
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)

        ' Editable cells keep the base glyph; only read-only ones get the redraw.
        If Me.ReadOnly Then
            'To get the inverse grayscale, wanted to use the REAL disabled state
            'USE ENABLED INSTEAD HERE TO GET WHITE BACKGROUND (otherwise grey)
            Dim editorSize As Size = CheckBoxRenderer.GetGlyphSize(graphics, CheckBoxState.CheckedDisabled)

            'Starting position is top left of the cell being painted, onto which we will apply the offset
            'required to position the editor (checkbox) where we need it
            Dim cellLocation As Point = cellBounds.Location

            ' Centers the glyph in the cell: a 100x22 cell with a 13x13 glyph gives an offset of
            ' 43 across and 4 down.
            cellLocation.Offset(CInt((cellBounds.Width - editorSize.Width - 1) / 2), CInt((cellBounds.Height - editorSize.Height - 1) / 2))

            'This is for the checkbox only
            If True.Equals(value) Then
                CheckBoxRenderer.DrawCheckBox(graphics, cellLocation, CheckBoxState.CheckedDisabled)
            Else
                ' Nothing, DBNull, False or any non-Boolean value draws unticked.
                CheckBoxRenderer.DrawCheckBox(graphics, cellLocation, CheckBoxState.UncheckedDisabled)
            End If

        End If


    End Sub
End Class
