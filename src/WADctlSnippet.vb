' Shows a pane that lists stored text snippets from one data set shared by every instance,
' filtered by group and by a name prefix, and lets the user copy a snippet to the clipboard,
' delete it, or open the snippet edit dialog. The shared constructor loads the data set from XML
' and fills one shared image list. Each instance's Load then binds its grid view and group combo
' to that shared data, so a change made in one pane shows in all of them. Filter controls call
' MakeFilter to rebuild the view's row filter. A delete writes the whole data set back to the
' user-directory file that the shared constructor reads first. Visibility and focus changes are
' passed on through the pane events for the hosting window.
Imports Syncfusion
Imports System.Xml.XPath
Imports System.Resources

Imports com.sap.bi.et.common
Imports com.sap.bi.et.wad.ui
Imports com.sap.bi.et.wad.wadconst

Imports com.sap.bi.et.wad.wadconst.TRANSLATIONHELPER

Imports com.sap.bi.et.wad.WADServices
Imports com.sap.bi.et.wad.WADLowLevelServices
Imports WADui = com.sap.bi.et.wad.ui.Forms


Public Class WADctlSnippet
    Inherits WADui.UserControl
    Implements WADconst.IWADPane

    ''' <summary>
    ''' One image list for all instances. The IMGINDEX values stored in snippet rows are positions
    ''' in this list, so images must only ever be appended, never removed or reordered.
    ''' </summary>
    Shared sImageList As New ImageList
    ''' <summary>
    ''' Keys are icon names and values are their positions in sImageList. Images built from byte
    ''' data are not entered here.
    ''' </summary>
    Shared sImgListNames As New Hashtable ' Den Index zum Namen oder den Namen zum Inxes finden
    Friend Shared WithEvents sdtsSNIPPETS As New TDTSSNIPPETS
    ''' <summary>
    ''' Created on the first add request and reused after that. It holds a back reference to this
    ''' control.
    ''' </summary>
    Dim mAddForm As WADdlgEditSnippet

    ''' <summary>
    ''' Recomputed from the pointer position in Repaint, not taken from the enter or leave event
    ''' itself.
    ''' </summary>
    Private mMouseOver As Boolean = False
    Private mFocused As Boolean = False

#Region "WindowState Changed event"

    Public Event WindowStateChanged()

#End Region

#Region "WindowFocus Changed event"

    Public Event WindowFocusChanged()

