Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing

Partial Class WADdlgEditXML
    Inherits com.sap.bi.et.wad.ui.Forms.Form


    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnCANCEL As com.sap.bi.et.wad.ui.Forms.Button
    Friend WithEvents btnOK As com.sap.bi.et.wad.ui.Forms.Button
    Friend WithEvents btnVali As com.sap.bi.et.wad.ui.Forms.Button

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(WADdlgEditXML))
        Me.txtXML = New com.sap.bi.et.wad.ui.Forms.TextBox
        Me.btnOK = New com.sap.bi.et.wad.ui.Forms.Button
        Me.btnCANCEL = New com.sap.bi.et.wad.ui.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnVali = New com.sap.bi.et.wad.ui.Forms.Button
        Me.btnSample = New com.sap.bi.et.wad.ui.Forms.Button
        Me.txtXMLErr = New com.sap.bi.et.wad.ui.Forms.TextBox
        Me.StatusBar1 = New com.sap.bi.et.wad.ui.Forms.StatusBar
        Me.SBPnlWarn = New com.sap.bi.et.wad.ui.Forms.StatusBarPanel
        Me.SBPnlPos = New com.sap.bi.et.wad.ui.Forms.StatusBarPanel
        Me.Panel1 = New com.sap.bi.et.wad.ui.Forms.Panel
        Me.pnlTop = New com.sap.bi.et.wad.ui.Forms.Panel
        Me.pctTopLogo = New com.sap.bi.et.wad.ui.Forms.PictureBox
        Me.txtTopName = New com.sap.bi.et.wad.ui.Forms.AccessibleLabel
        Me.txtTopDescription = New com.sap.bi.et.wad.ui.Forms.AccessibleLabel
        CType(Me.SBPnlWarn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SBPnlPos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtXML
        '
        Me.txtXML.AcceptsReturn = True
        Me.txtXML.AllowDrop = True
        Me.txtXML.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtXML.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtXML.Location = New System.Drawing.Point(10, 80)
        Me.txtXML.MaxLength = 100000
        Me.txtXML.Multiline = True
        Me.txtXML.Name = "txtXML"
        Me.txtXML.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtXML.Size = New System.Drawing.Size(675, 305)
        Me.txtXML.TabIndex = 20010
        Me.txtXML.Text = "Edit XML-Content"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2003
        Me.btnOK.ComboEditBackColor = System.Drawing.Color.Empty
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.Location = New System.Drawing.Point(492, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 22)
        Me.btnOK.TabIndex = 90020
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyle = False
        '
        'btnCANCEL
        '
        Me.btnCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCANCEL.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2003
        Me.btnCANCEL.ComboEditBackColor = System.Drawing.Color.Empty
        Me.btnCANCEL.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCANCEL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCANCEL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCANCEL.Location = New System.Drawing.Point(592, 10)
        Me.btnCANCEL.Name = "btnCANCEL"
        Me.btnCANCEL.Size = New System.Drawing.Size(90, 22)
        Me.btnCANCEL.TabIndex = 90020
        Me.btnCANCEL.Text = "&Cancel"
        Me.btnCANCEL.UseVisualStyle = False
        '
        'btnVali
        '
        Me.btnVali.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVali.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2003
        Me.btnVali.ComboEditBackColor = System.Drawing.Color.Empty
        Me.btnVali.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnVali.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnVali.Location = New System.Drawing.Point(392, 10)
        Me.btnVali.Name = "btnVali"
        Me.btnVali.Size = New System.Drawing.Size(90, 22)
        Me.btnVali.TabIndex = 90020
        Me.btnVali.Text = "Validate"
        Me.ToolTip1.SetToolTip(Me.btnVali, "Check well-formedness and validate against schema (if given)")
        Me.btnVali.UseVisualStyle = False
        '
        'btnSample
        '
        Me.btnSample.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSample.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2003
        Me.btnSample.ComboEditBackColor = System.Drawing.Color.Empty
        Me.btnSample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSample.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSample.Location = New System.Drawing.Point(10, 10)
        Me.btnSample.Name = "btnSample"
        Me.btnSample.Size = New System.Drawing.Size(90, 22)
        Me.btnSample.TabIndex = 90010
        Me.btnSample.Text = "Sample"
        Me.ToolTip1.SetToolTip(Me.btnSample, "Insert Sample")
        Me.btnSample.UseVisualStyle = False
        '
        'txtXMLErr
        '
        Me.txtXMLErr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtXMLErr.BackColor = System.Drawing.SystemColors.Info
        Me.txtXMLErr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtXMLErr.Location = New System.Drawing.Point(10, 415)
        Me.txtXMLErr.Multiline = True
        Me.txtXMLErr.Name = "txtXMLErr"
        Me.txtXMLErr.ReadOnly = True
        Me.txtXMLErr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtXMLErr.Size = New System.Drawing.Size(675, 70)
        Me.txtXMLErr.TabIndex = 40010
        Me.txtXMLErr.Text = "Errors..."
        '
        'StatusBar1
        '
        Me.StatusBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusBar1.Location = New System.Drawing.Point(10, 385)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.SBPnlWarn, Me.SBPnlPos})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(675, 22)
        Me.StatusBar1.TabIndex = 30010
        '
        'SBPnlWarn
        '
        Me.SBPnlWarn.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.SBPnlWarn.Width = 599
        '
        'SBPnlPos
        '
        Me.SBPnlPos.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.SBPnlPos.MinWidth = 60
        Me.SBPnlPos.Text = "13/10"
        Me.SBPnlPos.Width = 60
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnVali)
        Me.Panel1.Controls.Add(Me.btnSample)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.btnCANCEL)
        Me.Panel1.Location = New System.Drawing.Point(-1, 495)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(694, 45)
        Me.Panel1.TabIndex = 14
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Window
        Me.pnlTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTop.Controls.Add(Me.pctTopLogo)
        Me.pnlTop.Controls.Add(Me.txtTopName)
        Me.pnlTop.Controls.Add(Me.txtTopDescription)
        Me.pnlTop.Location = New System.Drawing.Point(-1, -1)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(694, 70)
        Me.pnlTop.TabIndex = 0
        '
        'pctTopLogo
        '
        Me.pctTopLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctTopLogo.BackColor = System.Drawing.SystemColors.Window
        Me.pctTopLogo.Image = CType(resources.GetObject("pctTopLogo.Image"), System.Drawing.Image)
        Me.pctTopLogo.Location = New System.Drawing.Point(641, 14)
        Me.pctTopLogo.Name = "pctTopLogo"
        Me.pctTopLogo.Size = New System.Drawing.Size(32, 32)
        Me.pctTopLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctTopLogo.TabIndex = 0
        Me.pctTopLogo.TabStop = False
        '
        'txtTopName
        '
        Me.txtTopName.BackColor = System.Drawing.SystemColors.Window
        Me.txtTopName.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtTopName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTopName.Location = New System.Drawing.Point(20, 5)
        Me.txtTopName.Name = "txtTopName"
        Me.txtTopName.Size = New System.Drawing.Size(612, 20)
        Me.txtTopName.TabIndex = 10010
        Me.txtTopName.TabStop = True
        Me.txtTopName.Text = "Edit XML Attribute"
        '
        'txtTopDescription
        '
        Me.txtTopDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtTopDescription.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtTopDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTopDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtTopDescription.Location = New System.Drawing.Point(40, 25)
        Me.txtTopDescription.Name = "txtTopDescription"
        Me.txtTopDescription.Size = New System.Drawing.Size(592, 42)
        Me.txtTopDescription.TabIndex = 10020
        Me.txtTopDescription.TabStop = True
        Me.txtTopDescription.Text = "Edit the XML Attribute. Press '&1' to validate it."
        '
        'WADdlgEditXML
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCANCEL
        Me.ClientSize = New System.Drawing.Size(692, 536)
        Me.Controls.Add(Me.txtXML)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.txtXMLErr)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlTop)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "WADdlgEditXML"
        Me.Text = "XML Editor"
        CType(Me.SBPnlWarn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SBPnlPos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Public Const cRegKeyImgDir As String = "WADIMGDIR"
    Public Const cRegValImgDir As String = "IMGDIR"
    Friend WithEvents txtXML As com.sap.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents txtXMLErr As com.sap.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents StatusBar1 As com.sap.bi.et.wad.ui.Forms.StatusBar
    Friend WithEvents SBPnlWarn As com.sap.bi.et.wad.ui.Forms.StatusBarPanel
    Friend WithEvents SBPnlPos As com.sap.bi.et.wad.ui.Forms.StatusBarPanel
    Friend WithEvents Panel1 As com.sap.bi.et.wad.ui.Forms.Panel
    Friend WithEvents btnSample As com.sap.bi.et.wad.ui.Forms.Button
    Friend WithEvents pnlTop As com.sap.bi.et.wad.ui.Forms.Panel
    Friend WithEvents pctTopLogo As com.sap.bi.et.wad.ui.Forms.PictureBox
    Friend WithEvents txtTopName As com.sap.bi.et.wad.ui.Forms.AccessibleLabel
    Friend WithEvents txtTopDescription As com.sap.bi.et.wad.ui.Forms.AccessibleLabel

End Class
