Imports System.IO
Imports com.sap.bi.et.wad.controllib
Imports com.sap.bi.et.wad.wadconst

''' <summary>
''' xUnit makes a new instance for each test and calls Dispose after it, so the forms one test hosts
''' do not outlive it.
''' </summary>
Public Class SnippetPaneTests
    Implements IDisposable

    ''' <summary>
    ''' Each form NewPane hosts is kept here so Dispose can release it.
    ''' </summary>
    Private mForms As New List(Of Form)

    ''' <summary>Each test starts as a first start with no user file of its own.</summary>
    Public Sub New()
        ' File.Delete does not throw when the file is missing. With no user file, RestartPane has
        ' to load the snippets from ShippedSnippets.
        File.Delete(UserSnippets)
        RestartPane()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each myForm As Form In mForms
            myForm.Dispose()
        Next
    End Sub

    Private Function NewPane() As WADctlSnippet
        Dim myPane As New WADctlSnippet
        mForms.Add(Host(myPane))
        Return myPane
    End Function

    Private Shared Function Groups() As String
        ' sdtsSNIPPETS is reached through the class, so all panes share one dataset. The names are
        ' joined in row order, which the tests read as the order of the groups.
        Return String.Join(",", WADctlSnippet.sdtsSNIPPETS.GROUPS.Rows.Cast(Of TDTSSNIPPETS.GROUPSRow).Select(Function(r As TDTSSNIPPETS.GROUPSRow) r.GROUP))
    End Function

    Private Shared Function Names(ByVal iSnippets As TDTSSNIPPETS) As String
        Return String.Join(",", iSnippets.SNIPPETS.Rows.Cast(Of TDTSSNIPPETS.SNIPPETSRow).Select(Function(r As TDTSSNIPPETS.SNIPPETSRow) r.NAME))
    End Function

    ''' <summary>
    ''' Reads the user file into a fresh dataset, so the result shows what was saved to disk, not
    ''' the rows in memory.
    ''' </summary>
    Private Shared Function SavedNames() As String
        Dim mySaved As New TDTSSNIPPETS
        mySaved.ReadXml(UserSnippets)
        Return Names(mySaved)
    End Function

    ''' <summary>
    ''' Four snippets in group U: two share an icon name, one carries stored PNG bytes and one names
    ''' an icon that does not exist. The expected indexes {0, 0, 1, -1} mean that a repeated name
    ''' reuses its index, stored bytes get a new index, and an unknown name gives -1 instead of an
    ''' exception.
    ''' </summary>
    <Fact>
    Public Sub LoadReadsTheUserFileAndGivesEachIconNameOneIndexAndEachStoredImageItsOwn()
        Dim myData As New TDTSSNIPPETS
        Dim myBytes As New MemoryStream
        SolidImage(Color.Red).Save(myBytes, Imaging.ImageFormat.Png)
        For Each myRow As Object() In New Object()() {New Object() {"named", "ICON_XML_DOC", Nothing}, New Object() {"same", "ICON_XML_DOC", Nothing},
                                       New Object() {"stored", Nothing, myBytes.ToArray()}, New Object() {"unknown", "NO_SUCH_ICON", Nothing}}
            Dim mySnippet As TDTSSNIPPETS.SNIPPETSRow = myData.SNIPPETS.NewSNIPPETSRow()
            mySnippet.GROUP = "U"
            mySnippet.NAME = CStr(myRow(0))
            If myRow(1) IsNot Nothing Then mySnippet.IMGNAME = CStr(myRow(1))
            If myRow(2) IsNot Nothing Then mySnippet.IMGDATA = CType(myRow(2), Byte())
            myData.SNIPPETS.AddSNIPPETSRow(mySnippet)
        Next
        myData.GROUPS.AddGROUPSRow("*")
        myData.GROUPS.AddGROUPSRow("U")
        ' Written to the user file, so the RestartPane below loads it instead of ShippedSnippets.
        myData.WriteXml(UserSnippets)

        RestartPane()
        Dim myPane As WADctlSnippet = NewPane()

        Dim myIndexes = WADctlSnippet.sdtsSNIPPETS.SNIPPETS.Rows.Cast(Of TDTSSNIPPETS.SNIPPETSRow).Select(Function(r As TDTSSNIPPETS.SNIPPETSRow) r.IMGINDEX)
        Assert.Equal({0, 0, 1, -1}, myIndexes)
        Assert.Equal("*,U", Groups())
        ' Row 2 is the snippet with stored bytes, and its image column paints red.
        Assert.True(SameColor(Color.Red, CellColor(PaintGrid(myPane.dtgSNIPPET), myPane.dtgSNIPPET, 2, 1, 4)))
    End Sub

    <Fact>
    Public Sub LoadFallsBackToTheShippedFileAndThenToTheStarGroupAlone()
        ' Without a user file, the shipped file gives three snippets in groups DP and SEL, after
        ' "*".
        Assert.Equal("Data provider,Filter value,Selection list", Names(WADctlSnippet.sdtsSNIPPETS))
        Assert.Equal("*,DP,SEL", Groups())

        File.Move(ShippedSnippets, ShippedSnippets & ".away")
        ' Finally puts the shipped file back even when RestartPane throws, so the later tests
        ' still find it.
        Try
            RestartPane()
        Finally
            File.Move(ShippedSnippets & ".away", ShippedSnippets)
        End Try
        ' With neither file present, no snippets are loaded and GROUPS holds only "*".
        Assert.Equal("", Names(WADctlSnippet.sdtsSNIPPETS))
        Assert.Equal("*", Groups())
    End Sub

    <Fact>
    Public Sub GetImageListIndexGivesMinusOneForAnEmptyNameAndNoData()
        Assert.Equal(-1, WADctlSnippet.GetImageListIndex(""))
        ' CType(Nothing, Byte()) picks the Byte() overload instead of the String one.
        Assert.Equal(-1, WADctlSnippet.GetImageListIndex(CType(Nothing, Byte())))
    End Sub

    <Fact>
    Public Sub GroupAndNamePrefixNarrowTheListAndTakeBracketsAndInnerWildcardsAsText()
        Dim myPane As WADctlSnippet = NewPane()
        ' With group "*" and no name text, all three shipped snippets show.
        Assert.Equal(3, myPane.dtvSNIPPETS.Count)

        myPane.cmbGROUP.SelectedIndex = 1
        ' The group at index 1 keeps two of the three snippets, and the prefix "Fil" narrows them
        ' to one.
        Assert.Equal(2, myPane.dtvSNIPPETS.Count)
        myPane.txtNAMEFILTER.Text = "Fil"
        Assert.Equal("Filter value", myPane.dtvSNIPPETS(0)("NAME"))
        Assert.Equal(1, myPane.dtvSNIPPETS.Count)
        ' A quote in the name text matches nothing and does not throw.
        myPane.txtNAMEFILTER.Text = "O'"
        Assert.Equal(0, myPane.dtvSNIPPETS.Count)
        myPane.cmbGROUP.SelectedIndex = 0
        myPane.txtNAMEFILTER.Text = "S"
        Assert.Equal("Selection list", myPane.dtvSNIPPETS(0)("NAME"))
        ' The inner "*" and the "[" are matched as plain characters, so nothing starts with
        ' "Se*l[".
        myPane.txtNAMEFILTER.Text = "Se*l["
        Assert.Equal(0, myPane.dtvSNIPPETS.Count)
        ' "X[" comes after "SEL" at index 3, and selecting it shows no rows without throwing.
        WADctlSnippet.AddGroup("X[")
        myPane.cmbGROUP.SelectedIndex = 3
        Assert.Equal(0, myPane.dtvSNIPPETS.Count)
        myPane.cmbGROUP.SelectedIndex = 0
        ' A filter of only "*" still shows at least three rows, since row 2 can be made current.
        myPane.txtNAMEFILTER.Text = "*"
        myPane.dtgSNIPPET.CurrentRowIndex = 2
        Assert.Equal(2, myPane.dtgSNIPPET.CurrentRowIndex)
    End Sub

    <Fact>
    Public Sub SelectPutsTheCurrentSnippetOnTheClipboard()
        Dim myPane As WADctlSnippet = NewPane()
        ' Row 2 is "Selection list", and its SNIPPET text is what the assertion expects on the
        ' clipboard.
        myPane.dtgSNIPPET.CurrentRowIndex = 2

        myPane.mnuSELECT.PerformClick()

        Assert.Equal("<selection><item key=""A""/><item key=""B""/></selection>", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheCurrentRowFromEveryPaneAndSavesTheUserFile()
        Dim myPane As WADctlSnippet = NewPane()
        Dim myOther As WADctlSnippet = NewPane()
        ' Row 1 is "Filter value". It is removed from the shared dataset, so the other pane's view
        ' shrinks too.
        myPane.dtgSNIPPET.CurrentRowIndex = 1

        myPane.mnuDELETE.PerformClick()

        Assert.Equal(2, myOther.dtvSNIPPETS.Count)
        Assert.Equal("Data provider,Selection list", SavedNames())
        ' After the delete, the pane's group box shows "*".
        Assert.Equal("*", myPane.cmbGROUP.Text)
    End Sub

    <Fact>
    Public Sub AddChecksTheDialogFieldsAndStoresSortsAndSavesTheSnippet()
        Dim myPane As WADctlSnippet = NewPane()
        myPane.btnADD.PerformClick()
        ' PerformClick returns while the dialog is open, so the pane shows it modeless, as the
        ' single form its form owns.
        Dim myDialog As WADdlgEditSnippet = CType(myPane.ParentForm.OwnedForms.Single(), WADdlgEditSnippet)

        ' The group text is trimmed and upper-cased as it is typed, so " itm " reads back as
        ' "ITM".
        myDialog.cmbGROUP.Text = " itm "
        Assert.Equal("ITM", myDialog.cmbGROUP.Text)
        ' "<item>" is not a well-formed fragment, so Add is disabled and the warning gets a
        ' tooltip. "<item/>" enables Add again.
        myDialog.txtSNIPPET.Text = "<item>"
        Assert.False(myDialog.btnADD.Enabled)
        Assert.Equal("Not a valid XML Fragment", myDialog.lblWARN.Text)
        Assert.NotEqual("", myDialog.ToolTip1.GetToolTip(myDialog.lblWARN))
        myDialog.txtSNIPPET.Text = "<item/>"
        Assert.True(myDialog.btnADD.Enabled)
        myDialog.txtNAME.Text = "My item"
        ' The image is taken from the button's Tag, and IMGDATA then holds its bytes.
        myDialog.btnIMG.Tag = SolidImage(Color.Red)
        myDialog.btnADD.PerformClick()

        Assert.False(myDialog.Visible)
        ' The new group ITM is placed in order among the others. The new snippet is the last row,
        ' a new pane sees four rows, and the user file is written.
        Assert.Equal("*,DP,ITM,SEL", Groups())
        Dim myAdded As TDTSSNIPPETS.SNIPPETSRow = WADctlSnippet.sdtsSNIPPETS.SNIPPETS.Rows.Cast(Of TDTSSNIPPETS.SNIPPETSRow).Last()
        Assert.Equal({"ITM", "My item", "<item/>"}, {myAdded.GROUP, myAdded.NAME, myAdded.SNIPPET})
        Assert.Equal({&HFF, &HD8}, myAdded.IMGDATA.Take(2).Select(Function(b) CInt(b)))
        Assert.True(myAdded.IMGINDEX >= 0)
        Assert.Equal(4, NewPane().dtvSNIPPETS.Count)
        Assert.Equal("Data provider,Filter value,Selection list,My item", SavedNames())

        ' A second Add reuses the same dialog. Closing it hides it and does not dispose it.
        myPane.btnADD.PerformClick()
        myDialog.Close()
        Assert.Same(myDialog, myPane.ParentForm.OwnedForms.Single())
        Assert.False(myDialog.Visible)
        Assert.False(myDialog.IsDisposed)
    End Sub

    <Fact>
    Public Sub PaneTellsItsHostOfVisibilityAndHighlightsItsRowWhileFocused()
        Dim myPane As WADctlSnippet = NewPane()
        Dim myStates As Integer, myIntended As New List(Of Boolean)
        AddHandler myPane.WindowStateChanged, Sub() myStates += 1
        AddHandler CType(myPane, IWADPane).IntendedVisibilityChanged, Sub(v) myIntended.Add(v)

        ' After this set, UserVisible still reads False.
        CType(myPane, IWADPane).UserVisible = True
        CType(myPane, IWADPane).IntendedFutureVisibility = True
        CType(myPane, IWADPane).IntendedFutureVisibility = True
        CType(myPane, IWADPane).IntendedFutureVisibility = False

        ' The four sets raise WindowStateChanged once. IntendedVisibilityChanged fires only when
        ' the value changes: True, then False, and nothing for the repeated True.
        Assert.Equal(1, myStates)
        Assert.Equal({True, False}, myIntended)
        Assert.False(CType(myPane, IWADPane).UserVisible)

        Dim myOther As New TextBox
        myPane.ParentForm.Controls.Add(myOther)
        ' While the pane is the active control, row 0's cell in column 2 paints GreenYellow. Once
        ' focus moves to the TextBox, it paints Silver.
        myPane.ParentForm.ActiveControl = myPane
        Assert.True(SameColor(Color.GreenYellow, CellColor(PaintGrid(myPane.dtgSNIPPET), myPane.dtgSNIPPET, 0, 2)))
        myPane.ParentForm.ActiveControl = myOther
        Assert.True(SameColor(Color.Silver, CellColor(PaintGrid(myPane.dtgSNIPPET), myPane.dtgSNIPPET, 0, 2)))
    End Sub

End Class
