Partial Class CtlMainFormInput
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlMainFormInput))
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.btntandem = New System.Windows.Forms.RadioButton()
        Me.btnsingle = New System.Windows.Forms.RadioButton()
        Me.pnlLiftRadiusAndHeight = New System.Windows.Forms.Panel()
        Me.txtHeightRestriction = New System.Windows.Forms.TextBox()
        Me.chkHeightRestrict = New System.Windows.Forms.CheckBox()
        Me.lblLetterM_StubStart = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.lblMaxRadius = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtMinLiftRadius = New System.Windows.Forms.TextBox()
        Me.lblRadius = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtHeightMax = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtHeightMin = New System.Windows.Forms.TextBox()
        Me.lblMax = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMaxLiftRadius = New System.Windows.Forms.TextBox()
        Me.pnlLoad = New System.Windows.Forms.Panel()
        Me.txtPickLoad = New System.Windows.Forms.TextBox()
        Me.btncop008 = New System.Windows.Forms.Button()
        Me.lblLoadToBeLiftedOrTargetLoad = New System.Windows.Forms.Label()
        Me.lblTotalLoadOfLoadPanel = New System.Windows.Forms.Label()
        Me.lblAttachmentWeight = New System.Windows.Forms.Label()
        Me.lblTotalLoad = New System.Windows.Forms.Label()
        Me.txtAttachLoad = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblLetterT_AttachLoad = New System.Windows.Forms.Label()
        Me.lblLetterT_OfTotalLoad = New System.Windows.Forms.Label()
        Me.chkWallRight = New System.Windows.Forms.CheckBox()
        Me.chkWalLleft = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblLiftingOver = New System.Windows.Forms.Label()
        Me.chkDoBothEndsOfMachine = New System.Windows.Forms.CheckBox()
        Me.btnToggleSlewRange = New System.Windows.Forms.Button()
        Me.btnFullCircle = New System.Windows.Forms.Button()
        Me.pnlLeftWallDistance = New System.Windows.Forms.Panel()
        Me.lblLeftWallLegend = New System.Windows.Forms.Label()
        Me.lblMetre = New System.Windows.Forms.Label()
        Me.txtLeftWallDistance = New System.Windows.Forms.TextBox()
        Me.pnlLeftSlew = New System.Windows.Forms.Panel()
        Me.lblMinLeftSlew = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtSlewMinLeft = New System.Windows.Forms.TextBox()
        Me.pnlRightWallDistance = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblRightWallLegend = New System.Windows.Forms.Label()
        Me.txtRightWallDistance = New System.Windows.Forms.TextBox()
        Me.pnlRightSlew = New System.Windows.Forms.Panel()
        Me.lblMaxRightSlew = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtSlewMaxRight = New System.Windows.Forms.TextBox()
        Me.pnlGrad = New System.Windows.Forms.Panel()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.pnlGradType = New System.Windows.Forms.Panel()
        Me.btnBrit = New System.Windows.Forms.RadioButton()
        Me.btnPerCent = New System.Windows.Forms.RadioButton()
        Me.txtGrad = New System.Windows.Forms.TextBox()
        Me.btnGradDn = New System.Windows.Forms.RadioButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.btnGradUD = New System.Windows.Forms.RadioButton()
        Me.btnGradUp = New System.Windows.Forms.RadioButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.radStandardDipper = New System.Windows.Forms.RadioButton()
        Me.chkJib = New System.Windows.Forms.CheckBox()
        Me.radAltDip = New System.Windows.Forms.RadioButton()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.btnRailUse = New System.Windows.Forms.RadioButton()
        Me.btnRoadUse = New System.Windows.Forms.RadioButton()
        Me.chkLoRail = New System.Windows.Forms.CheckBox()
        Me.btnLULUse = New System.Windows.Forms.RadioButton()
        Me.pnlExt = New System.Windows.Forms.Panel()
        Me.pnlTeleDippOut = New System.Windows.Forms.Panel()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtExtention = New System.Windows.Forms.TextBox()
        Me.lblExtBy = New System.Windows.Forms.Label()
        Me.lblExt = New System.Windows.Forms.Label()
        Me.chkRet = New System.Windows.Forms.RadioButton()
        Me.chkExt = New System.Windows.Forms.RadioButton()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.chkQH = New System.Windows.Forms.RadioButton()
        Me.chkALP2 = New System.Windows.Forms.RadioButton()
        Me.chkBP = New System.Windows.Forms.RadioButton()
        Me.chkALP1 = New System.Windows.Forms.RadioButton()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lblJib = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlCant = New System.Windows.Forms.Panel()
        Me.btnCantDn = New System.Windows.Forms.RadioButton()
        Me.picUpDnCant = New System.Windows.Forms.PictureBox()
        Me.btnCantUD = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCant = New System.Windows.Forms.TextBox()
        Me.btnCantUp = New System.Windows.Forms.RadioButton()
        Me.pnlRoad = New System.Windows.Forms.Panel()
        Me.picRoads = New System.Windows.Forms.PictureBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkAxleLockFront = New System.Windows.Forms.CheckBox()
        Me.chkStabiliser = New System.Windows.Forms.CheckBox()
        Me.chkCwtOut = New System.Windows.Forms.CheckBox()
        Me.chkAxleLockRear = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.chkRightDistanceToHook = New System.Windows.Forms.CheckBox()
        Me.chkLeftDistanceToHook = New System.Windows.Forms.CheckBox()
        Me.Panel5.SuspendLayout()
        Me.pnlLiftRadiusAndHeight.SuspendLayout()
        Me.pnlLoad.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlLeftWallDistance.SuspendLayout()
        Me.pnlLeftSlew.SuspendLayout()
        Me.pnlRightWallDistance.SuspendLayout()
        Me.pnlRightSlew.SuspendLayout()
        Me.pnlGrad.SuspendLayout()
        Me.pnlGradType.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.pnlExt.SuspendLayout()
        Me.pnlTeleDippOut.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.pnlCant.SuspendLayout()
        CType(Me.picUpDnCant, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRoad.SuspendLayout()
        CType(Me.picRoads, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.Control
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Label69)
        Me.Panel5.Controls.Add(Me.btntandem)
        Me.Panel5.Controls.Add(Me.btnsingle)
        Me.Panel5.Location = New System.Drawing.Point(363, 29)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(235, 26)
        Me.Panel5.TabIndex = 375
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(3, 4)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(32, 16)
        Me.Label69.TabIndex = 2
        Me.Label69.Text = "Lift:"
        '
        'btntandem
        '
        Me.btntandem.AutoSize = True
        Me.btntandem.Location = New System.Drawing.Point(139, 2)
        Me.btntandem.Name = "btntandem"
        Me.btntandem.Size = New System.Drawing.Size(77, 20)
        Me.btntandem.TabIndex = 1
        Me.btntandem.Text = "Tandem"
        Me.btntandem.UseVisualStyleBackColor = True
        '
        'btnsingle
        '
        Me.btnsingle.AutoSize = True
        Me.btnsingle.Checked = True
        Me.btnsingle.Location = New System.Drawing.Point(59, 2)
        Me.btnsingle.Name = "btnsingle"
        Me.btnsingle.Size = New System.Drawing.Size(67, 20)
        Me.btnsingle.TabIndex = 0
        Me.btnsingle.TabStop = True
        Me.btnsingle.Text = "Single"
        Me.btnsingle.UseVisualStyleBackColor = True
        '
        'pnlLiftRadiusAndHeight
        '
        Me.pnlLiftRadiusAndHeight.BackColor = System.Drawing.SystemColors.Control
        Me.pnlLiftRadiusAndHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.txtHeightRestriction)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.chkHeightRestrict)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.lblLetterM_StubStart)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.Label62)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.lblMaxRadius)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.Label7)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.txtMinLiftRadius)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.lblRadius)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.Label51)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.Label2)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.Label49)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.txtHeightMax)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.Label48)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.txtHeightMin)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.lblMax)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.Label4)
        Me.pnlLiftRadiusAndHeight.Controls.Add(Me.txtMaxLiftRadius)
        Me.pnlLiftRadiusAndHeight.Location = New System.Drawing.Point(363, 307)
        Me.pnlLiftRadiusAndHeight.Name = "pnlLiftRadiusAndHeight"
        Me.pnlLiftRadiusAndHeight.Size = New System.Drawing.Size(235, 190)
        Me.pnlLiftRadiusAndHeight.TabIndex = 370
        '
        'txtHeightRestriction
        '
        Me.txtHeightRestriction.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeightRestriction.Location = New System.Drawing.Point(138, 152)
        Me.txtHeightRestriction.Name = "txtHeightRestriction"
        Me.txtHeightRestriction.Size = New System.Drawing.Size(68, 32)
        Me.txtHeightRestriction.TabIndex = 294
        Me.txtHeightRestriction.Text = "0.00"
        Me.txtHeightRestriction.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHeightRestriction.Visible = False
        '
        'chkHeightRestrict
        '
        Me.chkHeightRestrict.AutoSize = True
        Me.chkHeightRestrict.BackColor = System.Drawing.SystemColors.Control
        Me.chkHeightRestrict.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHeightRestrict.Location = New System.Drawing.Point(3, 158)
        Me.chkHeightRestrict.Name = "chkHeightRestrict"
        Me.chkHeightRestrict.Size = New System.Drawing.Size(205, 20)
        Me.chkHeightRestrict.TabIndex = 295
        Me.chkHeightRestrict.Text = "Height Restriction required?"
        Me.chkHeightRestrict.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkHeightRestrict.UseVisualStyleBackColor = False
        '
        'lblLetterM_StubStart
        '
        Me.lblLetterM_StubStart.AutoSize = True
        Me.lblLetterM_StubStart.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLetterM_StubStart.Location = New System.Drawing.Point(206, 156)
        Me.lblLetterM_StubStart.Name = "lblLetterM_StubStart"
        Me.lblLetterM_StubStart.Size = New System.Drawing.Size(26, 24)
        Me.lblLetterM_StubStart.TabIndex = 293
        Me.lblLetterM_StubStart.Text = "m"
        Me.lblLetterM_StubStart.Visible = False
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(206, 7)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(26, 24)
        Me.Label62.TabIndex = 327
        Me.Label62.Text = "m"
        '
        'lblMaxRadius
        '
        Me.lblMaxRadius.AutoSize = True
        Me.lblMaxRadius.Location = New System.Drawing.Point(93, 44)
        Me.lblMaxRadius.Name = "lblMaxRadius"
        Me.lblMaxRadius.Size = New System.Drawing.Size(35, 16)
        Me.lblMaxRadius.TabIndex = 301
        Me.lblMaxRadius.Text = "Max"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(93, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 16)
        Me.Label7.TabIndex = 150
        Me.Label7.Text = "Min"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMinLiftRadius
        '
        Me.txtMinLiftRadius.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinLiftRadius.Location = New System.Drawing.Point(138, 4)
        Me.txtMinLiftRadius.Name = "txtMinLiftRadius"
        Me.txtMinLiftRadius.Size = New System.Drawing.Size(68, 32)
        Me.txtMinLiftRadius.TabIndex = 302
        Me.txtMinLiftRadius.Text = "0.00"
        Me.txtMinLiftRadius.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRadius
        '
        Me.lblRadius.AutoSize = True
        Me.lblRadius.Location = New System.Drawing.Point(10, 25)
        Me.lblRadius.Name = "lblRadius"
        Me.lblRadius.Size = New System.Drawing.Size(75, 16)
        Me.lblRadius.TabIndex = 300
        Me.lblRadius.Text = "Lift Radius"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(206, 38)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(26, 24)
        Me.Label51.TabIndex = 325
        Me.Label51.Text = "m"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 16)
        Me.Label2.TabIndex = 149
        Me.Label2.Text = "Lift Height"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(206, 81)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(26, 24)
        Me.Label49.TabIndex = 324
        Me.Label49.Text = "m"
        '
        'txtHeightMax
        '
        Me.txtHeightMax.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeightMax.Location = New System.Drawing.Point(138, 109)
        Me.txtHeightMax.Name = "txtHeightMax"
        Me.txtHeightMax.Size = New System.Drawing.Size(68, 32)
        Me.txtHeightMax.TabIndex = 151
        Me.txtHeightMax.Text = "3.00"
        Me.txtHeightMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(206, 112)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(26, 24)
        Me.Label48.TabIndex = 323
        Me.Label48.Text = "m"
        '
        'txtHeightMin
        '
        Me.txtHeightMin.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeightMin.Location = New System.Drawing.Point(138, 78)
        Me.txtHeightMin.Name = "txtHeightMin"
        Me.txtHeightMin.Size = New System.Drawing.Size(68, 32)
        Me.txtHeightMin.TabIndex = 145
        Me.txtHeightMin.Text = "0.00"
        Me.txtHeightMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMax
        '
        Me.lblMax.AutoSize = True
        Me.lblMax.Location = New System.Drawing.Point(93, 118)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(35, 16)
        Me.lblMax.TabIndex = 153
        Me.lblMax.Text = "Max"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(93, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 16)
        Me.Label4.TabIndex = 152
        Me.Label4.Text = "Min"
        '
        'txtMaxLiftRadius
        '
        Me.txtMaxLiftRadius.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxLiftRadius.Location = New System.Drawing.Point(138, 35)
        Me.txtMaxLiftRadius.Name = "txtMaxLiftRadius"
        Me.txtMaxLiftRadius.Size = New System.Drawing.Size(68, 32)
        Me.txtMaxLiftRadius.TabIndex = 144
        Me.txtMaxLiftRadius.Text = "6.00"
        Me.txtMaxLiftRadius.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pnlLoad
        '
        Me.pnlLoad.BackColor = System.Drawing.SystemColors.Control
        Me.pnlLoad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLoad.Controls.Add(Me.txtPickLoad)
        Me.pnlLoad.Controls.Add(Me.btncop008)
        Me.pnlLoad.Controls.Add(Me.lblLoadToBeLiftedOrTargetLoad)
        Me.pnlLoad.Controls.Add(Me.lblTotalLoadOfLoadPanel)
        Me.pnlLoad.Controls.Add(Me.lblAttachmentWeight)
        Me.pnlLoad.Controls.Add(Me.lblTotalLoad)
        Me.pnlLoad.Controls.Add(Me.txtAttachLoad)
        Me.pnlLoad.Controls.Add(Me.Label9)
        Me.pnlLoad.Controls.Add(Me.lblLetterT_AttachLoad)
        Me.pnlLoad.Controls.Add(Me.lblLetterT_OfTotalLoad)
        Me.pnlLoad.Location = New System.Drawing.Point(363, 55)
        Me.pnlLoad.Name = "pnlLoad"
        Me.pnlLoad.Size = New System.Drawing.Size(235, 126)
        Me.pnlLoad.TabIndex = 374
        '
        'txtPickLoad
        '
        Me.txtPickLoad.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPickLoad.Location = New System.Drawing.Point(138, 4)
        Me.txtPickLoad.Name = "txtPickLoad"
        Me.txtPickLoad.Size = New System.Drawing.Size(68, 32)
        Me.txtPickLoad.TabIndex = 143
        Me.txtPickLoad.Text = "4.00"
        Me.txtPickLoad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btncop008
        '
        Me.btncop008.BackColor = System.Drawing.SystemColors.Control
        Me.btncop008.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btncop008.Location = New System.Drawing.Point(65, 42)
        Me.btncop008.Name = "btncop008"
        Me.btncop008.Size = New System.Drawing.Size(103, 58)
        Me.btncop008.TabIndex = 351
        Me.btncop008.Text = "COP0008 Calculator"
        Me.btncop008.UseVisualStyleBackColor = False
        '
        'lblLoadToBeLiftedOrTargetLoad
        '
        Me.lblLoadToBeLiftedOrTargetLoad.Location = New System.Drawing.Point(0, 13)
        Me.lblLoadToBeLiftedOrTargetLoad.Name = "lblLoadToBeLiftedOrTargetLoad"
        Me.lblLoadToBeLiftedOrTargetLoad.Size = New System.Drawing.Size(138, 16)
        Me.lblLoadToBeLiftedOrTargetLoad.TabIndex = 205
        Me.lblLoadToBeLiftedOrTargetLoad.Text = "Load to be Lifted"
        Me.lblLoadToBeLiftedOrTargetLoad.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalLoadOfLoadPanel
        '
        Me.lblTotalLoadOfLoadPanel.Location = New System.Drawing.Point(0, 99)
        Me.lblTotalLoadOfLoadPanel.Name = "lblTotalLoadOfLoadPanel"
        Me.lblTotalLoadOfLoadPanel.Size = New System.Drawing.Size(138, 16)
        Me.lblTotalLoadOfLoadPanel.TabIndex = 158
        Me.lblTotalLoadOfLoadPanel.Text = "TOTAL LOAD"
        Me.lblTotalLoadOfLoadPanel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAttachmentWeight
        '
        Me.lblAttachmentWeight.AutoSize = True
        Me.lblAttachmentWeight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAttachmentWeight.Location = New System.Drawing.Point(7, 51)
        Me.lblAttachmentWeight.Name = "lblAttachmentWeight"
        Me.lblAttachmentWeight.Size = New System.Drawing.Size(129, 16)
        Me.lblAttachmentWeight.TabIndex = 148
        Me.lblAttachmentWeight.Text = "Attachment Weight"
        '
        'lblTotalLoad
        '
        Me.lblTotalLoad.BackColor = System.Drawing.SystemColors.Window
        Me.lblTotalLoad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalLoad.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblTotalLoad.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalLoad.Location = New System.Drawing.Point(138, 89)
        Me.lblTotalLoad.Name = "lblTotalLoad"
        Me.lblTotalLoad.Size = New System.Drawing.Size(68, 32)
        Me.lblTotalLoad.TabIndex = 171
        Me.lblTotalLoad.Text = "4.50"
        Me.lblTotalLoad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAttachLoad
        '
        Me.txtAttachLoad.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAttachLoad.Location = New System.Drawing.Point(138, 42)
        Me.txtAttachLoad.Name = "txtAttachLoad"
        Me.txtAttachLoad.Size = New System.Drawing.Size(68, 32)
        Me.txtAttachLoad.TabIndex = 143
        Me.txtAttachLoad.Text = "0.50"
        Me.txtAttachLoad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(210, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 24)
        Me.Label9.TabIndex = 202
        Me.Label9.Text = "t"
        '
        'lblLetterT_AttachLoad
        '
        Me.lblLetterT_AttachLoad.AutoSize = True
        Me.lblLetterT_AttachLoad.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLetterT_AttachLoad.Location = New System.Drawing.Point(210, 45)
        Me.lblLetterT_AttachLoad.Name = "lblLetterT_AttachLoad"
        Me.lblLetterT_AttachLoad.Size = New System.Drawing.Size(16, 24)
        Me.lblLetterT_AttachLoad.TabIndex = 203
        Me.lblLetterT_AttachLoad.Text = "t"
        '
        'lblLetterT_OfTotalLoad
        '
        Me.lblLetterT_OfTotalLoad.AutoSize = True
        Me.lblLetterT_OfTotalLoad.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLetterT_OfTotalLoad.Location = New System.Drawing.Point(210, 93)
        Me.lblLetterT_OfTotalLoad.Name = "lblLetterT_OfTotalLoad"
        Me.lblLetterT_OfTotalLoad.Size = New System.Drawing.Size(16, 24)
        Me.lblLetterT_OfTotalLoad.TabIndex = 204
        Me.lblLetterT_OfTotalLoad.Text = "t"
        '
        'chkWallRight
        '
        Me.chkWallRight.AutoSize = True
        Me.chkWallRight.Location = New System.Drawing.Point(171, 4)
        Me.chkWallRight.Name = "chkWallRight"
        Me.chkWallRight.Size = New System.Drawing.Size(93, 20)
        Me.chkWallRight.TabIndex = 288
        Me.chkWallRight.Text = "Right Wall"
        Me.chkWallRight.UseVisualStyleBackColor = True
        '
        'chkWalLleft
        '
        Me.chkWalLleft.AutoSize = True
        Me.chkWalLleft.Location = New System.Drawing.Point(6, 4)
        Me.chkWalLleft.Name = "chkWalLleft"
        Me.chkWalLleft.Size = New System.Drawing.Size(84, 20)
        Me.chkWalLleft.TabIndex = 287
        Me.chkWalLleft.Text = "Left Wall"
        Me.chkWalLleft.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblLiftingOver)
        Me.Panel2.Controls.Add(Me.chkDoBothEndsOfMachine)
        Me.Panel2.Controls.Add(Me.btnToggleSlewRange)
        Me.Panel2.Controls.Add(Me.btnFullCircle)
        Me.Panel2.Controls.Add(Me.pnlLeftWallDistance)
        Me.Panel2.Controls.Add(Me.pnlLeftSlew)
        Me.Panel2.Controls.Add(Me.pnlRightWallDistance)
        Me.Panel2.Controls.Add(Me.pnlRightSlew)
        Me.Panel2.Location = New System.Drawing.Point(363, 499)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(235, 162)
        Me.Panel2.TabIndex = 371
        '
        'lblLiftingOver
        '
        Me.lblLiftingOver.BackColor = System.Drawing.SystemColors.Control
        Me.lblLiftingOver.Location = New System.Drawing.Point(2, 32)
        Me.lblLiftingOver.Name = "lblLiftingOver"
        Me.lblLiftingOver.Size = New System.Drawing.Size(225, 16)
        Me.lblLiftingOver.TabIndex = 378
        Me.lblLiftingOver.Text = "Lifting Over XXX"
        Me.lblLiftingOver.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkDoBothEndsOfMachine
        '
        Me.chkDoBothEndsOfMachine.AutoSize = True
        Me.chkDoBothEndsOfMachine.Location = New System.Drawing.Point(3, 9)
        Me.chkDoBothEndsOfMachine.Name = "chkDoBothEndsOfMachine"
        Me.chkDoBothEndsOfMachine.Size = New System.Drawing.Size(224, 20)
        Me.chkDoBothEndsOfMachine.TabIndex = 319
        Me.chkDoBothEndsOfMachine.Text = "Plan At Both Ends Of Machine?"
        Me.chkDoBothEndsOfMachine.UseVisualStyleBackColor = True
        '
        'btnToggleSlewRange
        '
        Me.btnToggleSlewRange.BackColor = System.Drawing.SystemColors.Control
        Me.btnToggleSlewRange.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnToggleSlewRange.Location = New System.Drawing.Point(7, 55)
        Me.btnToggleSlewRange.Name = "btnToggleSlewRange"
        Me.btnToggleSlewRange.Size = New System.Drawing.Size(100, 31)
        Me.btnToggleSlewRange.TabIndex = 315
        Me.btnToggleSlewRange.Tag = "False"
        Me.btnToggleSlewRange.Text = "Swap End"
        Me.btnToggleSlewRange.UseVisualStyleBackColor = False
        '
        'btnFullCircle
        '
        Me.btnFullCircle.BackColor = System.Drawing.SystemColors.Control
        Me.btnFullCircle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFullCircle.Location = New System.Drawing.Point(120, 55)
        Me.btnFullCircle.Name = "btnFullCircle"
        Me.btnFullCircle.Size = New System.Drawing.Size(100, 31)
        Me.btnFullCircle.TabIndex = 289
        Me.btnFullCircle.Text = "Full Circle"
        Me.btnFullCircle.UseVisualStyleBackColor = False
        '
        'pnlLeftWallDistance
        '
        Me.pnlLeftWallDistance.Controls.Add(Me.lblLeftWallLegend)
        Me.pnlLeftWallDistance.Controls.Add(Me.lblMetre)
        Me.pnlLeftWallDistance.Controls.Add(Me.txtLeftWallDistance)
        Me.pnlLeftWallDistance.Location = New System.Drawing.Point(6, 89)
        Me.pnlLeftWallDistance.Name = "pnlLeftWallDistance"
        Me.pnlLeftWallDistance.Size = New System.Drawing.Size(107, 58)
        Me.pnlLeftWallDistance.TabIndex = 318
        Me.pnlLeftWallDistance.Visible = False
        '
        'lblLeftWallLegend
        '
        Me.lblLeftWallLegend.Location = New System.Drawing.Point(8, 1)
        Me.lblLeftWallLegend.Name = "lblLeftWallLegend"
        Me.lblLeftWallLegend.Size = New System.Drawing.Size(99, 16)
        Me.lblLeftWallLegend.TabIndex = 336
        Me.lblLeftWallLegend.Text = "Left Wall"
        '
        'lblMetre
        '
        Me.lblMetre.AutoSize = True
        Me.lblMetre.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMetre.Location = New System.Drawing.Point(78, 26)
        Me.lblMetre.Name = "lblMetre"
        Me.lblMetre.Size = New System.Drawing.Size(26, 24)
        Me.lblMetre.TabIndex = 335
        Me.lblMetre.Text = "m"
        '
        'txtLeftWallDistance
        '
        Me.txtLeftWallDistance.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeftWallDistance.Location = New System.Drawing.Point(9, 18)
        Me.txtLeftWallDistance.Name = "txtLeftWallDistance"
        Me.txtLeftWallDistance.Size = New System.Drawing.Size(68, 32)
        Me.txtLeftWallDistance.TabIndex = 308
        Me.txtLeftWallDistance.Text = "--.--"
        Me.txtLeftWallDistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtLeftWallDistance, "Wall distance from centre line Left, in metres")
        '
        'pnlLeftSlew
        '
        Me.pnlLeftSlew.Controls.Add(Me.lblMinLeftSlew)
        Me.pnlLeftSlew.Controls.Add(Me.Label31)
        Me.pnlLeftSlew.Controls.Add(Me.txtSlewMinLeft)
        Me.pnlLeftSlew.Location = New System.Drawing.Point(6, 89)
        Me.pnlLeftSlew.Name = "pnlLeftSlew"
        Me.pnlLeftSlew.Size = New System.Drawing.Size(107, 58)
        Me.pnlLeftSlew.TabIndex = 337
        '
        'lblMinLeftSlew
        '
        Me.lblMinLeftSlew.AutoSize = True
        Me.lblMinLeftSlew.Location = New System.Drawing.Point(8, 1)
        Me.lblMinLeftSlew.Name = "lblMinLeftSlew"
        Me.lblMinLeftSlew.Size = New System.Drawing.Size(67, 16)
        Me.lblMinLeftSlew.TabIndex = 188
        Me.lblMinLeftSlew.Text = "Min Slew"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(78, 23)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(18, 24)
        Me.Label31.TabIndex = 211
        Me.Label31.Text = "°"
        '
        'txtSlewMinLeft
        '
        Me.txtSlewMinLeft.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSlewMinLeft.Location = New System.Drawing.Point(9, 18)
        Me.txtSlewMinLeft.Name = "txtSlewMinLeft"
        Me.txtSlewMinLeft.Size = New System.Drawing.Size(68, 32)
        Me.txtSlewMinLeft.TabIndex = 187
        Me.txtSlewMinLeft.Text = "135"
        Me.txtSlewMinLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtSlewMinLeft, "Left slew angle, in degrees""")
        '
        'pnlRightWallDistance
        '
        Me.pnlRightWallDistance.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRightWallDistance.Controls.Add(Me.Label3)
        Me.pnlRightWallDistance.Controls.Add(Me.lblRightWallLegend)
        Me.pnlRightWallDistance.Controls.Add(Me.txtRightWallDistance)
        Me.pnlRightWallDistance.Location = New System.Drawing.Point(121, 89)
        Me.pnlRightWallDistance.Name = "pnlRightWallDistance"
        Me.pnlRightWallDistance.Size = New System.Drawing.Size(107, 58)
        Me.pnlRightWallDistance.TabIndex = 319
        Me.pnlRightWallDistance.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(79, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 24)
        Me.Label3.TabIndex = 336
        Me.Label3.Text = "m"
        '
        'lblRightWallLegend
        '
        Me.lblRightWallLegend.Location = New System.Drawing.Point(8, 1)
        Me.lblRightWallLegend.Name = "lblRightWallLegend"
        Me.lblRightWallLegend.Size = New System.Drawing.Size(99, 16)
        Me.lblRightWallLegend.TabIndex = 307
        Me.lblRightWallLegend.Text = "Right Wall"
        '
        'txtRightWallDistance
        '
        Me.txtRightWallDistance.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRightWallDistance.Location = New System.Drawing.Point(11, 19)
        Me.txtRightWallDistance.Name = "txtRightWallDistance"
        Me.txtRightWallDistance.Size = New System.Drawing.Size(68, 32)
        Me.txtRightWallDistance.TabIndex = 303
        Me.txtRightWallDistance.Text = "--.--"
        Me.txtRightWallDistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtRightWallDistance, "Wall distance from centre line Right, in metres")
        '
        'pnlRightSlew
        '
        Me.pnlRightSlew.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRightSlew.Controls.Add(Me.lblMaxRightSlew)
        Me.pnlRightSlew.Controls.Add(Me.Label30)
        Me.pnlRightSlew.Controls.Add(Me.txtSlewMaxRight)
        Me.pnlRightSlew.Location = New System.Drawing.Point(121, 89)
        Me.pnlRightSlew.Name = "pnlRightSlew"
        Me.pnlRightSlew.Size = New System.Drawing.Size(107, 58)
        Me.pnlRightSlew.TabIndex = 377
        '
        'lblMaxRightSlew
        '
        Me.lblMaxRightSlew.AutoSize = True
        Me.lblMaxRightSlew.Location = New System.Drawing.Point(8, 1)
        Me.lblMaxRightSlew.Name = "lblMaxRightSlew"
        Me.lblMaxRightSlew.Size = New System.Drawing.Size(71, 16)
        Me.lblMaxRightSlew.TabIndex = 189
        Me.lblMaxRightSlew.Text = "Max Slew"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(81, 24)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(18, 24)
        Me.Label30.TabIndex = 210
        Me.Label30.Text = "°"
        '
        'txtSlewMaxRight
        '
        Me.txtSlewMaxRight.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSlewMaxRight.Location = New System.Drawing.Point(11, 19)
        Me.txtSlewMaxRight.Name = "txtSlewMaxRight"
        Me.txtSlewMaxRight.Size = New System.Drawing.Size(68, 32)
        Me.txtSlewMaxRight.TabIndex = 141
        Me.txtSlewMaxRight.Text = "225"
        Me.txtSlewMaxRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtSlewMaxRight, "Right slew angle, in degrees""")
        '
        'pnlGrad
        '
        Me.pnlGrad.BackColor = System.Drawing.SystemColors.Control
        Me.pnlGrad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGrad.Controls.Add(Me.Label56)
        Me.pnlGrad.Controls.Add(Me.Label54)
        Me.pnlGrad.Controls.Add(Me.Label52)
        Me.pnlGrad.Controls.Add(Me.pnlGradType)
        Me.pnlGrad.Controls.Add(Me.txtGrad)
        Me.pnlGrad.Controls.Add(Me.btnGradDn)
        Me.pnlGrad.Controls.Add(Me.Label23)
        Me.pnlGrad.Controls.Add(Me.btnGradUD)
        Me.pnlGrad.Controls.Add(Me.btnGradUp)
        Me.pnlGrad.Controls.Add(Me.PictureBox2)
        Me.pnlGrad.Location = New System.Drawing.Point(12, 393)
        Me.pnlGrad.Name = "pnlGrad"
        Me.pnlGrad.Size = New System.Drawing.Size(345, 265)
        Me.pnlGrad.TabIndex = 357
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(247, 79)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(32, 16)
        Me.Label56.TabIndex = 336
        Me.Label56.Text = "End"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(220, 168)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(84, 16)
        Me.Label54.TabIndex = 334
        Me.Label54.Text = "Pivot / Float"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(220, 62)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(84, 16)
        Me.Label52.TabIndex = 333
        Me.Label52.Text = "Pivot / Float"
        '
        'pnlGradType
        '
        Me.pnlGradType.BackColor = System.Drawing.SystemColors.Control
        Me.pnlGradType.Controls.Add(Me.btnBrit)
        Me.pnlGradType.Controls.Add(Me.btnPerCent)
        Me.pnlGradType.Location = New System.Drawing.Point(5, 136)
        Me.pnlGradType.Name = "pnlGradType"
        Me.pnlGradType.Size = New System.Drawing.Size(106, 28)
        Me.pnlGradType.TabIndex = 224
        '
        'btnBrit
        '
        Me.btnBrit.AutoSize = True
        Me.btnBrit.BackColor = System.Drawing.SystemColors.Control
        Me.btnBrit.Checked = True
        Me.btnBrit.Location = New System.Drawing.Point(3, 4)
        Me.btnBrit.Name = "btnBrit"
        Me.btnBrit.Size = New System.Drawing.Size(61, 20)
        Me.btnBrit.TabIndex = 16
        Me.btnBrit.TabStop = True
        Me.btnBrit.Text = "1:xxx"
        Me.btnBrit.UseVisualStyleBackColor = False
        '
        'btnPerCent
        '
        Me.btnPerCent.AutoSize = True
        Me.btnPerCent.BackColor = System.Drawing.SystemColors.Control
        Me.btnPerCent.Location = New System.Drawing.Point(67, 4)
        Me.btnPerCent.Name = "btnPerCent"
        Me.btnPerCent.Size = New System.Drawing.Size(36, 20)
        Me.btnPerCent.TabIndex = 15
        Me.btnPerCent.Text = "%"
        Me.btnPerCent.UseVisualStyleBackColor = False
        '
        'txtGrad
        '
        Me.txtGrad.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrad.Location = New System.Drawing.Point(16, 104)
        Me.txtGrad.Name = "txtGrad"
        Me.txtGrad.Size = New System.Drawing.Size(68, 32)
        Me.txtGrad.TabIndex = 143
        Me.txtGrad.Text = "25"
        '
        'btnGradDn
        '
        Me.btnGradDn.AutoSize = True
        Me.btnGradDn.BackColor = System.Drawing.SystemColors.Control
        Me.btnGradDn.Checked = True
        Me.btnGradDn.Location = New System.Drawing.Point(8, 48)
        Me.btnGradDn.Name = "btnGradDn"
        Me.btnGradDn.Size = New System.Drawing.Size(75, 20)
        Me.btnGradDn.TabIndex = 14
        Me.btnGradDn.TabStop = True
        Me.btnGradDn.Text = "  DOWN"
        Me.btnGradDn.UseVisualStyleBackColor = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(10, 12)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(93, 19)
        Me.Label23.TabIndex = 148
        Me.Label23.Text = "GRADIENT"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnGradUD
        '
        Me.btnGradUD.AutoSize = True
        Me.btnGradUD.BackColor = System.Drawing.SystemColors.Control
        Me.btnGradUD.Location = New System.Drawing.Point(8, 239)
        Me.btnGradUD.Name = "btnGradUD"
        Me.btnGradUD.Size = New System.Drawing.Size(194, 20)
        Me.btnGradUD.TabIndex = 149
        Me.btnGradUD.Text = "  UNSPECIFIED DIRECTION"
        Me.btnGradUD.UseVisualStyleBackColor = False
        '
        'btnGradUp
        '
        Me.btnGradUp.AutoSize = True
        Me.btnGradUp.BackColor = System.Drawing.SystemColors.Control
        Me.btnGradUp.Location = New System.Drawing.Point(8, 188)
        Me.btnGradUp.Name = "btnGradUp"
        Me.btnGradUp.Size = New System.Drawing.Size(52, 20)
        Me.btnGradUp.TabIndex = 13
        Me.btnGradUp.Text = "  UP"
        Me.btnGradUp.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(103, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(222, 225)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 175
        Me.PictureBox2.TabStop = False
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.SystemColors.Control
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.radStandardDipper)
        Me.Panel10.Controls.Add(Me.chkJib)
        Me.Panel10.Controls.Add(Me.radAltDip)
        Me.Panel10.Location = New System.Drawing.Point(12, 54)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(345, 26)
        Me.Panel10.TabIndex = 368
        '
        'radStandardDipper
        '
        Me.radStandardDipper.AutoSize = True
        Me.radStandardDipper.BackColor = System.Drawing.SystemColors.Control
        Me.radStandardDipper.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radStandardDipper.Location = New System.Drawing.Point(3, 3)
        Me.radStandardDipper.Name = "radStandardDipper"
        Me.radStandardDipper.Size = New System.Drawing.Size(82, 20)
        Me.radStandardDipper.TabIndex = 285
        Me.radStandardDipper.Text = "NORMAL"
        Me.radStandardDipper.UseVisualStyleBackColor = False
        '
        'chkJib
        '
        Me.chkJib.AutoSize = True
        Me.chkJib.BackColor = System.Drawing.SystemColors.Control
        Me.chkJib.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkJib.Location = New System.Drawing.Point(246, 2)
        Me.chkJib.Name = "radJib"
        Me.chkJib.Size = New System.Drawing.Size(46, 20)
        Me.chkJib.TabIndex = 284
        Me.chkJib.Text = "JIB"
        Me.chkJib.UseVisualStyleBackColor = False
        '
        'radAltDip
        '
        Me.radAltDip.AutoSize = True
        Me.radAltDip.BackColor = System.Drawing.SystemColors.Control
        Me.radAltDip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radAltDip.Location = New System.Drawing.Point(139, 2)
        Me.radAltDip.Name = "radAltDip"
        Me.radAltDip.Size = New System.Drawing.Size(50, 20)
        Me.radAltDip.TabIndex = 253
        Me.radAltDip.Text = "ALT"
        Me.radAltDip.UseVisualStyleBackColor = False
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.SystemColors.Control
        Me.Panel14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel14.Controls.Add(Me.btnRailUse)
        Me.Panel14.Controls.Add(Me.btnRoadUse)
        Me.Panel14.Controls.Add(Me.chkLoRail)
        Me.Panel14.Controls.Add(Me.btnLULUse)
        Me.Panel14.Location = New System.Drawing.Point(12, 29)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(345, 26)
        Me.Panel14.TabIndex = 367
        '
        'btnRailUse
        '
        Me.btnRailUse.AutoSize = True
        Me.btnRailUse.BackColor = System.Drawing.SystemColors.Control
        Me.btnRailUse.Checked = True
        Me.btnRailUse.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRailUse.Location = New System.Drawing.Point(74, 2)
        Me.btnRailUse.Name = "btnRailUse"
        Me.btnRailUse.Size = New System.Drawing.Size(56, 20)
        Me.btnRailUse.TabIndex = 11
        Me.btnRailUse.TabStop = True
        Me.btnRailUse.Text = "RAIL"
        Me.btnRailUse.UseVisualStyleBackColor = False
        '
        'btnRoadUse
        '
        Me.btnRoadUse.AutoSize = True
        Me.btnRoadUse.BackColor = System.Drawing.SystemColors.Control
        Me.btnRoadUse.Location = New System.Drawing.Point(3, 2)
        Me.btnRoadUse.Name = "btnRoadUse"
        Me.btnRoadUse.Size = New System.Drawing.Size(63, 20)
        Me.btnRoadUse.TabIndex = 13
        Me.btnRoadUse.Text = "ROAD"
        Me.btnRoadUse.UseVisualStyleBackColor = False
        '
        'chkLoRail
        '
        Me.chkLoRail.AutoSize = True
        Me.chkLoRail.BackColor = System.Drawing.SystemColors.Control
        Me.chkLoRail.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLoRail.Location = New System.Drawing.Point(246, 4)
        Me.chkLoRail.Name = "chkLoRail"
        Me.chkLoRail.Size = New System.Drawing.Size(71, 19)
        Me.chkLoRail.TabIndex = 249
        Me.chkLoRail.Text = "LO RAIL"
        Me.chkLoRail.UseVisualStyleBackColor = False
        '
        'btnLULUse
        '
        Me.btnLULUse.AutoSize = True
        Me.btnLULUse.BackColor = System.Drawing.SystemColors.Control
        Me.btnLULUse.Location = New System.Drawing.Point(139, 2)
        Me.btnLULUse.Name = "btnLULUse"
        Me.btnLULUse.Size = New System.Drawing.Size(51, 20)
        Me.btnLULUse.TabIndex = 12
        Me.btnLULUse.Text = "LUL"
        Me.btnLULUse.UseVisualStyleBackColor = False
        '
        'pnlExt
        '
        Me.pnlExt.BackColor = System.Drawing.SystemColors.Control
        Me.pnlExt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlExt.Controls.Add(Me.pnlTeleDippOut)
        Me.pnlExt.Controls.Add(Me.lblExt)
        Me.pnlExt.Controls.Add(Me.chkRet)
        Me.pnlExt.Controls.Add(Me.chkExt)
        Me.pnlExt.Location = New System.Drawing.Point(363, 244)
        Me.pnlExt.Name = "pnlExt"
        Me.pnlExt.Size = New System.Drawing.Size(235, 61)
        Me.pnlExt.TabIndex = 366
        '
        'pnlTeleDippOut
        '
        Me.pnlTeleDippOut.Controls.Add(Me.Label53)
        Me.pnlTeleDippOut.Controls.Add(Me.txtExtention)
        Me.pnlTeleDippOut.Controls.Add(Me.lblExtBy)
        Me.pnlTeleDippOut.Location = New System.Drawing.Point(7, 31)
        Me.pnlTeleDippOut.Name = "pnlTeleDippOut"
        Me.pnlTeleDippOut.Size = New System.Drawing.Size(200, 24)
        Me.pnlTeleDippOut.TabIndex = 264
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(156, 4)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(32, 16)
        Me.Label53.TabIndex = 261
        Me.Label53.Text = "mm"
        '
        'txtExtention
        '
        Me.txtExtention.Location = New System.Drawing.Point(112, 1)
        Me.txtExtention.Name = "txtExtention"
        Me.txtExtention.Size = New System.Drawing.Size(40, 22)
        Me.txtExtention.TabIndex = 260
        Me.txtExtention.Text = "1000"
        Me.txtExtention.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblExtBy
        '
        Me.lblExtBy.AutoSize = True
        Me.lblExtBy.Location = New System.Drawing.Point(24, 4)
        Me.lblExtBy.Name = "lblExtBy"
        Me.lblExtBy.Size = New System.Drawing.Size(87, 16)
        Me.lblExtBy.TabIndex = 262
        Me.lblExtBy.Text = "extended by"
        '
        'lblExt
        '
        Me.lblExt.AutoSize = True
        Me.lblExt.Location = New System.Drawing.Point(8, 10)
        Me.lblExt.Name = "lblExt"
        Me.lblExt.Size = New System.Drawing.Size(82, 16)
        Me.lblExt.TabIndex = 156
        Me.lblExt.Text = "EXTENSION"
        '
        'chkRet
        '
        Me.chkRet.AutoSize = True
        Me.chkRet.BackColor = System.Drawing.SystemColors.Control
        Me.chkRet.Checked = True
        Me.chkRet.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRet.Location = New System.Drawing.Point(104, 8)
        Me.chkRet.Name = "chkRet"
        Me.chkRet.Size = New System.Drawing.Size(51, 20)
        Me.chkRet.TabIndex = 154
        Me.chkRet.TabStop = True
        Me.chkRet.Text = "RET"
        Me.chkRet.UseVisualStyleBackColor = False
        '
        'chkExt
        '
        Me.chkExt.AutoSize = True
        Me.chkExt.BackColor = System.Drawing.SystemColors.Control
        Me.chkExt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExt.Location = New System.Drawing.Point(166, 8)
        Me.chkExt.Name = "chkExt"
        Me.chkExt.Size = New System.Drawing.Size(51, 20)
        Me.chkExt.TabIndex = 155
        Me.chkExt.Text = "EXT"
        Me.chkExt.UseVisualStyleBackColor = False
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.SystemColors.Control
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.chkQH)
        Me.Panel8.Controls.Add(Me.chkALP2)
        Me.Panel8.Controls.Add(Me.chkBP)
        Me.Panel8.Controls.Add(Me.chkALP1)
        Me.Panel8.Controls.Add(Me.Label39)
        Me.Panel8.Controls.Add(Me.lblJib)
        Me.Panel8.Location = New System.Drawing.Point(363, 182)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(235, 61)
        Me.Panel8.TabIndex = 365
        '
        'chkQH
        '
        Me.chkQH.AutoSize = True
        Me.chkQH.BackColor = System.Drawing.SystemColors.Control
        Me.chkQH.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkQH.Location = New System.Drawing.Point(104, 29)
        Me.chkQH.Name = "chkQH"
        Me.chkQH.Size = New System.Drawing.Size(45, 20)
        Me.chkQH.TabIndex = 153
        Me.chkQH.Text = "QH"
        Me.chkQH.UseVisualStyleBackColor = False
        '
        'chkALP2
        '
        Me.chkALP2.AutoSize = True
        Me.chkALP2.BackColor = System.Drawing.SystemColors.Control
        Me.chkALP2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkALP2.Location = New System.Drawing.Point(166, 29)
        Me.chkALP2.Name = "chkALP2"
        Me.chkALP2.Size = New System.Drawing.Size(59, 20)
        Me.chkALP2.TabIndex = 154
        Me.chkALP2.Text = "ALP2"
        Me.chkALP2.UseVisualStyleBackColor = False
        '
        'chkBP
        '
        Me.chkBP.AutoSize = True
        Me.chkBP.BackColor = System.Drawing.SystemColors.Control
        Me.chkBP.Checked = True
        Me.chkBP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBP.ForeColor = System.Drawing.Color.Black
        Me.chkBP.Location = New System.Drawing.Point(104, 8)
        Me.chkBP.Name = "chkBP"
        Me.chkBP.Size = New System.Drawing.Size(44, 20)
        Me.chkBP.TabIndex = 152
        Me.chkBP.TabStop = True
        Me.chkBP.Text = "BP"
        Me.chkBP.UseVisualStyleBackColor = False
        '
        'chkALP1
        '
        Me.chkALP1.AutoSize = True
        Me.chkALP1.BackColor = System.Drawing.SystemColors.Control
        Me.chkALP1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkALP1.Location = New System.Drawing.Point(166, 8)
        Me.chkALP1.Name = "chkALP1"
        Me.chkALP1.Size = New System.Drawing.Size(59, 20)
        Me.chkALP1.TabIndex = 151
        Me.chkALP1.Text = "ALP1"
        Me.chkALP1.UseVisualStyleBackColor = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(8, 10)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(80, 16)
        Me.Label39.TabIndex = 150
        Me.Label39.Text = "LIFT POINT"
        '
        'lblJib
        '
        Me.lblJib.AutoSize = True
        Me.lblJib.Location = New System.Drawing.Point(106, 10)
        Me.lblJib.Name = "lblJib"
        Me.lblJib.Size = New System.Drawing.Size(111, 16)
        Me.lblJib.TabIndex = 283
        Me.lblJib.Text = "JIB / Rhino Horn"
        Me.lblJib.Visible = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(363, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(235, 19)
        Me.Label10.TabIndex = 362
        Me.Label10.Text = "LIFT DETAIL"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(345, 19)
        Me.Label5.TabIndex = 360
        Me.Label5.Text = "CONFIGURE MACHINE"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlCant
        '
        Me.pnlCant.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCant.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCant.Controls.Add(Me.btnCantDn)
        Me.pnlCant.Controls.Add(Me.picUpDnCant)
        Me.pnlCant.Controls.Add(Me.btnCantUD)
        Me.pnlCant.Controls.Add(Me.Label6)
        Me.pnlCant.Controls.Add(Me.txtCant)
        Me.pnlCant.Controls.Add(Me.btnCantUp)
        Me.pnlCant.Location = New System.Drawing.Point(12, 129)
        Me.pnlCant.Name = "pnlCant"
        Me.pnlCant.Size = New System.Drawing.Size(345, 265)
        Me.pnlCant.TabIndex = 356
        '
        'btnCantDn
        '
        Me.btnCantDn.AutoSize = True
        Me.btnCantDn.BackColor = System.Drawing.SystemColors.Control
        Me.btnCantDn.Checked = True
        Me.btnCantDn.Location = New System.Drawing.Point(8, 60)
        Me.btnCantDn.Name = "btnCantDn"
        Me.btnCantDn.Size = New System.Drawing.Size(75, 20)
        Me.btnCantDn.TabIndex = 14
        Me.btnCantDn.TabStop = True
        Me.btnCantDn.Text = "  DOWN"
        Me.btnCantDn.UseVisualStyleBackColor = False
        '
        'picUpDnCant
        '
        Me.picUpDnCant.Image = CType(resources.GetObject("picUpDnCant.Image"), System.Drawing.Image)
        Me.picUpDnCant.Location = New System.Drawing.Point(103, 14)
        Me.picUpDnCant.Name = "picUpDnCant"
        Me.picUpDnCant.Size = New System.Drawing.Size(206, 220)
        Me.picUpDnCant.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picUpDnCant.TabIndex = 174
        Me.picUpDnCant.TabStop = False
        '
        'btnCantUD
        '
        Me.btnCantUD.AutoSize = True
        Me.btnCantUD.BackColor = System.Drawing.SystemColors.Control
        Me.btnCantUD.Location = New System.Drawing.Point(8, 236)
        Me.btnCantUD.Name = "btnCantUD"
        Me.btnCantUD.Size = New System.Drawing.Size(194, 20)
        Me.btnCantUD.TabIndex = 148
        Me.btnCantUD.Text = "  UNSPECIFIED DIRECTION"
        Me.btnCantUD.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(14, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 19)
        Me.Label6.TabIndex = 147
        Me.Label6.Text = "CANT"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtCant
        '
        Me.txtCant.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCant.Location = New System.Drawing.Point(12, 114)
        Me.txtCant.Name = "txtCant"
        Me.txtCant.Size = New System.Drawing.Size(68, 32)
        Me.txtCant.TabIndex = 143
        Me.txtCant.Text = "150"
        '
        'btnCantUp
        '
        Me.btnCantUp.AutoSize = True
        Me.btnCantUp.BackColor = System.Drawing.SystemColors.Control
        Me.btnCantUp.Location = New System.Drawing.Point(8, 180)
        Me.btnCantUp.Name = "btnCantUp"
        Me.btnCantUp.Size = New System.Drawing.Size(52, 20)
        Me.btnCantUp.TabIndex = 13
        Me.btnCantUp.Text = "  UP"
        Me.btnCantUp.UseVisualStyleBackColor = False
        '
        'pnlRoad
        '
        Me.pnlRoad.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRoad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRoad.Controls.Add(Me.picRoads)
        Me.pnlRoad.Controls.Add(Me.Label33)
        Me.pnlRoad.Controls.Add(Me.Label21)
        Me.pnlRoad.Location = New System.Drawing.Point(12, 129)
        Me.pnlRoad.Name = "pnlRoad"
        Me.pnlRoad.Size = New System.Drawing.Size(345, 265)
        Me.pnlRoad.TabIndex = 364
        '
        'picRoads
        '
        Me.picRoads.BackColor = System.Drawing.SystemColors.ControlDark
        Me.picRoads.Image = CType(resources.GetObject("picRoads.Image"), System.Drawing.Image)
        Me.picRoads.Location = New System.Drawing.Point(32, 84)
        Me.picRoads.Name = "picRoads"
        Me.picRoads.Size = New System.Drawing.Size(232, 98)
        Me.picRoads.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picRoads.TabIndex = 224
        Me.picRoads.TabStop = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(124, 244)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(49, 16)
        Me.Label33.TabIndex = 149
        Me.Label33.Text = "LEVEL"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(14, 18)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 19)
        Me.Label21.TabIndex = 147
        Me.Label21.Text = "ROAD"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.chkAxleLockFront)
        Me.Panel3.Controls.Add(Me.chkStabiliser)
        Me.Panel3.Controls.Add(Me.chkCwtOut)
        Me.Panel3.Controls.Add(Me.chkAxleLockRear)
        Me.Panel3.Location = New System.Drawing.Point(12, 79)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(345, 47)
        Me.Panel3.TabIndex = 372
        '
        'chkAxleLockFront
        '
        Me.chkAxleLockFront.AutoSize = True
        Me.chkAxleLockFront.BackColor = System.Drawing.SystemColors.Control
        Me.chkAxleLockFront.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAxleLockFront.Location = New System.Drawing.Point(3, 2)
        Me.chkAxleLockFront.Name = "chkAxleLockFront"
        Me.chkAxleLockFront.Size = New System.Drawing.Size(177, 19)
        Me.chkAxleLockFront.TabIndex = 14
        Me.chkAxleLockFront.Text = "Front Axle Unlocked ( Rail )"
        Me.chkAxleLockFront.UseVisualStyleBackColor = False
        '
        'chkStabiliser
        '
        Me.chkStabiliser.AutoSize = True
        Me.chkStabiliser.BackColor = System.Drawing.SystemColors.Control
        Me.chkStabiliser.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStabiliser.Location = New System.Drawing.Point(170, 2)
        Me.chkStabiliser.Name = "chkStabiliser"
        Me.chkStabiliser.Size = New System.Drawing.Size(166, 19)
        Me.chkStabiliser.TabIndex = 166
        Me.chkStabiliser.Text = "Stabs / Extending Tracks"
        Me.chkStabiliser.UseVisualStyleBackColor = False
        '
        'chkCwtOut
        '
        Me.chkCwtOut.AutoSize = True
        Me.chkCwtOut.BackColor = System.Drawing.SystemColors.Control
        Me.chkCwtOut.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCwtOut.Location = New System.Drawing.Point(170, 24)
        Me.chkCwtOut.Name = "chkCwtOut"
        Me.chkCwtOut.Size = New System.Drawing.Size(168, 19)
        Me.chkCwtOut.TabIndex = 251
        Me.chkCwtOut.Text = "Counterweight Retracted"
        Me.chkCwtOut.UseVisualStyleBackColor = False
        '
        'chkAxleLockRear
        '
        Me.chkAxleLockRear.AutoSize = True
        Me.chkAxleLockRear.BackColor = System.Drawing.SystemColors.Control
        Me.chkAxleLockRear.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAxleLockRear.Location = New System.Drawing.Point(3, 24)
        Me.chkAxleLockRear.Name = "chkAxleLockRear"
        Me.chkAxleLockRear.Size = New System.Drawing.Size(175, 19)
        Me.chkAxleLockRear.TabIndex = 14
        Me.chkAxleLockRear.Text = "Rear Axle Unlocked ( Rail )"
        Me.chkAxleLockRear.UseVisualStyleBackColor = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.Control
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.chkRightDistanceToHook)
        Me.Panel6.Controls.Add(Me.chkLeftDistanceToHook)
        Me.Panel6.Controls.Add(Me.chkWalLleft)
        Me.Panel6.Controls.Add(Me.chkWallRight)
        Me.Panel6.Location = New System.Drawing.Point(12, 659)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(345, 56)
        Me.Panel6.TabIndex = 376
        '
        'chkRightDistanceToHook
        '
        Me.chkRightDistanceToHook.AutoSize = True
        Me.chkRightDistanceToHook.Location = New System.Drawing.Point(171, 28)
        Me.chkRightDistanceToHook.Name = "chkRightDistanceToHook"
        Me.chkRightDistanceToHook.Size = New System.Drawing.Size(173, 20)
        Me.chkRightDistanceToHook.TabIndex = 290
        Me.chkRightDistanceToHook.Text = "Right Distance To Hook"
        Me.chkRightDistanceToHook.UseVisualStyleBackColor = True
        '
        'chkLeftDistanceToHook
        '
        Me.chkLeftDistanceToHook.AutoSize = True
        Me.chkLeftDistanceToHook.Location = New System.Drawing.Point(6, 28)
        Me.chkLeftDistanceToHook.Name = "chkLeftDistanceToHook"
        Me.chkLeftDistanceToHook.Size = New System.Drawing.Size(164, 20)
        Me.chkLeftDistanceToHook.TabIndex = 289
        Me.chkLeftDistanceToHook.Text = "Left Distance To Hook"
        Me.chkLeftDistanceToHook.UseVisualStyleBackColor = True
        '
        'CtlMainFormInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.pnlLiftRadiusAndHeight)
        Me.Controls.Add(Me.pnlLoad)
        Me.Controls.Add(Me.pnlGrad)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.Panel14)
        Me.Controls.Add(Me.pnlExt)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.pnlCant)
        Me.Controls.Add(Me.pnlRoad)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "CtlMainFormInput"
        Me.Size = New System.Drawing.Size(610, 719)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.pnlLiftRadiusAndHeight.ResumeLayout(False)
        Me.pnlLiftRadiusAndHeight.PerformLayout()
        Me.pnlLoad.ResumeLayout(False)
        Me.pnlLoad.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlLeftWallDistance.ResumeLayout(False)
        Me.pnlLeftWallDistance.PerformLayout()
        Me.pnlLeftSlew.ResumeLayout(False)
        Me.pnlLeftSlew.PerformLayout()
        Me.pnlRightWallDistance.ResumeLayout(False)
        Me.pnlRightWallDistance.PerformLayout()
        Me.pnlRightSlew.ResumeLayout(False)
        Me.pnlRightSlew.PerformLayout()
        Me.pnlGrad.ResumeLayout(False)
        Me.pnlGrad.PerformLayout()
        Me.pnlGradType.ResumeLayout(False)
        Me.pnlGradType.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.pnlExt.ResumeLayout(False)
        Me.pnlExt.PerformLayout()
        Me.pnlTeleDippOut.ResumeLayout(False)
        Me.pnlTeleDippOut.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.pnlCant.ResumeLayout(False)
        Me.pnlCant.PerformLayout()
        CType(Me.picUpDnCant, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRoad.ResumeLayout(False)
        Me.pnlRoad.PerformLayout()
        CType(Me.picRoads, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
