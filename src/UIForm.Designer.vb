<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UIForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		m_bInitialzing = True
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		m_bInitialzing = False
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents optSpecificType1 As System.Windows.Forms.RadioButton
	Public WithEvents optSpecificType2 As System.Windows.Forms.RadioButton
	Public WithEvents optSpecificType3 As System.Windows.Forms.RadioButton
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents PictureBox As System.Windows.Forms.PictureBox
	Public WithEvents txtLength As System.Windows.Forms.TextBox
	Public WithEvents cboDesignation As System.Windows.Forms.ComboBox
	Public WithEvents lblNote As System.Windows.Forms.Label
	Public WithEvents lblLength As System.Windows.Forms.Label
	Public WithEvents lblDesignation As System.Windows.Forms.Label
	Public WithEvents frameParameters As System.Windows.Forms.GroupBox
	Public WithEvents optDoubleAnglesShort As System.Windows.Forms.RadioButton
	Public WithEvents optDoubleAnglesLong As System.Windows.Forms.RadioButton
	Public WithEvents optRectangularTubing As System.Windows.Forms.RadioButton
	Public WithEvents optSquareTubing As System.Windows.Forms.RadioButton
	Public WithEvents optPipe As System.Windows.Forms.RadioButton
	Public WithEvents optWMShapes As System.Windows.Forms.RadioButton
	Public WithEvents optComboWShapes As System.Windows.Forms.RadioButton
	Public WithEvents optComboSShapes As System.Windows.Forms.RadioButton
	Public WithEvents optComboTwoChannels As System.Windows.Forms.RadioButton
	Public WithEvents optComboAngleChannelLong As System.Windows.Forms.RadioButton
	Public WithEvents optComboAngleChannelShort As System.Windows.Forms.RadioButton
	Public WithEvents optChannels As System.Windows.Forms.RadioButton
	Public WithEvents optSTees As System.Windows.Forms.RadioButton
	Public WithEvents optDoubleAnglesEqual As System.Windows.Forms.RadioButton
	Public WithEvents optSShapes As System.Windows.Forms.RadioButton
	Public WithEvents optHPShapes As System.Windows.Forms.RadioButton
	Public WithEvents optWMTees As System.Windows.Forms.RadioButton
	Public WithEvents optAngles As System.Windows.Forms.RadioButton
	Public WithEvents frameTypes As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UIForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.optDoubleAnglesShort = New System.Windows.Forms.RadioButton()
        Me.optDoubleAnglesLong = New System.Windows.Forms.RadioButton()
        Me.optRectangularTubing = New System.Windows.Forms.RadioButton()
        Me.optSquareTubing = New System.Windows.Forms.RadioButton()
        Me.optPipe = New System.Windows.Forms.RadioButton()
        Me.optWMShapes = New System.Windows.Forms.RadioButton()
        Me.optComboWShapes = New System.Windows.Forms.RadioButton()
        Me.optComboSShapes = New System.Windows.Forms.RadioButton()
        Me.optComboTwoChannels = New System.Windows.Forms.RadioButton()
        Me.optComboAngleChannelLong = New System.Windows.Forms.RadioButton()
        Me.optComboAngleChannelShort = New System.Windows.Forms.RadioButton()
        Me.optChannels = New System.Windows.Forms.RadioButton()
        Me.optSTees = New System.Windows.Forms.RadioButton()
        Me.optDoubleAnglesEqual = New System.Windows.Forms.RadioButton()
        Me.optSShapes = New System.Windows.Forms.RadioButton()
        Me.optHPShapes = New System.Windows.Forms.RadioButton()
        Me.optWMTees = New System.Windows.Forms.RadioButton()
        Me.optAngles = New System.Windows.Forms.RadioButton()
        Me.optSpecificType1 = New System.Windows.Forms.RadioButton()
        Me.optSpecificType2 = New System.Windows.Forms.RadioButton()
        Me.optSpecificType3 = New System.Windows.Forms.RadioButton()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.frameParameters = New System.Windows.Forms.GroupBox()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.txtLength = New System.Windows.Forms.TextBox()
        Me.cboDesignation = New System.Windows.Forms.ComboBox()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.lblLength = New System.Windows.Forms.Label()
        Me.lblDesignation = New System.Windows.Forms.Label()
        Me.frameTypes = New System.Windows.Forms.GroupBox()
        Me.StatusBar = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.frameParameters.SuspendLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameTypes.SuspendLayout()
        Me.StatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'optDoubleAnglesShort
        '
        resources.ApplyResources(Me.optDoubleAnglesShort, "optDoubleAnglesShort")
        Me.optDoubleAnglesShort.BackColor = System.Drawing.SystemColors.Control
        Me.optDoubleAnglesShort.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDoubleAnglesShort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDoubleAnglesShort.Name = "optDoubleAnglesShort"
        Me.optDoubleAnglesShort.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optDoubleAnglesShort, resources.GetString("optDoubleAnglesShort.ToolTip"))
        Me.optDoubleAnglesShort.UseVisualStyleBackColor = False
        '
        'optDoubleAnglesLong
        '
        resources.ApplyResources(Me.optDoubleAnglesLong, "optDoubleAnglesLong")
        Me.optDoubleAnglesLong.BackColor = System.Drawing.SystemColors.Control
        Me.optDoubleAnglesLong.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDoubleAnglesLong.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDoubleAnglesLong.Name = "optDoubleAnglesLong"
        Me.optDoubleAnglesLong.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optDoubleAnglesLong, resources.GetString("optDoubleAnglesLong.ToolTip"))
        Me.optDoubleAnglesLong.UseVisualStyleBackColor = False
        '
        'optRectangularTubing
        '
        resources.ApplyResources(Me.optRectangularTubing, "optRectangularTubing")
        Me.optRectangularTubing.BackColor = System.Drawing.SystemColors.Control
        Me.optRectangularTubing.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRectangularTubing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRectangularTubing.Name = "optRectangularTubing"
        Me.optRectangularTubing.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optRectangularTubing, resources.GetString("optRectangularTubing.ToolTip"))
        Me.optRectangularTubing.UseVisualStyleBackColor = False
        '
        'optSquareTubing
        '
        resources.ApplyResources(Me.optSquareTubing, "optSquareTubing")
        Me.optSquareTubing.BackColor = System.Drawing.SystemColors.Control
        Me.optSquareTubing.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSquareTubing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSquareTubing.Name = "optSquareTubing"
        Me.optSquareTubing.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optSquareTubing, resources.GetString("optSquareTubing.ToolTip"))
        Me.optSquareTubing.UseVisualStyleBackColor = False
        '
        'optPipe
        '
        resources.ApplyResources(Me.optPipe, "optPipe")
        Me.optPipe.BackColor = System.Drawing.SystemColors.Control
        Me.optPipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPipe.Name = "optPipe"
        Me.optPipe.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optPipe, resources.GetString("optPipe.ToolTip"))
        Me.optPipe.UseVisualStyleBackColor = False
        '
        'optWMShapes
        '
        resources.ApplyResources(Me.optWMShapes, "optWMShapes")
        Me.optWMShapes.BackColor = System.Drawing.SystemColors.Control
        Me.optWMShapes.Cursor = System.Windows.Forms.Cursors.Default
        Me.optWMShapes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optWMShapes.Name = "optWMShapes"
        Me.optWMShapes.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optWMShapes, resources.GetString("optWMShapes.ToolTip"))
        Me.optWMShapes.UseVisualStyleBackColor = False
        '
        'optComboWShapes
        '
        resources.ApplyResources(Me.optComboWShapes, "optComboWShapes")
        Me.optComboWShapes.BackColor = System.Drawing.SystemColors.Control
        Me.optComboWShapes.Cursor = System.Windows.Forms.Cursors.Default
        Me.optComboWShapes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optComboWShapes.Name = "optComboWShapes"
        Me.optComboWShapes.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optComboWShapes, resources.GetString("optComboWShapes.ToolTip"))
        Me.optComboWShapes.UseVisualStyleBackColor = False
        '
        'optComboSShapes
        '
        resources.ApplyResources(Me.optComboSShapes, "optComboSShapes")
        Me.optComboSShapes.BackColor = System.Drawing.SystemColors.Control
        Me.optComboSShapes.Cursor = System.Windows.Forms.Cursors.Default
        Me.optComboSShapes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optComboSShapes.Name = "optComboSShapes"
        Me.optComboSShapes.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optComboSShapes, resources.GetString("optComboSShapes.ToolTip"))
        Me.optComboSShapes.UseVisualStyleBackColor = False
        '
        'optComboTwoChannels
        '
        resources.ApplyResources(Me.optComboTwoChannels, "optComboTwoChannels")
        Me.optComboTwoChannels.BackColor = System.Drawing.SystemColors.Control
        Me.optComboTwoChannels.Cursor = System.Windows.Forms.Cursors.Default
        Me.optComboTwoChannels.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optComboTwoChannels.Name = "optComboTwoChannels"
        Me.optComboTwoChannels.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optComboTwoChannels, resources.GetString("optComboTwoChannels.ToolTip"))
        Me.optComboTwoChannels.UseVisualStyleBackColor = False
        '
        'optComboAngleChannelLong
        '
        resources.ApplyResources(Me.optComboAngleChannelLong, "optComboAngleChannelLong")
        Me.optComboAngleChannelLong.BackColor = System.Drawing.SystemColors.Control
        Me.optComboAngleChannelLong.Cursor = System.Windows.Forms.Cursors.Default
        Me.optComboAngleChannelLong.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optComboAngleChannelLong.Name = "optComboAngleChannelLong"
        Me.optComboAngleChannelLong.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optComboAngleChannelLong, resources.GetString("optComboAngleChannelLong.ToolTip"))
        Me.optComboAngleChannelLong.UseVisualStyleBackColor = False
        '
        'optComboAngleChannelShort
        '
        resources.ApplyResources(Me.optComboAngleChannelShort, "optComboAngleChannelShort")
        Me.optComboAngleChannelShort.BackColor = System.Drawing.SystemColors.Control
        Me.optComboAngleChannelShort.Cursor = System.Windows.Forms.Cursors.Default
        Me.optComboAngleChannelShort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optComboAngleChannelShort.Name = "optComboAngleChannelShort"
        Me.optComboAngleChannelShort.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optComboAngleChannelShort, resources.GetString("optComboAngleChannelShort.ToolTip"))
        Me.optComboAngleChannelShort.UseVisualStyleBackColor = False
        '
        'optChannels
        '
        resources.ApplyResources(Me.optChannels, "optChannels")
        Me.optChannels.BackColor = System.Drawing.SystemColors.Control
        Me.optChannels.Cursor = System.Windows.Forms.Cursors.Default
        Me.optChannels.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optChannels.Name = "optChannels"
        Me.optChannels.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optChannels, resources.GetString("optChannels.ToolTip"))
        Me.optChannels.UseVisualStyleBackColor = False
        '
        'optSTees
        '
        resources.ApplyResources(Me.optSTees, "optSTees")
        Me.optSTees.BackColor = System.Drawing.SystemColors.Control
        Me.optSTees.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSTees.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSTees.Name = "optSTees"
        Me.optSTees.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optSTees, resources.GetString("optSTees.ToolTip"))
        Me.optSTees.UseVisualStyleBackColor = False
        '
        'optDoubleAnglesEqual
        '
        resources.ApplyResources(Me.optDoubleAnglesEqual, "optDoubleAnglesEqual")
        Me.optDoubleAnglesEqual.BackColor = System.Drawing.SystemColors.Control
        Me.optDoubleAnglesEqual.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDoubleAnglesEqual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDoubleAnglesEqual.Name = "optDoubleAnglesEqual"
        Me.optDoubleAnglesEqual.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optDoubleAnglesEqual, resources.GetString("optDoubleAnglesEqual.ToolTip"))
        Me.optDoubleAnglesEqual.UseVisualStyleBackColor = False
        '
        'optSShapes
        '
        resources.ApplyResources(Me.optSShapes, "optSShapes")
        Me.optSShapes.BackColor = System.Drawing.SystemColors.Control
        Me.optSShapes.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSShapes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSShapes.Name = "optSShapes"
        Me.optSShapes.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optSShapes, resources.GetString("optSShapes.ToolTip"))
        Me.optSShapes.UseVisualStyleBackColor = False
        '
        'optHPShapes
        '
        resources.ApplyResources(Me.optHPShapes, "optHPShapes")
        Me.optHPShapes.BackColor = System.Drawing.SystemColors.Control
        Me.optHPShapes.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHPShapes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHPShapes.Name = "optHPShapes"
        Me.optHPShapes.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optHPShapes, resources.GetString("optHPShapes.ToolTip"))
        Me.optHPShapes.UseVisualStyleBackColor = False
        '
        'optWMTees
        '
        resources.ApplyResources(Me.optWMTees, "optWMTees")
        Me.optWMTees.BackColor = System.Drawing.SystemColors.Control
        Me.optWMTees.Cursor = System.Windows.Forms.Cursors.Default
        Me.optWMTees.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optWMTees.Name = "optWMTees"
        Me.optWMTees.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optWMTees, resources.GetString("optWMTees.ToolTip"))
        Me.optWMTees.UseVisualStyleBackColor = False
        '
        'optAngles
        '
        resources.ApplyResources(Me.optAngles, "optAngles")
        Me.optAngles.BackColor = System.Drawing.SystemColors.Control
        Me.optAngles.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAngles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAngles.Name = "optAngles"
        Me.optAngles.TabStop = True
        Me.ToolTip1.SetToolTip(Me.optAngles, resources.GetString("optAngles.ToolTip"))
        Me.optAngles.UseVisualStyleBackColor = False
        '
        'optSpecificType1
        '
        Me.optSpecificType1.BackColor = System.Drawing.SystemColors.Control
        Me.optSpecificType1.Checked = True
        Me.optSpecificType1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.optSpecificType1, "optSpecificType1")
        Me.optSpecificType1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSpecificType1.Name = "optSpecificType1"
        Me.optSpecificType1.TabStop = True
        Me.optSpecificType1.UseVisualStyleBackColor = False
        '
        'optSpecificType2
        '
        Me.optSpecificType2.BackColor = System.Drawing.SystemColors.Control
        Me.optSpecificType2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.optSpecificType2, "optSpecificType2")
        Me.optSpecificType2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSpecificType2.Name = "optSpecificType2"
        Me.optSpecificType2.TabStop = True
        Me.optSpecificType2.UseVisualStyleBackColor = False
        '
        'optSpecificType3
        '
        Me.optSpecificType3.BackColor = System.Drawing.SystemColors.Control
        Me.optSpecificType3.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.optSpecificType3, "optSpecificType3")
        Me.optSpecificType3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSpecificType3.Name = "optSpecificType3"
        Me.optSpecificType3.TabStop = True
        Me.optSpecificType3.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.CausesValidation = False
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'frameParameters
        '
        Me.frameParameters.BackColor = System.Drawing.SystemColors.Control
        Me.frameParameters.Controls.Add(Me.PictureBox)
        Me.frameParameters.Controls.Add(Me.txtLength)
        Me.frameParameters.Controls.Add(Me.cboDesignation)
        Me.frameParameters.Controls.Add(Me.lblNote)
        Me.frameParameters.Controls.Add(Me.lblLength)
        Me.frameParameters.Controls.Add(Me.lblDesignation)
        resources.ApplyResources(Me.frameParameters, "frameParameters")
        Me.frameParameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameParameters.Name = "frameParameters"
        Me.frameParameters.TabStop = False
        '
        'PictureBox
        '
        Me.PictureBox.BackColor = System.Drawing.Color.White
        Me.PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.PictureBox, "PictureBox")
        Me.PictureBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.TabStop = False
        '
        'txtLength
        '
        Me.txtLength.AcceptsReturn = True
        Me.txtLength.BackColor = System.Drawing.SystemColors.Window
        Me.txtLength.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtLength, "txtLength")
        Me.txtLength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLength.Name = "txtLength"
        '
        'cboDesignation
        '
        Me.cboDesignation.BackColor = System.Drawing.SystemColors.Window
        Me.cboDesignation.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDesignation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboDesignation, "cboDesignation")
        Me.cboDesignation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDesignation.Name = "cboDesignation"
        '
        'lblNote
        '
        Me.lblNote.BackColor = System.Drawing.SystemColors.Control
        Me.lblNote.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblNote, "lblNote")
        Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote.Name = "lblNote"
        '
        'lblLength
        '
        Me.lblLength.BackColor = System.Drawing.SystemColors.Control
        Me.lblLength.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblLength, "lblLength")
        Me.lblLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLength.Name = "lblLength"
        '
        'lblDesignation
        '
        Me.lblDesignation.BackColor = System.Drawing.SystemColors.Control
        Me.lblDesignation.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblDesignation, "lblDesignation")
        Me.lblDesignation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDesignation.Name = "lblDesignation"
        '
        'frameTypes
        '
        Me.frameTypes.BackColor = System.Drawing.SystemColors.Control
        Me.frameTypes.Controls.Add(Me.optDoubleAnglesShort)
        Me.frameTypes.Controls.Add(Me.optDoubleAnglesLong)
        Me.frameTypes.Controls.Add(Me.optRectangularTubing)
        Me.frameTypes.Controls.Add(Me.optSquareTubing)
        Me.frameTypes.Controls.Add(Me.optPipe)
        Me.frameTypes.Controls.Add(Me.optWMShapes)
        Me.frameTypes.Controls.Add(Me.optComboWShapes)
        Me.frameTypes.Controls.Add(Me.optComboSShapes)
        Me.frameTypes.Controls.Add(Me.optComboTwoChannels)
        Me.frameTypes.Controls.Add(Me.optComboAngleChannelLong)
        Me.frameTypes.Controls.Add(Me.optComboAngleChannelShort)
        Me.frameTypes.Controls.Add(Me.optChannels)
        Me.frameTypes.Controls.Add(Me.optSTees)
        Me.frameTypes.Controls.Add(Me.optDoubleAnglesEqual)
        Me.frameTypes.Controls.Add(Me.optSShapes)
        Me.frameTypes.Controls.Add(Me.optHPShapes)
        Me.frameTypes.Controls.Add(Me.optWMTees)
        Me.frameTypes.Controls.Add(Me.optAngles)
        resources.ApplyResources(Me.frameTypes, "frameTypes")
        Me.frameTypes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameTypes.Name = "frameTypes"
        Me.frameTypes.TabStop = False
        '
        'StatusBar
        '
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        resources.ApplyResources(Me.StatusBar, "StatusBar")
        Me.StatusBar.Name = "StatusBar"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "Dim__W_M_HP_Shapes.GIF")
        Me.ImageList.Images.SetKeyName(1, "Dim__S_Shapes.GIF")
        Me.ImageList.Images.SetKeyName(2, "Dim__Channels.GIF")
        Me.ImageList.Images.SetKeyName(3, "Dim__Combo_W_Shapes_and_Channels.GIF")
        Me.ImageList.Images.SetKeyName(4, "Dim__Combo_S_Shapes_and_Channels.GIF")
        Me.ImageList.Images.SetKeyName(5, "Dim__Combo_TwoChannels.GIF")
        Me.ImageList.Images.SetKeyName(6, "Dim__Combo_Channels_and_Angles_long.GIF")
        Me.ImageList.Images.SetKeyName(7, "Dim__Combo_Channels_and_Angles_short.GIF")
        Me.ImageList.Images.SetKeyName(8, "Dim__StructuralTees_W_M_Shapes.GIF")
        Me.ImageList.Images.SetKeyName(9, "Dim__StructuralTees_S_Shapes.GIF")
        Me.ImageList.Images.SetKeyName(10, "Dim__Angles.GIF")
        Me.ImageList.Images.SetKeyName(11, "Dim__DoubleAngles_equal.GIF")
        Me.ImageList.Images.SetKeyName(12, "Dim__DoubleAngles_long.GIF")
        Me.ImageList.Images.SetKeyName(13, "Dim__DoubleAngles_short.GIF")
        Me.ImageList.Images.SetKeyName(14, "Dim__Pipe.GIF")
        Me.ImageList.Images.SetKeyName(15, "Dim__StructuralTubing_Square.GIF")
        Me.ImageList.Images.SetKeyName(16, "Dim__StructuralTubing_Rectangular.GIF")
        '
        'UIForm
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.optSpecificType1)
        Me.Controls.Add(Me.optSpecificType2)
        Me.Controls.Add(Me.optSpecificType3)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.frameParameters)
        Me.Controls.Add(Me.frameTypes)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UIForm"
        Me.ShowInTaskbar = False
        Me.frameParameters.ResumeLayout(False)
        Me.frameParameters.PerformLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameTypes.ResumeLayout(False)
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
#End Region
End Class
