' Draws a read-only text column for a data grid, showing each row's value as a string over a
' filled background. The grid calls Paint for each row, and the four-argument overload forwards
' with alignToRight set to False. On the grid's current row, the write-only HighLight flag picks
' one of two background brushes, and the text uses ForegroundSelectedBrush. Every other row uses
' BackgroundBrush and ForegroundBrush.
Imports System.Drawing

''' <summary>
''' WADdtgReadOnlyTextColumnStyle provides a non-editable data grid column for text
''' </summary>
Public Class WADdtgReadOnlyTextColumnStyle
    Inherits com.sap.bi.et.wad.ui.Forms.DataGridColumnStyle

#Region " Class Members "
    ''' <summary>
    ''' These brushes are public so the owner can recolour the column before painting. The defaults
    ''' are shared framework brushes, so this class must not dispose them.
    ''' </summary>
    Public BackgroundBrush As Brush = Brushes.WhiteSmoke
    Public BackgroundSelectedHighlightBrush As Brush = Brushes.GreenYellow
    Public BackgroundSelectedLowLightBrush As Brush = Brushes.Silver
    Public ForegroundSelectedBrush As Brush = Brushes.Brown
    Public ForegroundBrush As Brush = Brushes.Black
    ''' <summary>
    ''' Selects between the two current-row backgrounds in Paint and has no effect on other rows.
    ''' </summary>
    Private mHighLight As Boolean = False
    Private isEditing As Boolean = False
    ''' <summary>
    ''' GetPreferredSize returns this as the preferred cell size, 14 by 14 pixels, matching the
    ''' fixed height of 14.
    ''' </summary>
    Private mSize As New System.Drawing.Size(14, 14)
#End Region

#Region " Functions "
    Public WriteOnly Property HighLight() As Boolean
        Set(ByVal value As Boolean)
            mHighLight = value
        End Set
    End Property

    Protected Overrides Sub Abort(ByVal rowNum As Integer)
        isEditing = False
        Me.Invalidate()
    End Sub

    Protected Overrides Function Commit(ByVal dataSource As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer) As Boolean
        ' Commit reports success in every case; with no edit in progress it skips the
        ' invalidation, so no repaint is requested.
        If Not (isEditing) Then Return True
        isEditing = False
        Me.Invalidate()
        Return True
    End Function

    Protected Overrides Sub Edit(ByVal source As System.Windows.Forms.CurrencyManager, _
                                 ByVal rowNum As Integer, _
                                 ByVal bounds As System.Drawing.Rectangle, _
                                 ByVal [readOnly] As Boolean, _
                                 ByVal instantText As String, _
                                 ByVal cellIsVisible As Boolean)
        ' Convert.ToString gives "" for DBNull, which a plain conversion to String cannot take.
        Dim strval As String = Convert.ToString(GetColumnValueAtRow(source, rowNum))
    End Sub

    Protected Overrides Function GetMinimumHeight() As Integer
        ' make it a bit larger than the one of the other properties for easy grabbing of the colum divider
        Return (14)
    End Function

    Protected Overrides Function GetPreferredHeight(ByVal g As System.Drawing.Graphics, ByVal value As Object) As Integer
        Return (14)
    End Function

    Protected Overrides Function GetPreferredSize(ByVal g As System.Drawing.Graphics, ByVal value As Object) As System.Drawing.Size
        Return mSize
    End Function

    Protected Overloads Overrides Sub Paint(ByVal g As System.Drawing.Graphics, _
                        ByVal bounds As System.Drawing.Rectangle, _
                        ByVal source As System.Windows.Forms.CurrencyManager, _
                        ByVal rowNum As Integer)
        Paint(g, bounds, source, rowNum, False)
    End Sub

    Protected Overloads Overrides Sub Paint(ByVal g As System.Drawing.Graphics, _
                                ByVal bounds As System.Drawing.Rectangle, _
                                ByVal source As System.Windows.Forms.CurrencyManager, _
                                ByVal rowNum As Integer, _
                                ByVal alignToRight As Boolean)
        ' Starts empty so that a failed read leaves the cell blank. Assigning a DBNull value to a
        ' String throws, and the empty Catch swallows that and any other read failure.
        Dim str As String = ""
        Try
            str = GetColumnValueAtRow(source, rowNum)
        Catch ex As Exception
        End Try
        Dim theTargetBounds As Rectangle = bounds
        ' The cursor row loses one pixel of height before its text is drawn, so a 14-pixel cell
        ' gives a 13-pixel text rectangle that ends one pixel above the cell's bottom edge.
        If Me.DataGridTableStyle.DataGrid.CurrentRowIndex = rowNum Then
            'the cursor line
            If mHighLight Then
                g.FillRectangle(Me.BackgroundSelectedHighlightBrush, theTargetBounds)
            Else
                g.FillRectangle(Me.BackgroundSelectedLowLightBrush, theTargetBounds)
            End If
            theTargetBounds.Height -= 1
            ' FromLTRB turns the integer cell rectangle into a layout rectangle, so DrawString
            ' wraps or clips text that does not fit within the cell.
            g.DrawString(str, _
                         Me.DataGridTableStyle.DataGrid.Font, _
                         Me.ForegroundSelectedBrush, _
                         RectangleF.FromLTRB(theTargetBounds.X, theTargetBounds.Y, theTargetBounds.Right, theTargetBounds.Bottom))
        Else
            'other lines and all properties of the axes
            g.FillRectangle(Me.BackgroundBrush, theTargetBounds)
            theTargetBounds.Height -= 0 'do not trim vertically 11052004
            g.DrawString(str, _
                         Me.DataGridTableStyle.DataGrid.Font, _
                         Me.ForegroundBrush, _
                         RectangleF.FromLTRB(theTargetBounds.X, theTargetBounds.Y, theTargetBounds.Right, theTargetBounds.Bottom))
        End If
    End Sub

#End Region

End Class
