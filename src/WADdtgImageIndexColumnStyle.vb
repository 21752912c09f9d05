' Draws each row's cell in a data grid column as an image from an assigned image list, using the
' row's value as the index. The grid calls Paint for each row. The four-argument overload forwards
' to the five-argument one, which reads the value, fills the cell and draws the image. The list
' arrives only through the write-only ImageList property and may be missing, in which case cells
' are filled but show no image.
Imports System.Drawing

''' <summary>
''' WADdtgImageIndexColumnStyle displays an image of an image list by its index
''' </summary>
Public Class WADdtgImageIndexColumnStyle
    Inherits com.sap.bi.et.wad.ui.Forms.DataGridColumnStyle

#Region " Class Members "
    ''' <summary>Source for images</summary>
    Private mImageList As System.Windows.Forms.ImageList
    Private isEditing As Boolean = False
    ''' <summary>
    ''' GetPreferredSize returns this unchanged, so the preferred cell size is 16 by 16 pixels.
    ''' </summary>
    Private mSize As New System.Drawing.Size(16, 16)
#End Region

#Region " Functions "

    ''' <summary>Set Image List</summary>
    Public WriteOnly Property ImageList() As System.Windows.Forms.ImageList
        Set(ByVal value As System.Windows.Forms.ImageList)
            ' Only the reference is stored, and Paint checks it for Nothing and for index range on
            ' every call, so a later Nothing or a shorter list is tolerated.
            mImageList = value
        End Set
    End Property

    Protected Overrides Sub Abort(ByVal rowNum As Integer)
        isEditing = False
        Me.Invalidate()
    End Sub


    Protected Overrides Function Commit(ByVal dataSource As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer) As Boolean
        ' Commit reports success in every case; when no edit is in progress it returns without
        ' invalidating, so no repaint is requested.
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
        If (GetColumnValueAtRow(source, rowNum) IsNot System.DBNull.Value) Then
            Dim IconName As String = GetColumnValueAtRow(source, rowNum)
        End If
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

        Dim CurColVal As Object = GetColumnValueAtRow(source, rowNum)
        ' -1 marks a DBNull cell so the range check below skips drawing; a non-null value that
        ' CInt cannot convert throws here instead.
        Dim IconIdx As Integer = -1
        If (CurColVal IsNot System.DBNull.Value) Then
            IconIdx = CInt(CurColVal)
        End If
        Dim theTargetBounds As Rectangle = bounds
        ' On the grid's current row the outline is one pixel narrower, because DrawRectangle
        ' covers width plus one pixels: a cell 100 wide gets an outline from X to X+99, inside the
        ' cell.
        If Me.DataGridTableStyle.DataGrid.CurrentRowIndex = rowNum Then
            Dim theCellFillBrush As SolidBrush = Brushes.GhostWhite
            g.FillRectangle(theCellFillBrush, theTargetBounds)
            theTargetBounds.Width -= 1
            ' The guard rejects a negative index, a missing list and an index at or past
            ' Images.Count; AndAlso short-circuits, so Images is read only when the list exists.
            If (IconIdx >= 0) _
                AndAlso (mImageList IsNot Nothing) _
                AndAlso (IconIdx < mImageList.Images.Count) Then

                ' The image is drawn at the cell's unadjusted top-left corner at its own size, not
                ' scaled to the bounds.
                g.DrawImage(mImageList.Images.Item(IconIdx), bounds.X, bounds.Y)
            End If
            g.DrawRectangle(Pens.YellowGreen, theTargetBounds)
        Else
            Dim theCellFillBrush As SolidBrush = Brushes.GhostWhite
            g.FillRectangle(theCellFillBrush, theTargetBounds)
            theTargetBounds.Offset(0, 2)
            theTargetBounds.Height -= 2
            If (IconIdx >= 0) _
                AndAlso (mImageList IsNot Nothing) _
                AndAlso (IconIdx < mImageList.Images.Count) Then

                g.DrawImage(mImageList.Images.Item(IconIdx), bounds.X, bounds.Y)
            End If
        End If
    End Sub
#End Region


End Class
