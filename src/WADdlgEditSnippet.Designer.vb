<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WADdlgEditSnippet
    Inherits com.sap.bi.et.wad.ui.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(WADdlgEditSnippet))
        Me.txtSNIPPET = New com.sap.bi.et.wad.ui.Forms.TextBox
        Me.txtNAME = New com.sap.bi.et.wad.ui.Forms.TextBox
        Me.cmbGROUP = New com.sap.bi.et.wad.ui.Forms.ComboBox
        Me.btnIMG = New com.sap.bi.et.wad.ui.Forms.Button
        Me.btnADD = New com.sap.bi.et.wad.ui.Forms.Button
        Me.btnCANCEL = New com.sap.bi.et.wad.ui.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.rbnSNIPPET = New com.sap.bi.et.wad.ui.Forms.RadioButton
        Me.rbnTEMPLATE = New com.sap.bi.et.wad.ui.Forms.RadioButton
        Me.lblWARN = New com.sap.bi.et.wad.ui.Forms.Label
        Me.SuspendLayout()
        '
        'txtSNIPPET
        '
        Me.txtSNIPPET.AllowDrop = True
        Me.txtSNIPPET.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSNIPPET.Location = New System.Drawing.Point(0, 21)
        Me.txtSNIPPET.Multiline = True
        Me.txtSNIPPET.Name = "txtSNIPPET"
        Me.txtSNIPPET.Size = New System.Drawing.Size(560, 199)
        Me.txtSNIPPET.TabIndex = 0
        Me.txtSNIPPET.Text = "Copy/Type Fragment/Template Text here"
        '
        'txtNAME
        '
        Me.txtNAME.Location = New System.Drawing.Point(136, 0)
        Me.txtNAME.Name = "txtNAME"
        Me.txtNAME.Size = New System.Drawing.Size(424, 20)
        Me.txtNAME.TabIndex = 1
        Me.txtNAME.Text = "Enter Label here ..."
        Me.ToolTip1.SetToolTip(Me.txtNAME, "Enter Label for Snippet")
        '
        'cmbGROUP
        '
        Me.cmbGROUP.DisplayMember = "GROUP"
        Me.cmbGROUP.Location = New System.Drawing.Point(0, 0)
        Me.cmbGROUP.MaxLength = 3
        Me.cmbGROUP.Name = "cmbGROUP"
        Me.cmbGROUP.Size = New System.Drawing.Size(96, 21)
        Me.cmbGROUP.TabIndex = 2
        Me.cmbGROUP.Text = "Select Group"
        Me.ToolTip1.SetToolTip(Me.cmbGROUP, "Select Group or Pick new Group")
        Me.cmbGROUP.ValueMember = "GROUP"
        '
        'btnIMG
        '
        Me.btnIMG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIMG.Image = CType(resources.GetObject("btnIMG.Image"), System.Drawing.Image)
        Me.btnIMG.Location = New System.Drawing.Point(96, 0)
        Me.btnIMG.Name = "btnIMG"
        Me.btnIMG.Size = New System.Drawing.Size(40, 21)
        Me.btnIMG.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnIMG, "Select Image")
        '
        'btnADD
        '
        Me.btnADD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnADD.Location = New System.Drawing.Point(376, 221)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(96, 24)
        Me.btnADD.TabIndex = 4
        Me.btnADD.Text = "&Add to List"
        '
        'btnCANCEL
        '
        Me.btnCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCANCEL.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCANCEL.Location = New System.Drawing.Point(480, 221)
        Me.btnCANCEL.Name = "btnCANCEL"
        Me.btnCANCEL.Size = New System.Drawing.Size(72, 24)
        Me.btnCANCEL.TabIndex = 5
        Me.btnCANCEL.Text = "&Cancel"
        '
        'rbnSNIPPET
        '
        Me.rbnSNIPPET.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbnSNIPPET.Checked = True
        Me.rbnSNIPPET.Location = New System.Drawing.Point(8, 224)
        Me.rbnSNIPPET.Name = "rbnSNIPPET"
        Me.rbnSNIPPET.Size = New System.Drawing.Size(88, 24)
        Me.rbnSNIPPET.TabIndex = 6
        Me.rbnSNIPPET.TabStop = True
        Me.rbnSNIPPET.Text = "Snippet"
        Me.rbnSNIPPET.Visible = False
        '
        'rbnTEMPLATE
        '
        Me.rbnTEMPLATE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbnTEMPLATE.Location = New System.Drawing.Point(104, 224)
        Me.rbnTEMPLATE.Name = "rbnTEMPLATE"
        Me.rbnTEMPLATE.TabIndex = 7
        Me.rbnTEMPLATE.Text = "New Template"
        Me.rbnTEMPLATE.Visible = False
        '
        'lblWARN
        '
        Me.lblWARN.Location = New System.Drawing.Point(216, 224)
        Me.lblWARN.Name = "lblWARN"
        Me.lblWARN.Size = New System.Drawing.Size(144, 16)
        Me.lblWARN.TabIndex = 8
        '
        'WADfrmSnippet
        '
        Me.AcceptButton = Me.btnADD
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCANCEL
        Me.ClientSize = New System.Drawing.Size(560, 245)
        Me.Controls.Add(Me.lblWARN)
        Me.Controls.Add(Me.btnCANCEL)
        Me.Controls.Add(Me.btnADD)
        Me.Controls.Add(Me.rbnTEMPLATE)
        Me.Controls.Add(Me.rbnSNIPPET)
        Me.Controls.Add(Me.btnIMG)
        Me.Controls.Add(Me.cmbGROUP)
        Me.Controls.Add(Me.txtNAME)
        Me.Controls.Add(Me.txtSNIPPET)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WADfrmSnippet"
        Me.Text = "Add Personal Fragment/Template Template"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSNIPPET As com.sap.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents txtNAME As com.sap.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents cmbGROUP As com.sap.bi.et.wad.ui.Forms.ComboBox
    Friend WithEvents btnIMG As com.sap.bi.et.wad.ui.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnADD As com.sap.bi.et.wad.ui.Forms.Button
    Friend WithEvents btnCANCEL As com.sap.bi.et.wad.ui.Forms.Button
    Friend WithEvents rbnSNIPPET As com.sap.bi.et.wad.ui.Forms.RadioButton
    Friend WithEvents rbnTEMPLATE As com.sap.bi.et.wad.ui.Forms.RadioButton
    Friend WithEvents lblWARN As com.sap.bi.et.wad.ui.Forms.Label
End Class
