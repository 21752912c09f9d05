Imports WADui = com.sap.bi.et.wad.ui.Forms

Partial Class WADctlSnippet
    Inherits WADui.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents txtNAMEFILTER As WADui.TextBox
    Friend WithEvents cmbGROUP As WADui.ComboBox
    Friend WithEvents dtgSNIPPET As WADui.DataGrid
    Friend WithEvents gtsSNIPPETS As WADui.DataGridTableStyle
    Friend WithEvents gcsIMG As WADdtgImageIndexColumnStyle
    Friend WithEvents gcsNAME As WADdtgReadOnlyTextColumnStyle
    Friend WithEvents dtsSNIPPETS As TDTSSNIPPETS
    Friend WithEvents btnADD As WADui.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(WADctlSnippet))
        Me.dtgSNIPPET = New WADui.DataGrid
        Me.ctxmnuSNIPPETS = New WADui.ContextMenu
        Me.mnuSELECT = New WADui.MenuItem
        Me.mnuSEP1 = New WADui.MenuItem
        Me.mnuADD = New WADui.MenuItem
        Me.mnuSEP2 = New WADui.MenuItem
        Me.mnuDELETE = New WADui.MenuItem
        Me.dtvSNIPPETS = New System.Data.DataView
        Me.dtsSNIPPETS = New TDTSSNIPPETS
        Me.gtsSNIPPETS = New WADui.DataGridTableStyle
        Me.gcsGROUP = New WADdtgReadOnlyTextColumnStyle
        Me.gcsIMG = New WADdtgImageIndexColumnStyle
        Me.gcsNAME = New WADdtgReadOnlyTextColumnStyle
        Me.txtNAMEFILTER = New WADui.TextBox
        Me.cmbGROUP = New WADui.ComboBox
        Me.btnADD = New WADui.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkTEMPLATES = New WADui.CheckBox
        Me.chkSNIPPETS = New WADui.CheckBox
        Me.Panel1 = New WADui.Panel
        Me.Panel2 = New WADui.Panel
        CType(Me.dtgSNIPPET, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtvSNIPPETS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtsSNIPPETS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtgSNIPPET
        '
        Me.dtgSNIPPET.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dtgSNIPPET.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.dtgSNIPPET.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgSNIPPET.CaptionText = "DORDER"
        Me.dtgSNIPPET.CaptionVisible = False
        Me.dtgSNIPPET.ContextMenu = Me.ctxmnuSNIPPETS
        Me.dtgSNIPPET.DataMember = ""
        Me.dtgSNIPPET.DataSource = Me.dtvSNIPPETS
        Me.dtgSNIPPET.FlatMode = True
        Me.dtgSNIPPET.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgSNIPPET.Location = New System.Drawing.Point(0, 14)
        Me.dtgSNIPPET.Name = "dtgSNIPPET"
        Me.dtgSNIPPET.ReadOnly = True
        Me.dtgSNIPPET.RowHeadersVisible = False
        Me.dtgSNIPPET.SelectionBackColor = System.Drawing.Color.Lime
        Me.dtgSNIPPET.SelectionForeColor = System.Drawing.Color.Brown
        Me.dtgSNIPPET.Size = New System.Drawing.Size(328, 200)
        Me.dtgSNIPPET.TabIndex = 2
        Me.dtgSNIPPET.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.gtsSNIPPETS})
        '
        'ctxmnuSNIPPETS
        '
        Me.ctxmnuSNIPPETS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSELECT, Me.mnuSEP1, Me.mnuADD, Me.mnuSEP2, Me.mnuDELETE})
        '
        'mnuSELECT
        '
        Me.mnuSELECT.Index = 0
        Me.mnuSELECT.Text = "&Select"
        '
        'mnuSEP1
        '
        Me.mnuSEP1.Index = 1
        Me.mnuSEP1.Text = "-"
        '
        'mnuADD
        '
        Me.mnuADD.Index = 2
        Me.mnuADD.Text = "&Add New"
        '
        'mnuSEP2
        '
        Me.mnuSEP2.Index = 3
        Me.mnuSEP2.Text = "-"
        '
        'mnuDELETE
        '
        Me.mnuDELETE.Index = 4
        Me.mnuDELETE.Text = "&Delete"
        '
        'dtvSNIPPETS
        '
        Me.dtvSNIPPETS.Table = Me.dtsSNIPPETS.SNIPPETS
        '
        'dtsSNIPPETS
        '
        Me.dtsSNIPPETS.DataSetName = "TDTSSNIPPETS"
        Me.dtsSNIPPETS.Locale = New System.Globalization.CultureInfo("en-US")
        '
        'gtsSNIPPETS
        '
        Me.gtsSNIPPETS.AlternatingBackColor = System.Drawing.Color.WhiteSmoke
        Me.gtsSNIPPETS.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gtsSNIPPETS.DataGrid = Me.dtgSNIPPET
        Me.gtsSNIPPETS.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.gcsGROUP, Me.gcsIMG, Me.gcsNAME})
        Me.gtsSNIPPETS.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gtsSNIPPETS.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        Me.gtsSNIPPETS.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gtsSNIPPETS.MappingName = "SNIPPETS"
        Me.gtsSNIPPETS.PreferredRowHeight = 14
        Me.gtsSNIPPETS.ReadOnly = True
        Me.gtsSNIPPETS.RowHeadersVisible = False
        Me.gtsSNIPPETS.SelectionBackColor = System.Drawing.Color.DarkOrange
        Me.gtsSNIPPETS.SelectionForeColor = System.Drawing.Color.YellowGreen
        '
        'gcsGROUP
        '
        Me.gcsGROUP.HeaderText = "Code"
        Me.gcsGROUP.MappingName = "GROUP"
        Me.gcsGROUP.ReadOnly = True
        Me.gcsGROUP.Width = 38
        '
        'gcsIMG
        '
        Me.gcsIMG.HeaderText = "-"
        Me.gcsIMG.MappingName = "IMGINDEX"
        Me.gcsIMG.ReadOnly = True
        Me.gcsIMG.Width = 16
        '
        'gcsNAME
        '
        Me.gcsNAME.HeaderText = "Name"
        Me.gcsNAME.MappingName = "NAME"
        Me.gcsNAME.ReadOnly = True
        Me.gcsNAME.Width = 275
        '
        'txtNAMEFILTER
        '
        Me.txtNAMEFILTER.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNAMEFILTER.Location = New System.Drawing.Point(-2, -2)
        Me.txtNAMEFILTER.MaxLength = 50
        Me.txtNAMEFILTER.Multiline = True
        Me.txtNAMEFILTER.Name = "txtNAMEFILTER"
        Me.txtNAMEFILTER.Size = New System.Drawing.Size(252, 21)
        Me.txtNAMEFILTER.TabIndex = 1
        Me.txtNAMEFILTER.Text = "*"
        Me.ToolTip1.SetToolTip(Me.txtNAMEFILTER, "Enter Query By Example expression here")
        '
        'cmbGROUP
        '
        Me.cmbGROUP.DataSource = Me.dtsSNIPPETS.GROUPS
        Me.cmbGROUP.DisplayMember = "GROUP"
        Me.cmbGROUP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGROUP.ItemHeight = 13
        Me.cmbGROUP.Location = New System.Drawing.Point(-2, -3)
        Me.cmbGROUP.Name = "cmbGROUP"
        Me.cmbGROUP.Size = New System.Drawing.Size(56, 21)
        Me.cmbGROUP.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbGROUP, "Rectrict Group Category or Select All(*)")
        Me.cmbGROUP.ValueMember = "GROUP"
        '
        'btnADD
        '
        Me.btnADD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnADD.Image = CType(resources.GetObject("btnADD.Image"), System.Drawing.Image)
        Me.btnADD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnADD.Location = New System.Drawing.Point(304, 0)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(24, 16)
        Me.btnADD.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnADD, "Add New")
        '
        'ToolTip1
        '
        '
        'chkTEMPLATES
        '
        Me.chkTEMPLATES.Checked = True
        Me.chkTEMPLATES.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTEMPLATES.Location = New System.Drawing.Point(120, 24)
        Me.chkTEMPLATES.Name = "chkTEMPLATES"
        Me.chkTEMPLATES.Size = New System.Drawing.Size(128, 24)
        Me.chkTEMPLATES.TabIndex = 12
        Me.chkTEMPLATES.Text = "Templates"
        Me.chkTEMPLATES.Visible = False
        '
        'chkSNIPPETS
        '
        Me.chkSNIPPETS.Checked = True
        Me.chkSNIPPETS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSNIPPETS.Location = New System.Drawing.Point(56, 40)
        Me.chkSNIPPETS.Name = "chkSNIPPETS"
        Me.chkSNIPPETS.Size = New System.Drawing.Size(104, 16)
        Me.chkSNIPPETS.TabIndex = 10
        Me.chkSNIPPETS.Text = "Fragments"
        Me.chkSNIPPETS.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtNAMEFILTER)
        Me.Panel1.Location = New System.Drawing.Point(54, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(250, 16)
        Me.Panel1.TabIndex = 13
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.cmbGROUP)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(53, 16)
        Me.Panel2.TabIndex = 14
        '
        'WADctlSnippet
        '
        Me.AllowDrop = True
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnADD)
        Me.Controls.Add(Me.dtgSNIPPET)
        Me.Controls.Add(Me.chkTEMPLATES)
        Me.Controls.Add(Me.chkSNIPPETS)
        Me.Name = "WADctlSnippet"
        Me.Size = New System.Drawing.Size(328, 216)
        CType(Me.dtgSNIPPET, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtvSNIPPETS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtsSNIPPETS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkTEMPLATES As WADui.CheckBox
    Friend WithEvents chkSNIPPETS As WADui.CheckBox
    Friend WithEvents mnuSELECT As WADui.MenuItem
    Friend WithEvents mnuADD As WADui.MenuItem
    Friend WithEvents mnuSEP2 As WADui.MenuItem
    Friend WithEvents ctxmnuSNIPPETS As WADui.ContextMenu
    Friend WithEvents mnuSEP1 As WADui.MenuItem
    Friend WithEvents mnuDELETE As WADui.MenuItem
    Friend WithEvents dtvSNIPPETS As System.Data.DataView
    Friend WithEvents gcsGROUP As WADdtgReadOnlyTextColumnStyle
    Friend WithEvents Panel1 As WADui.Panel
    Friend WithEvents Panel2 As WADui.Panel

End Class
