' Dialog for composing one new snippet entry (group, name, XML text, fragment or template flag,
' optional picture) and appending it to the snippet dataset of a WADctlSnippet, which must be
' assigned through wadctl before the form is shown. Load and each visibility change refill the
' group list from that dataset's GROUPS table. Edits to the snippet box strip the placeholder text
' and validate the rest, enabling Add only for a valid fragment. Closing only hides the form, so
' one instance is reused, and the last image folder is kept in a shared field and the registry.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports com.sap.bi.et.common

Public Class WADdlgEditSnippet
    Inherits com.sap.bi.et.wad.ui.Forms.Form
    ''' <summary>
    ''' Registry key and value holding the last folder an image was loaded from; read in the shared
    ''' constructor and written after each successful image load.
    ''' </summary>
    Public Const cRegKeyImgDir As String = "WADIMGDIR"
    Public Const cRegValImgDir As String = "IMGDIR"

    ''' <summary>
    ''' Every handler but Cancel, Closing and VisibleChanged dereferences this without a check, so
    ''' it must be set before Load.
    ''' </summary>
    Private mctl As WADctlSnippet

    Private mcmbGROUPINITIALTEXT As String = ""
    Private mtxtNAMEINITIALTEXT As String = ""
    ''' <summary>
    ''' Kept so txtSNIPPET_TextChanged can recognise the placeholder and cut it out when the user
    ''' types or pastes next to it.
    ''' </summary>
    Private mtxtSNIPPETINITIALTEXT As String = ""

    Friend WriteOnly Property wadctl() As WADctlSnippet
        Set(ByVal Value As WADctlSnippet)
            mctl = Value
        End Set
    End Property

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        ' The control's own group selection follows the new group unless it currently shows "*",
        ' which is left untouched.
        If mctl.cmbGROUP.Text <> "*" Then mctl.cmbGROUP.Text = cmbGROUP.Text
        WADctlSnippet.AddGroup(cmbGROUP.Text)

        Dim sp As TDTSSNIPPETS.SNIPPETSRow

        sp = mctl.dtsSNIPPETS.SNIPPETS.NewSNIPPETSRow
        sp.GROUP = cmbGROUP.Text
        sp.FRAGMENT = rbnSNIPPET.Checked
        sp.SNIPPET = txtSNIPPET.Text
        ' Both image columns start as null, so a row saved without a picture has no image data;
        ' IMGNAME is never filled here.
        sp.SetIMGDATANull()
        sp.SetIMGNAMENull()
        If Not btnIMG.Tag Is Nothing Then
            Dim lStream As System.IO.MemoryStream
            lStream = New IO.MemoryStream
            ' The bitmap is re-encoded as JPEG whatever its source format; a MemoryStream still
            ' returns its bytes from ToArray after Close.
            CType(btnIMG.Tag, System.Drawing.Bitmap).Save(lStream, System.Drawing.Imaging.ImageFormat.Jpeg)
            lStream.Close()
            sp.IMGDATA = lStream.ToArray
            sp.IMGINDEX = WADctlSnippet.GetImageListIndex(sp.IMGDATA)
        End If
        sp.NAME = txtNAME.Text
        mctl.dtsSNIPPETS.SNIPPETS.AddSNIPPETSRow(sp)
        ' The new row is marked unchanged before SaveDTS persists the dataset, and the dialog is
        ' then hidden rather than closed.
        mctl.dtsSNIPPETS.AcceptChanges()
        mctl.SaveDTS()
        Me.Hide()
    End Sub

    Private Sub btnCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCANCEL.Click
        Me.Hide()
    End Sub

    Private Sub WADfrmSnippet_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancelling the close keeps this instance and its mctl alive so it can be shown again.
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub WADfrmSnippet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillCmbGroup(mctl.dtsSNIPPETS.GROUPS)

        cmbGROUP.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("WADTEXT", "001", "GroupName")
        mcmbGROUPINITIALTEXT = cmbGROUP.Text
        Me.ToolTip1.SetToolTip( _
            Me.cmbGROUP, _
            com.sap.bi.et.Communication.BExTextPool.BWTextReport("WADTEXT", "002", "Enter A Group Name to classify this Snippet/Or Template, e.g. SEL or DP or CHA") _
            )

        txtNAME.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("WADTEXT", "001", "Name")
        mtxtNAMEINITIALTEXT = txtNAME.Text
        Me.ToolTip1.SetToolTip( _
            Me.txtNAME, _
            com.sap.bi.et.Communication.BExTextPool.BWTextReport("WADTEXT", "003", "Enter A Name for the Snippet, e.g. MyDataProvider") _
            )

        ' The flag makes txtSNIPPET_TextChanged ignore this assignment; without it the handler
        ' would run while mtxtSNIPPETINITIALTEXT is still empty and validate the placeholder as a
        ' snippet.
        mSnippetTextSetByMe = True
        txtSNIPPET.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("WADTEXT", "006", "Copy or enter your snippet xml-text here ...")
        mtxtSNIPPETINITIALTEXT = txtSNIPPET.Text
        mSnippetTextSetByMe = False
        Me.ToolTip1.SetToolTip( _
            Me.txtSNIPPET, _
            com.sap.bi.et.Communication.BExTextPool.BWTextReport("WADTEXT", "006", "Copy a valid XML-Fragment into this textfield") _
            )

        rbnSNIPPET.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("WADTEXT", "006", "Fragment")
        Me.ToolTip1.SetToolTip( _
            Me.rbnSNIPPET, _
            com.sap.bi.et.Communication.BExTextPool.BWTextReport("WADTEXT", "006", "Check this if you want to create a template fragment") _
            )

        rbnTEMPLATE.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("WADTEXT", "006", "Template")
        Me.ToolTip1.SetToolTip( _
            Me.rbnTEMPLATE, _
            com.sap.bi.et.Communication.BExTextPool.BWTextReport("WADTEXT", "006", "Check this if you consider the String a template for a new document") _
            )
    End Sub

    Private Sub WADfrmSnippet_Visible(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' VisibleChanged can fire before wadctl has been assigned, hence the check.
        If Not mctl Is Nothing Then
            FillCmbGroup(mctl.dtsSNIPPETS.GROUPS)
        End If
    End Sub

    ''' <summary>
    ''' Items.Clear can change the combo's Text, so the typed text is saved first and restored after
    ''' the rebuild; "*" is kept out of the list so it cannot be picked as a group.
    ''' </summary>
    Private Sub FillCmbGroup(ByVal igrp As TDTSSNIPPETS.GROUPSDataTable)
        Dim igroup As TDTSSNIPPETS.GROUPSRow
        Dim lText As String

        cmbGROUP.BeginUpdate()
        lText = cmbGROUP.Text
        cmbGROUP.Items.Clear()
        For Each igroup In mctl.dtsSNIPPETS.GROUPS.Rows
            If igroup.GROUP <> "*" Then cmbGROUP.Items.Add(igroup.GROUP)
        Next
        cmbGROUP.Text = lText
        cmbGROUP.EndUpdate()
        cmbGROUP.Refresh()
    End Sub

    Private Shared sImgDir As String = "c:\"

    Shared Sub New()
        ' Falls back to "c:\" when the registry holds no value.
        sImgDir = BExRegistryServices.RegistryGet(WADdlgEditSnippet.cRegKeyImgDir, WADdlgEditSnippet.cRegValImgDir, "c:\")
    End Sub

    Private mBMP As System.Drawing.Bitmap

    Private Sub btnIMG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIMG.Click
        Dim lFile As String
        lFile = com.sap.bi.et.common.BExControls.BExFileSelectBox.GetExistingFile(Nothing, sImgDir, "Image Files(*.gif;*.bmp)|*.gif;*.bmp|*.bmp|*.bmp|All Files|*.*")
        ' GetExistingFile gives Nothing when no file was chosen, leaving the current picture in
        ' place.
        If Not lFile Is Nothing Then
            Try
                mBMP = New System.Drawing.Bitmap(lFile)
                sImgDir = BExFileServices.ExtractPathFull(lFile)
                BExRegistryServices.RegistrySet(WADdlgEditSnippet.cRegKeyImgDir, WADdlgEditSnippet.cRegValImgDir, sImgDir)
            Catch e1 As Exception
                ' If the file cannot be loaded as a bitmap, the previous picture and the stored
                ' folder stay unchanged.
                Return
            End Try

            If Not mBMP Is Nothing Then
                Dim lOld As Object = Me.btnIMG.Tag
                Me.btnIMG.Tag = mBMP
                btnIMG.Image = mBMP
                ' The image picked before keeps its file open until it is disposed.
                If Not lOld Is Nothing Then CType(lOld, System.Drawing.Bitmap).Dispose()
            End If
        End If
    End Sub

    Private Sub cmbGROUP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGROUP.TextChanged
        ' Setting Text re-raises this event, so the check stops the loop once the text is already
        ' trimmed uppercase; for example " sel" becomes "SEL", and the caret position is put back
        ' because assigning Text moves it.
        If Me.cmbGROUP.Text.ToUpper <> Me.cmbGROUP.Text OrElse Me.cmbGROUP.Text.Trim <> Me.cmbGROUP.Text Then
            Dim lCursor As Integer = Me.cmbGROUP.SelectionStart
            Me.cmbGROUP.Text = Me.cmbGROUP.Text.Trim().ToUpper()
            Me.cmbGROUP.SelectionStart = lCursor
        End If
    End Sub

    Private mSnippetTextSetByMe As Boolean = False

    Private Sub txtSNIPPET_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSNIPPET.TextChanged
        ' Example: pasting "<x/>" in front of the placeholder gives "<x/>" plus the placeholder;
        ' the placeholder is removed, leaving "<x/>", which is then validated.
        If Not mSnippetTextSetByMe AndAlso Me.txtSNIPPET.Text <> Me.mtxtSNIPPETINITIALTEXT Then
            Dim lText As String = Me.txtSNIPPET.Text
            Dim lPos As Integer

            lPos = lText.IndexOf(Me.mtxtSNIPPETINITIALTEXT)
            If lPos > -1 Then
                mSnippetTextSetByMe = True
                lText = lText.Remove(lPos, Me.mtxtSNIPPETINITIALTEXT.Length)
                Me.txtSNIPPET.Text = lText
                mSnippetTextSetByMe = False
            End If

            Dim lMessage As String = ""
            ' The message from the check becomes the warning label's tooltip when the fragment is
            ' rejected, and Add stays disabled until the text passes.
            If com.sap.bi.et.wad.WADServices.WADsBIXDoc.isBIXMLSnippet(lText, lMessage) Then
                Me.btnADD.Enabled = True
                Me.lblWARN.Text = ""
                Me.ToolTip1.SetToolTip(Me.lblWARN, "")
            Else
                Me.btnADD.Enabled = False
                Me.lblWARN.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("WADREP", "008", "Not a valid XML Fragment")
                Me.ToolTip1.SetToolTip(Me.lblWARN, lMessage)
            End If
        End If
    End Sub


End Class