#End Region

    Public Sub New()
        MyBase.New()
        '
        ' Diese Methode wird vom Windows Form-Designer benötigt.
        '
        InitializeComponent()
    End Sub


    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveDTS()
    End Sub

    Friend Sub SaveDTS()
        ' Writes to the same user-directory file that the shared constructor tries first, so saved
        ' snippets win over the copy beside the executable the next time the data is loaded.
        dtsSNIPPETS.WriteXml(BExFileServices.GetStableUserDirectory() + "snippets.xml")
    End Sub


    Private Sub Control_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtgSNIPPET.BeginInit()
        Me.gcsIMG.ImageList = sImageList
        Try
            ' Every instance points its own data set field at the one shared data set, so edits
            ' and deletes are seen by all panes.
            dtsSNIPPETS = sdtsSNIPPETS
            dtvSNIPPETS.Table = dtsSNIPPETS.SNIPPETS

        Catch
        End Try


        cmbGROUP.BeginUpdate()
        ' The combo lists the GROUPS rows directly, so a group inserted by AddGroup appears in its
        ' sorted place without rebinding.
        cmbGROUP.DataSource = dtsSNIPPETS.GROUPS
        cmbGROUP.EndUpdate()


        ' Called once here because the name column's width is only set by the Resize handler, and
        ' the grid may not be resized again after loading.
        dtgSNIPPET_Resize(Nothing, Nothing)

        dtgSNIPPET.EndInit()
    End Sub

    Private Sub dtgSNIPPET_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtgSNIPPET.Resize
        ' The name column takes whatever width the other two columns leave, less one pixel. For
        ' example, a 300-wide grid with an 80-wide group column and a 20-wide image column gives a
        ' name column of 199.
        gcsNAME.Width = dtgSNIPPET.Width - gcsGROUP.Width - gcsIMG.Width - 1
    End Sub

    Private Sub txtNAMEFILTER_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNAMEFILTER.TextChanged
        MakeFilter()
    End Sub

    Private Sub cmbGROUP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGROUP.SelectedIndexChanged
        MakeFilter()
    End Sub
    Private Sub MakeFilter()
        ' The trailing * makes the name text a prefix match, and a group of "*" matches every
        ' group. For example, group "*" and text "ab" give GROUP LIKE '*' and NAME LIKE'ab*'.
        dtvSNIPPETS.RowFilter = "GROUP LIKE '" & LikeText(cmbGROUP.Text) & "' and NAME LIKE'" & LikeText(txtNAMEFILTER.Text) & "*'"
    End Sub

    ''' <summary>
    ''' Single quotes are doubled so user text cannot end the filter string literal early. LIKE
    ''' takes wildcards only at the ends, so brackets and a * or % between other characters are
    ''' bracketed to match as text. For example, "*a*b[" gives "*a[*]b[[]".
    ''' </summary>
    Private Shared Function LikeText(ByVal iText As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(iText.Replace("'", "''"), "(?s)[\[\]]|(?<=[^*%].*)[*%](?=.*[^*%])", "[$0]")
    End Function
    ''' <summary>
    ''' Loads the snippets once per process. It tries the user directory first, then the entry
    ''' assembly directory, and if both reads throw it starts with only the catch-all group "*".
    ''' </summary>
    Shared Sub New()
        sdtsSNIPPETS.BeginInit()
        Try
            sdtsSNIPPETS.ReadXml(BExFileServices.GetStableUserDirectory() + "snippets.xml")
        Catch ex As Exception
            Try
                sdtsSNIPPETS.ReadXml(BExFileServices.GetEntryAssemblyDirectory() + "snippets.xml")
            Catch
                sdtsSNIPPETS.GROUPS.AddGROUPSRow("*")
            End Try
        End Try
        Dim mySniRow As TDTSSNIPPETS.SNIPPETSRow
        For Each mySniRow In sdtsSNIPPETS.SNIPPETS.Rows
            ' A row with an icon name but no image bytes gets the shared index for that name. A
            ' row with non-empty bytes gets a new image list entry. A row with neither keeps
            ' whatever IMGINDEX it already had.
            If mySniRow.IsIMGDATANull AndAlso Not mySniRow.IsIMGNAMENull Then
                'No image present
                mySniRow.IMGINDEX = GetImageListIndex(mySniRow.IMGNAME)
            ElseIf Not mySniRow.IsIMGDATANull AndAlso mySniRow.IMGDATA.Length > 0 Then
                mySniRow.IMGINDEX = GetImageListIndex(mySniRow.IMGDATA)
            End If
        Next
        ' Accepting here keeps the IMGINDEX values set above from counting as pending edits.
        sdtsSNIPPETS.AcceptChanges()
        sdtsSNIPPETS.EndInit()
    End Sub

    Friend Shared Function GetImageListIndex(ByVal iSAPIconName As String) As Integer
        ' An empty name gives -1, meaning no image. A known name reuses its cached index, so each
        ' icon is loaded only once.
        If iSAPIconName = String.Empty Then
            Return -1
        ElseIf sImgListNames.ContainsKey(iSAPIconName) Then
            Return CInt(sImgListNames.Item(iSAPIconName))
        Else
            'Bild ist neu
            Try
                Dim myimg As Drawing.Image = BExImageServices.SAPIcon(iSAPIconName, -1)

                'Add image to image list including name
                sImageList.Images.Add(myimg)
                ' The index is recorded only on success. A name whose icon fails to load is
                ' retried on every call and returns -1 each time.
                sImgListNames.Add(iSAPIconName, sImageList.Images.Count - 1)
                Return sImageList.Images.Count - 1

            Catch
                Return -1
            End Try
        End If
    End Function

    ''' <summary>
    ''' There is no cache here, so each call with byte data adds a new image even when the same
    ''' bytes were added before. Nothing gives -1, and bytes that do not form a readable bitmap also
    ''' give -1.
    ''' </summary>
    Friend Shared Function GetImageListIndex(ByVal iData() As Byte) As Integer
        If iData Is Nothing Then
            Return -1
        Else
            Try
                Dim myImgMS As New System.IO.MemoryStream
                'Write image data to memory stream
                myImgMS.Write(iData, 0, iData.Length)
                myImgMS.Seek(0, System.IO.SeekOrigin.Begin)
                'Create a new bitmap inside the memorystream
                Dim img As New Bitmap(myImgMS)

                'Add image to image list
                sImageList.Images.Add(img)
                Return sImageList.Images.Count - 1
            Catch ex As Exception
                Return -1
            End Try
        End If

    End Function

    ''' <summary>
    ''' Keeps GROUPS sorted after the catch-all "*" row. If the name already exists, the method
    ''' returns without changes, even when "*" is missing.
    ''' </summary>
    Friend Shared Sub AddGroup(ByVal iGroupName As String)
        Dim myStarFound As Boolean = False
        For Each myGroupRow As TDTSSNIPPETS.GROUPSRow In sdtsSNIPPETS.GROUPS.Rows
            If myGroupRow.GROUP = "*" Then
                myStarFound = True
            End If
            If myGroupRow.GROUP = iGroupName Then
                'Nothing to do
                Exit Sub
            End If
        Next
        Dim newGrp As TDTSSNIPPETS.GROUPSRow

        ' The "*" row is put at position 0 so that the sorted insert below, which starts at
        ' position 1, never places a group before it.
        If Not myStarFound Then
            newGrp = sdtsSNIPPETS.GROUPS.NewGROUPSRow
            newGrp.GROUP = "*"
            sdtsSNIPPETS.GROUPS.Rows.InsertAt(newGrp, 0)
        End If
        newGrp = sdtsSNIPPETS.GROUPS.NewGROUPSRow
        newGrp.GROUP = iGroupName
        Dim myCounter As Integer
        ' Inserts before the first group that compares greater using VB's > operator. For example,
        ' with "*", "A" and "C", adding "B" stops at position 2 and gives "*", "A", "B", "C".
        For myCounter = 1 To sdtsSNIPPETS.GROUPS.Rows.Count - 1
            Dim myGrp As TDTSSNIPPETS.GROUPSRow = sdtsSNIPPETS.GROUPS.Rows(myCounter)
            If myGrp.GROUP > iGroupName Then
                sdtsSNIPPETS.GROUPS.Rows.InsertAt(newGrp, myCounter)
                newGrp = Nothing
                Exit For
            End If
        Next
        ' No larger group was found, so the new group belongs at the end.
        If Not newGrp Is Nothing Then
            sdtsSNIPPETS.GROUPS.Rows.Add(newGrp)
        End If
    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        If mAddForm Is Nothing Then
            mAddForm = New WADdlgEditSnippet
            ' Making the dialog an owned form of the host window keeps it above that window.
            Me.ParentForm.AddOwnedForm(mAddForm)


            mAddForm.wadctl = Me

        End If
        If Not mAddForm.Visible Then
            mAddForm.Show()
        End If
    End Sub

    Private Sub dtgSNIPPET_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgSNIPPET.CurrentCellChanged
        If dtgSNIPPET.CurrentRowIndex <> -1 Then
            ' The tooltip shows the selected snippet's text after the usage hint. Rows with a null
            ' snippet get only a short drag-and-drop hint.
            If Not CType(dtvSNIPPETS.Item(dtgSNIPPET.CurrentRowIndex).Row, TDTSSNIPPETS.SNIPPETSRow).IsSNIPPETNull Then
                Dim myTip As String = "double click to put the text into clipboard " & vbNewLine &
                        "or Drag& Drop ..." & vbNewLine &
                       CType(dtvSNIPPETS.Item(dtgSNIPPET.CurrentRowIndex).Row, TDTSSNIPPETS.SNIPPETSRow).SNIPPET
                Me.ToolTip1.SetToolTip(dtgSNIPPET, myTip)
            Else
                Me.ToolTip1.SetToolTip(dtgSNIPPET, "Select an Item and Drag & Drop")
            End If
            Me.Cursor = Cursors.Hand
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub dtgSNIPPET_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtgSNIPPET.DoubleClick
        Dim myPT As Drawing.Point = dtgSNIPPET.PointToClient(MousePosition)
        Dim myHTI As DataGrid.HitTestInfo = dtgSNIPPET.HitTest(myPT)
        If myHTI.Row <> -1 Then
            ' A copy happens only when the double-click lands on the current row. Clicks on
            ' headers, empty space or other rows do nothing.
            If myHTI.Row = dtgSNIPPET.CurrentRowIndex Then
                CopyToCB()
            End If
        End If
    End Sub

    Private Sub dtgSNIPPET_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtgSNIPPET.MouseMove
        Dim myHTI As DataGrid.HitTestInfo = dtgSNIPPET.HitTest(e.X, e.Y)
        ' The hand cursor shows only while the pointer is over the selected row, which is the row
        ' that a double-click or drag acts on.
        If myHTI.Row <> -1 AndAlso myHTI.Row = dtgSNIPPET.CurrentRowIndex Then
            Me.Cursor = Cursors.Hand
        Else
            Me.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub Repaint()
        Dim myPT As Drawing.Point = PointToClient(MousePosition)

        ' The pointer position is read fresh from the mouse, so after MouseLeave this gives False
        ' and after MouseEnter it gives True.
        mMouseOver = Me.DisplayRectangle.Contains(myPT)

        ' The group and name columns are highlighted while the pane has focus or while the pointer
        ' is over it.
        Me.gcsGROUP.HighLight = mFocused Or mMouseOver
        Me.gcsNAME.HighLight = mFocused Or mMouseOver
        Me.dtgSNIPPET.Refresh()
    End Sub

    Private Sub dtgSNIPPET_MouseOut(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        Repaint()
    End Sub

    Private Sub dtgSNIPPET_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        Repaint()
    End Sub

    Private Sub dtgSNIPPET_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        mFocused = False
        Repaint()
    End Sub

    Private Sub dtgSNIPPET_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        mFocused = True
        Repaint()
    End Sub

    Private Sub ctxmnuSNIPPETS_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxmnuSNIPPETS.Popup
        Dim myPT As Drawing.Point = dtgSNIPPET.PointToClient(MousePosition)
        Dim myHTI As DataGrid.HitTestInfo = dtgSNIPPET.HitTest(myPT)
        ' Delete, select and their separators appear only when the menu opens over the current
        ' row, because both commands act on CurrentRowIndex. The add command stays visible in
        ' every case.
        If myHTI.Row <> -1 AndAlso myHTI.Row = dtgSNIPPET.CurrentRowIndex Then
            mnuDELETE.Visible = True
            mnuSELECT.Visible = True
            mnuSEP1.Visible = True
            mnuSEP2.Visible = True
        Else
            mnuDELETE.Visible = False
            mnuSELECT.Visible = False
            mnuSEP1.Visible = False
            mnuSEP2.Visible = False
        End If
    End Sub

    Private Sub mnuADD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuADD.Click
        btnADD_Click(Nothing, Nothing)
    End Sub

    Private Sub mnuSELECT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSELECT.Click
        CopyToCB()
    End Sub

    Private Sub mnuDELETE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDELETE.Click
        dtgSNIPPET.BeginInit()
        ' Deleting and then accepting removes the row from the shared table at once, and the save
        ' below writes the file without it.
        CType(dtvSNIPPETS.Item(dtgSNIPPET.CurrentRowIndex).Row, TDTSSNIPPETS.SNIPPETSRow).Delete()
        dtsSNIPPETS.AcceptChanges()
        dtgSNIPPET.EndInit()
        SaveDTS()
    End Sub
    Private Sub CopyToCB()
        ' Only the SNIPPET column's text is put on the clipboard, tagged with the snippet
        ' clipboard type.
        WADsClipBoardGeneration.SystemServices.SetClipboard(WADsClipBoardGeneration.GetDataObject(CType(dtvSNIPPETS.Item(dtgSNIPPET.CurrentRowIndex).Row, TDTSSNIPPETS.SNIPPETSRow).SNIPPET, WADsClipBoardGeneration.EnumCBTypes.SNIPPET, "", 16, 16))
    End Sub

    Private Sub chkTEMPLATES_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTEMPLATES.CheckedChanged
        MakeFilter()
    End Sub

    Private Sub chkSNIPPETS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSNIPPETS.CheckedChanged
        MakeFilter()
    End Sub

#Region "IWADPane"

    Dim mUserVisible As Boolean

    Public Property UserVisible() As Boolean Implements IWADPane.UserVisible
        Get
            Return mUserVisible
        End Get
        Set(ByVal Value As Boolean)
            ' Every set raises WindowStateChanged, even when the value does not change.
            mUserVisible = Value
            RaiseEvent WindowStateChanged()
        End Set
    End Property

    Public Event IntendedFutureVisibilityChanged(ByVal FutureVisibility As Boolean) Implements IWADPane.IntendedVisibilityChanged

    Dim mIntendedFutureVisibility As Boolean
    Public Property IntendedFutureVisibility() As Boolean Implements IWADPane.IntendedFutureVisibility
        Get
            Return mIntendedFutureVisibility
        End Get
        Set(ByVal Value As Boolean)
            ' IntendedFutureVisibilityChanged is raised only when the value really changes.
            ' UserVisible is updated on every set, but this path does not raise
            ' WindowStateChanged.
            If Value <> mIntendedFutureVisibility Then
                mIntendedFutureVisibility = Value
                RaiseEvent IntendedFutureVisibilityChanged(mIntendedFutureVisibility)
            End If
            mUserVisible = Value
        End Set
    End Property

    Private Sub WADctlSnippet_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Showing or hiding the control is reported through the same event as a UserVisible
        ' change, so the host can re-read its state.
        RaiseEvent WindowStateChanged()
    End Sub

    Private Sub MeGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Gaining and losing focus raise the same event, so the host must check the current focus
        ' state itself.
        RaiseEvent WindowFocusChanged()
    End Sub


    Private Sub MeLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        RaiseEvent WindowFocusChanged()
    End Sub


#End Region

End Class
