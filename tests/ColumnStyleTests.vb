Imports com.sap.bi.et.wad.controllib
Imports WADui = com.sap.bi.et.wad.ui.Forms

Public Class ColumnStyleTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test gets its own grid, styles and table.
    ''' </summary>
    Private mGrid As New WADui.DataGrid
    Private mName As New WADdtgReadOnlyTextColumnStyle
    Private mImage As New WADdtgImageIndexColumnStyle
    Private mImages As New ImageList

    ''' <summary>
    ''' A grid like the pane's: the cursor on row 0, which shows image 0 as row 1 does; row 2
    ''' holds DBNull in both columns and row 3 an index one past the end of the image list.
    ''' </summary>
    Public Sub New()
        Dim myTable As New DataTable("ROWS")
        myTable.Columns.Add("NAME", GetType(String))
        myTable.Columns.Add("IMG", GetType(Integer))
        myTable.Rows.Add("a", 0)
        myTable.Rows.Add("b", 0)
        ' DBNull in both columns, to show that painting and editing do not fail on it.
        myTable.Rows.Add(DBNull.Value, DBNull.Value)
        myTable.Rows.Add("d", 1)
        ' Only one image is in the list, so the index 1 in row 3 is one past the end.
        mImages.Images.Add(SolidImage(Color.Red))
        mImage.ImageList = mImages
        mName.MappingName = "NAME"
        mName.Width = 60
        mImage.MappingName = "IMG"
        mImage.Width = 20
        Dim myStyle As New WADui.DataGridTableStyle
        ' It matches the table's name, so the grid paints the table through these two column
        ' styles.
        myStyle.MappingName = "ROWS"
        myStyle.GridColumnStyles.AddRange(New DataGridColumnStyle() {mName, mImage})
        mGrid.TableStyles.Add(myStyle)
        mGrid.ReadOnly = True
        mGrid.Size = New Size(200, 120)
        mGrid.DataSource = myTable
        Host(mGrid)
    End Sub

    <Fact>
    Public Sub TextColumnFillsTheCursorRowByHighLightAndOtherRowsWithTheBackground()
        ' The same grid is painted twice, and only HighLight differs between the paintings.
        mName.HighLight = True
        Dim myLit As Bitmap = PaintGrid(mGrid)
        mName.HighLight = False
        Dim myUnlit As Bitmap = PaintGrid(mGrid)

        ' The cursor row's text cell is GreenYellow with HighLight and Silver without it. Row 1
        ' shows WhiteSmoke.
        Assert.True(SameColor(Color.GreenYellow, CellColor(myLit, mGrid, 0, 0)))
        Assert.True(SameColor(Color.Silver, CellColor(myUnlit, mGrid, 0, 0)))
        Assert.True(SameColor(Color.WhiteSmoke, CellColor(myLit, mGrid, 1, 0)))
    End Sub

    <Fact>
    Public Sub TextColumnEditsACellThatHoldsDBNull()
        mGrid.Focus()
        ' Row 2 holds DBNull in NAME. Reaching it shows that entering that cell for editing does
        ' not throw.
        mGrid.CurrentCell = New DataGridCell(2, 0)
        Assert.Equal(2, mGrid.CurrentRowIndex)
    End Sub

    <Fact>
    Public Sub ImageColumnDrawsTheImageOfTheIndexAndNoneForDBNullOrAnIndexPastTheEnd()
        Dim myPainted As Bitmap = PaintGrid(mGrid)

        ' Rows 0 and 1 both hold index 0 and show red at the sampled point. Row 2 (DBNull) and row
        ' 3 (index past the end) show only GhostWhite there.
        Assert.True(SameColor(Color.Red, CellColor(myPainted, mGrid, 0, 1, 4)))
        Assert.True(SameColor(Color.YellowGreen, CellColor(myPainted, mGrid, 0, 1, 0)))
        Assert.True(SameColor(Color.Red, CellColor(myPainted, mGrid, 1, 1, 4)))
        Assert.True(SameColor(Color.GhostWhite, CellColor(myPainted, mGrid, 2, 1, 4)))
        Assert.True(SameColor(Color.GhostWhite, CellColor(myPainted, mGrid, 3, 1, 4)))
    End Sub

End Class
