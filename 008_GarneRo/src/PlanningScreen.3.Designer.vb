Partial Class PlanningScreen
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PlanningScreen))
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.txtStub = New System.Windows.Forms.TextBox()
        Me.lblStub = New System.Windows.Forms.Label()
        Me.txtDipp = New System.Windows.Forms.TextBox()
        Me.lblDipp = New System.Windows.Forms.Label()
        Me.txtFore = New System.Windows.Forms.TextBox()
        Me.lblFore = New System.Windows.Forms.Label()
        Me.lblSafeArcs = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.lblMinRatedCapacity = New System.Windows.Forms.Label()
        Me.pnlArcs = New System.Windows.Forms.Panel()
        Me.lblInfo2 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtSafeArcs = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnClipText = New System.Windows.Forms.Button()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.lblBackstabCondition = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblNoLiftAvailable = New System.Windows.Forms.Label()
        Me.lblBackRestrict = New System.Windows.Forms.Label()
        Me.lblMaxHeight = New System.Windows.Forms.Label()
        Me.picOrient = New System.Windows.Forms.PictureBox()
        Me.btnClipImage = New System.Windows.Forms.Button()
        Me.lblHeightRestrict = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.lblArcBot = New System.Windows.Forms.Label()
        Me.picAxleFrontLocked = New System.Windows.Forms.PictureBox()
        Me.lblCant = New System.Windows.Forms.Label()
        Me.picDoubleArrow = New System.Windows.Forms.PictureBox()
        Me.lblArcTop = New System.Windows.Forms.Label()
        Me.lblUpGrad = New System.Windows.Forms.Label()
        Me.picAxleFrontUnLocked = New System.Windows.Forms.PictureBox()
        Me.pnlDownMask = New System.Windows.Forms.Panel()
        Me.pnlUpMask = New System.Windows.Forms.Panel()
        Me.LblMachine = New System.Windows.Forms.Label()
        Me.LblModel = New System.Windows.Forms.Label()
        Me.LblSerNo = New System.Windows.Forms.Label()
        Me.pnlExtra = New System.Windows.Forms.Panel()
        Me.lblMaxArmHeight = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtGrad2 = New System.Windows.Forms.TextBox()
        Me.Cant = New System.Windows.Forms.Label()
        Me.txtCant2 = New System.Windows.Forms.TextBox()
        Me.LblJibText = New System.Windows.Forms.Label()
        Me.txtJib = New System.Windows.Forms.TextBox()
        Me.lblcalcount = New System.Windows.Forms.Label()
        Me.txtCalcount = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtRad = New System.Windows.Forms.TextBox()
        Me.txtHgt = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSlew = New System.Windows.Forms.TextBox()
        Me.PowerUpTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picNORVINIXLogo = New System.Windows.Forms.PictureBox()
        Me.txtinfo = New System.Windows.Forms.TextBox()
        Me.BtnGetMaxHeight = New System.Windows.Forms.Button()
        Me.BtnGetMaxRadius = New System.Windows.Forms.Button()
        Me.lblLiftOk = New System.Windows.Forms.Label()
        Me.LblNotOk = New System.Windows.Forms.Label()
        Me.lblRailGauge = New System.Windows.Forms.Label()
        Me.picRailGauge = New System.Windows.Forms.PictureBox()
        Me.picAxleRearUnLocked = New System.Windows.Forms.PictureBox()
        Me.picAxleRearLocked = New System.Windows.Forms.PictureBox()
        Me.picStabiliserYellow = New System.Windows.Forms.PictureBox()
        Me.PnlMaxValues = New System.Windows.Forms.Panel()
        Me.txtMaxGivenHeight = New System.Windows.Forms.TextBox()
        Me.txtMaxRadiusGivenHeight = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtMaxGivenRadius = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtMaxHeightGivenRadius = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.lblLiftOKAt = New System.Windows.Forms.Label()
        Me.lblDevelopmentBottom = New System.Windows.Forms.Label()
        Me.pictracksout = New System.Windows.Forms.PictureBox()
        Me.pictracksin = New System.Windows.Forms.PictureBox()
        Me.piccwin = New System.Windows.Forms.PictureBox()
        Me.piccwout = New System.Windows.Forms.PictureBox()
        Me.lblDevelopmentTop = New System.Windows.Forms.Label()
        Me.picroad = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.pnlinfo = New System.Windows.Forms.Panel()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.pnlMaxDistanceToCentreLineBoth = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblwallcl1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblMaxRightDistanceArm = New System.Windows.Forms.Label()
        Me.lblMaxLeftDistanceArm = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lblLetterM_OfMaxPanel = New System.Windows.Forms.Label()
        Me.lblLetterM = New System.Windows.Forms.Label()
        Me.lblMaxRightDistanceLiftPoint = New System.Windows.Forms.Label()
        Me.lblMaxLeftDistanceLiftPoint = New System.Windows.Forms.Label()
        Me.btnAdditionalInfo = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.picResult = New GarneRo.CtlSafeArcs()
        Me.CtlRailCant = New GarneRo.CtlRailCant()
        Me.btnViewMachine = New System.Windows.Forms.Button()
        Me.MaxHeightAndRadiusTimer = New System.Windows.Forms.Timer(Me.components)
        Me.pnlArcs.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOrient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAxleFrontLocked, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDoubleArrow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAxleFrontUnLocked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlExtra.SuspendLayout()
        CType(Me.picNORVINIXLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRailGauge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAxleRearUnLocked, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAxleRearLocked, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStabiliserYellow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlMaxValues.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.pictracksout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictracksin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.piccwin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.piccwout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picroad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlinfo.SuspendLayout()
        Me.pnlMaxDistanceToCentreLineBoth.SuspendLayout()
        Me.picResult.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCalc
        '
        Me.btnCalc.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnCalc.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalc.Location = New System.Drawing.Point(1063, 647)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(103, 58)
        Me.btnCalc.TabIndex = 121
        Me.btnCalc.Text = "Calculate"
        Me.ToolTip1.SetToolTip(Me.btnCalc, "Calculate the lift using the information entered")
        Me.btnCalc.UseVisualStyleBackColor = False
        '
        'txtStub
        '
        Me.txtStub.Location = New System.Drawing.Point(4, 41)
        Me.txtStub.Name = "txtStub"
        Me.txtStub.Size = New System.Drawing.Size(48, 22)
        Me.txtStub.TabIndex = 135
        Me.txtStub.Text = "--.--"
        Me.txtStub.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblStub
        '
        Me.lblStub.Location = New System.Drawing.Point(9, 25)
        Me.lblStub.Name = "lblStub"
        Me.lblStub.Size = New System.Drawing.Size(40, 16)
        Me.lblStub.TabIndex = 134
        Me.lblStub.Text = "Stub"
        '
        'txtDipp
        '
        Me.txtDipp.Location = New System.Drawing.Point(106, 41)
        Me.txtDipp.Name = "txtDipp"
        Me.txtDipp.Size = New System.Drawing.Size(48, 22)
        Me.txtDipp.TabIndex = 137
        Me.txtDipp.Text = "--.--"
        Me.txtDipp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDipp
        '
        Me.lblDipp.Location = New System.Drawing.Point(110, 25)
        Me.lblDipp.Name = "lblDipp"
        Me.lblDipp.Size = New System.Drawing.Size(40, 16)
        Me.lblDipp.TabIndex = 136
        Me.lblDipp.Text = "Dipper"
        '
        'txtFore
        '
        Me.txtFore.Location = New System.Drawing.Point(55, 41)
        Me.txtFore.Name = "txtFore"
        Me.txtFore.Size = New System.Drawing.Size(48, 22)
        Me.txtFore.TabIndex = 143
        Me.txtFore.Text = "--.--"
        Me.txtFore.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblFore
        '
        Me.lblFore.Location = New System.Drawing.Point(59, 25)
        Me.lblFore.Name = "lblFore"
        Me.lblFore.Size = New System.Drawing.Size(40, 16)
        Me.lblFore.TabIndex = 142
        Me.lblFore.Text = "Fore"
        '
        'lblSafeArcs
        '
        Me.lblSafeArcs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSafeArcs.BackColor = System.Drawing.SystemColors.Control
        Me.lblSafeArcs.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSafeArcs.Location = New System.Drawing.Point(4, 4)
        Me.lblSafeArcs.Name = "lblSafeArcs"
        Me.lblSafeArcs.Size = New System.Drawing.Size(348, 32)
        Me.lblSafeArcs.TabIndex = 145
        Me.lblSafeArcs.Text = "Arcs yet to be found"
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelp.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.Location = New System.Drawing.Point(989, 647)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(68, 58)
        Me.btnHelp.TabIndex = 148
        Me.btnHelp.Text = "Help"
        Me.ToolTip1.SetToolTip(Me.btnHelp, "Click to view the user manual")
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'lblMinRatedCapacity
        '
        Me.lblMinRatedCapacity.BackColor = System.Drawing.Color.White
        Me.lblMinRatedCapacity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMinRatedCapacity.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinRatedCapacity.Location = New System.Drawing.Point(102, 86)
        Me.lblMinRatedCapacity.Name = "lblMinRatedCapacity"
        Me.lblMinRatedCapacity.Size = New System.Drawing.Size(68, 32)
        Me.lblMinRatedCapacity.TabIndex = 154
        Me.lblMinRatedCapacity.Text = "-.--"
        Me.lblMinRatedCapacity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblMinRatedCapacity, "Min available Max Safe Working Load in lift range")
        '
        'pnlArcs
        '
        Me.pnlArcs.BackColor = System.Drawing.SystemColors.Control
        Me.pnlArcs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlArcs.Controls.Add(Me.lblInfo2)
        Me.pnlArcs.Controls.Add(Me.Panel4)
        Me.pnlArcs.Controls.Add(Me.Label11)
        Me.pnlArcs.Location = New System.Drawing.Point(987, 84)
        Me.pnlArcs.Name = "pnlArcs"
        Me.pnlArcs.Size = New System.Drawing.Size(363, 256)
        Me.pnlArcs.TabIndex = 158
        '
        'lblInfo2
        '
        Me.lblInfo2.AutoSize = True
        Me.lblInfo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo2.Location = New System.Drawing.Point(3, 3)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.Size = New System.Drawing.Size(136, 13)
        Me.lblInfo2.TabIndex = 153
        Me.lblInfo2.Text = "ARCS OF OPERATION"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.Controls.Add(Me.lblSafeArcs)
        Me.Panel4.Controls.Add(Me.txtSafeArcs)
        Me.Panel4.Location = New System.Drawing.Point(2, 56)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(355, 195)
        Me.Panel4.TabIndex = 0
        '
        'txtSafeArcs
        '
        Me.txtSafeArcs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSafeArcs.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSafeArcs.Location = New System.Drawing.Point(3, 44)
        Me.txtSafeArcs.Multiline = True
        Me.txtSafeArcs.Name = "txtSafeArcs"
        Me.txtSafeArcs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSafeArcs.Size = New System.Drawing.Size(349, 148)
        Me.txtSafeArcs.TabIndex = 154
        Me.ToolTip1.SetToolTip(Me.txtSafeArcs, "Shows available safe arcs")
        '
        'Label11
        '
        Me.Label11.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(3, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(349, 0)
        Me.Label11.TabIndex = 146
        Me.Label11.Text = "The machine can lift the target load for the given radius and height in the follo" & _
            "wing arcs:"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(2, 82)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 48)
        Me.Label12.TabIndex = 146
        Me.Label12.Text = "MIN available capacity in lift range (t)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnClipText
        '
        Me.btnClipText.BackColor = System.Drawing.SystemColors.Control
        Me.btnClipText.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClipText.Location = New System.Drawing.Point(1172, 647)
        Me.btnClipText.Name = "btnClipText"
        Me.btnClipText.Size = New System.Drawing.Size(103, 58)
        Me.btnClipText.TabIndex = 175
        Me.btnClipText.Text = "Copy text to clipboard"
        Me.ToolTip1.SetToolTip(Me.btnClipText, "Click to copy the relevant information. ready to be pasted into a report")
        Me.btnClipText.UseVisualStyleBackColor = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(597, 511)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(381, 54)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox5.TabIndex = 182
        Me.PictureBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox5, "Click here to expand the window")
        '
        'lblBackstabCondition
        '
        Me.lblBackstabCondition.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackstabCondition.Location = New System.Drawing.Point(176, 8)
        Me.lblBackstabCondition.Name = "lblBackstabCondition"
        Me.lblBackstabCondition.Size = New System.Drawing.Size(150, 28)
        Me.lblBackstabCondition.TabIndex = 184
        Me.lblBackstabCondition.Text = "BACKWARDS RESTRICTED"
        Me.lblBackstabCondition.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(195, 82)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(112, 53)
        Me.Label15.TabIndex = 185
        Me.Label15.Text = "Max overall machine height in range (m)"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(601, 7)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(214, 19)
        Me.Label19.TabIndex = 190
        Me.Label19.Text = "RESULT for Machine Type:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNoLiftAvailable
        '
        Me.lblNoLiftAvailable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoLiftAvailable.Location = New System.Drawing.Point(2, 2)
        Me.lblNoLiftAvailable.Name = "lblNoLiftAvailable"
        Me.lblNoLiftAvailable.Size = New System.Drawing.Size(95, 40)
        Me.lblNoLiftAvailable.TabIndex = 191
        Me.lblNoLiftAvailable.Text = "NO LIFT AVAILABLE"
        Me.lblNoLiftAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBackRestrict
        '
        Me.lblBackRestrict.BackColor = System.Drawing.Color.LimeGreen
        Me.lblBackRestrict.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBackRestrict.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackRestrict.Location = New System.Drawing.Point(332, 8)
        Me.lblBackRestrict.Name = "lblBackRestrict"
        Me.lblBackRestrict.Size = New System.Drawing.Size(44, 28)
        Me.lblBackRestrict.TabIndex = 193
        Me.lblBackRestrict.Text = "NO"
        Me.lblBackRestrict.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMaxHeight
        '
        Me.lblMaxHeight.BackColor = System.Drawing.SystemColors.Window
        Me.lblMaxHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMaxHeight.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxHeight.Location = New System.Drawing.Point(308, 87)
        Me.lblMaxHeight.Name = "lblMaxHeight"
        Me.lblMaxHeight.Size = New System.Drawing.Size(68, 32)
        Me.lblMaxHeight.TabIndex = 194
        Me.lblMaxHeight.Text = "-.--"
        Me.lblMaxHeight.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picOrient
        '
        Me.picOrient.BackColor = System.Drawing.Color.White
        Me.picOrient.Image = CType(resources.GetObject("picOrient.Image"), System.Drawing.Image)
        Me.picOrient.Location = New System.Drawing.Point(744, 217)
        Me.picOrient.Name = "picOrient"
        Me.picOrient.Size = New System.Drawing.Size(61, 111)
        Me.picOrient.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picOrient.TabIndex = 222
        Me.picOrient.TabStop = False
        Me.picOrient.Visible = False
        '
        'btnClipImage
        '
        Me.btnClipImage.BackColor = System.Drawing.SystemColors.Control
        Me.btnClipImage.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClipImage.Location = New System.Drawing.Point(1282, 647)
        Me.btnClipImage.Name = "btnClipImage"
        Me.btnClipImage.Size = New System.Drawing.Size(73, 58)
        Me.btnClipImage.TabIndex = 224
        Me.btnClipImage.Text = "Capture Image"
        Me.ToolTip1.SetToolTip(Me.btnClipImage, "Click to capture an image of the planning tool")
        Me.btnClipImage.UseVisualStyleBackColor = False
        '
        'lblHeightRestrict
        '
        Me.lblHeightRestrict.BackColor = System.Drawing.Color.LimeGreen
        Me.lblHeightRestrict.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHeightRestrict.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeightRestrict.Location = New System.Drawing.Point(332, 43)
        Me.lblHeightRestrict.Name = "lblHeightRestrict"
        Me.lblHeightRestrict.Size = New System.Drawing.Size(44, 28)
        Me.lblHeightRestrict.TabIndex = 227
        Me.lblHeightRestrict.Text = "NO"
        Me.lblHeightRestrict.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(187, 50)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(139, 14)
        Me.Label35.TabIndex = 226
        Me.Label35.Text = "LIFT HEIGHT RESTRICTED"
        '
        'lblArcBot
        '
        Me.lblArcBot.AutoSize = True
        Me.lblArcBot.BackColor = System.Drawing.Color.White
        Me.lblArcBot.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArcBot.Location = New System.Drawing.Point(705, 432)
        Me.lblArcBot.Name = "lblArcBot"
        Me.lblArcBot.Size = New System.Drawing.Size(0, 19)
        Me.lblArcBot.TabIndex = 233
        Me.lblArcBot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picAxleFrontLocked
        '
        Me.picAxleFrontLocked.Image = CType(resources.GetObject("picAxleFrontLocked.Image"), System.Drawing.Image)
        Me.picAxleFrontLocked.Location = New System.Drawing.Point(611, 104)
        Me.picAxleFrontLocked.Name = "picAxleFrontLocked"
        Me.picAxleFrontLocked.Size = New System.Drawing.Size(30, 43)
        Me.picAxleFrontLocked.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picAxleFrontLocked.TabIndex = 230
        Me.picAxleFrontLocked.TabStop = False
        '
        'lblCant
        '
        Me.lblCant.AutoSize = True
        Me.lblCant.BackColor = System.Drawing.Color.White
        Me.lblCant.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCant.Location = New System.Drawing.Point(901, 464)
        Me.lblCant.Name = "lblCant"
        Me.lblCant.Size = New System.Drawing.Size(41, 19)
        Me.lblCant.TabIndex = 229
        Me.lblCant.Text = "-150"
        Me.lblCant.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picDoubleArrow
        '
        Me.picDoubleArrow.BackColor = System.Drawing.Color.Transparent
        Me.picDoubleArrow.Image = CType(resources.GetObject("picDoubleArrow.Image"), System.Drawing.Image)
        Me.picDoubleArrow.Location = New System.Drawing.Point(923, 148)
        Me.picDoubleArrow.Name = "picDoubleArrow"
        Me.picDoubleArrow.Size = New System.Drawing.Size(48, 267)
        Me.picDoubleArrow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picDoubleArrow.TabIndex = 232
        Me.picDoubleArrow.TabStop = False
        '
        'lblArcTop
        '
        Me.lblArcTop.AutoSize = True
        Me.lblArcTop.BackColor = System.Drawing.Color.White
        Me.lblArcTop.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArcTop.Location = New System.Drawing.Point(701, 92)
        Me.lblArcTop.Name = "lblArcTop"
        Me.lblArcTop.Size = New System.Drawing.Size(0, 19)
        Me.lblArcTop.TabIndex = 234
        Me.lblArcTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUpGrad
        '
        Me.lblUpGrad.AutoSize = True
        Me.lblUpGrad.BackColor = System.Drawing.Color.White
        Me.lblUpGrad.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpGrad.Location = New System.Drawing.Point(929, 264)
        Me.lblUpGrad.Name = "lblUpGrad"
        Me.lblUpGrad.Size = New System.Drawing.Size(37, 28)
        Me.lblUpGrad.TabIndex = 235
        Me.lblUpGrad.Text = "UP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "GRAD"
        Me.lblUpGrad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picAxleFrontUnLocked
        '
        Me.picAxleFrontUnLocked.Image = CType(resources.GetObject("picAxleFrontUnLocked.Image"), System.Drawing.Image)
        Me.picAxleFrontUnLocked.Location = New System.Drawing.Point(611, 104)
        Me.picAxleFrontUnLocked.Name = "picAxleFrontUnLocked"
        Me.picAxleFrontUnLocked.Size = New System.Drawing.Size(30, 43)
        Me.picAxleFrontUnLocked.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picAxleFrontUnLocked.TabIndex = 236
        Me.picAxleFrontUnLocked.TabStop = False
        '
        'pnlDownMask
        '
        Me.pnlDownMask.BackColor = System.Drawing.Color.White
        Me.pnlDownMask.Location = New System.Drawing.Point(923, 351)
        Me.pnlDownMask.Name = "pnlDownMask"
        Me.pnlDownMask.Size = New System.Drawing.Size(48, 64)
        Me.pnlDownMask.TabIndex = 237
        Me.pnlDownMask.Visible = False
        '
        'pnlUpMask
        '
        Me.pnlUpMask.BackColor = System.Drawing.Color.White
        Me.pnlUpMask.Location = New System.Drawing.Point(923, 147)
        Me.pnlUpMask.Name = "pnlUpMask"
        Me.pnlUpMask.Size = New System.Drawing.Size(48, 64)
        Me.pnlUpMask.TabIndex = 238
        '
        'LblMachine
        '
        Me.LblMachine.AutoSize = True
        Me.LblMachine.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMachine.Location = New System.Drawing.Point(601, 36)
        Me.LblMachine.Name = "LblMachine"
        Me.LblMachine.Size = New System.Drawing.Size(50, 19)
        Me.LblMachine.TabIndex = 239
        Me.LblMachine.Text = "None" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.LblMachine.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblModel
        '
        Me.LblModel.AutoSize = True
        Me.LblModel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblModel.Location = New System.Drawing.Point(601, 60)
        Me.LblModel.Name = "LblModel"
        Me.LblModel.Size = New System.Drawing.Size(50, 19)
        Me.LblModel.TabIndex = 240
        Me.LblModel.Text = "None" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.LblModel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblSerNo
        '
        Me.LblSerNo.AutoSize = True
        Me.LblSerNo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSerNo.Location = New System.Drawing.Point(781, 60)
        Me.LblSerNo.Name = "LblSerNo"
        Me.LblSerNo.Size = New System.Drawing.Size(50, 19)
        Me.LblSerNo.TabIndex = 241
        Me.LblSerNo.Text = "None" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.LblSerNo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlExtra
        '
        Me.pnlExtra.BackColor = System.Drawing.SystemColors.Control
        Me.pnlExtra.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlExtra.Controls.Add(Me.lblMaxArmHeight)
        Me.pnlExtra.Controls.Add(Me.Label29)
        Me.pnlExtra.Controls.Add(Me.Label40)
        Me.pnlExtra.Controls.Add(Me.txtGrad2)
        Me.pnlExtra.Controls.Add(Me.Cant)
        Me.pnlExtra.Controls.Add(Me.txtCant2)
        Me.pnlExtra.Controls.Add(Me.LblJibText)
        Me.pnlExtra.Controls.Add(Me.txtJib)
        Me.pnlExtra.Controls.Add(Me.lblcalcount)
        Me.pnlExtra.Controls.Add(Me.txtCalcount)
        Me.pnlExtra.Controls.Add(Me.Label36)
        Me.pnlExtra.Controls.Add(Me.Label37)
        Me.pnlExtra.Controls.Add(Me.txtRad)
        Me.pnlExtra.Controls.Add(Me.txtHgt)
        Me.pnlExtra.Controls.Add(Me.Label8)
        Me.pnlExtra.Controls.Add(Me.txtSlew)
        Me.pnlExtra.Controls.Add(Me.lblStub)
        Me.pnlExtra.Controls.Add(Me.lblDipp)
        Me.pnlExtra.Controls.Add(Me.lblFore)
        Me.pnlExtra.Controls.Add(Me.txtStub)
        Me.pnlExtra.Controls.Add(Me.txtDipp)
        Me.pnlExtra.Controls.Add(Me.txtFore)
        Me.pnlExtra.Location = New System.Drawing.Point(987, 344)
        Me.pnlExtra.Name = "pnlExtra"
        Me.pnlExtra.Size = New System.Drawing.Size(367, 162)
        Me.pnlExtra.TabIndex = 245
        '
        'lblMaxArmHeight
        '
        Me.lblMaxArmHeight.AutoSize = True
        Me.lblMaxArmHeight.Location = New System.Drawing.Point(3, 111)
        Me.lblMaxArmHeight.Name = "lblMaxArmHeight"
        Me.lblMaxArmHeight.Size = New System.Drawing.Size(208, 16)
        Me.lblMaxArmHeight.TabIndex = 351
        Me.lblMaxArmHeight.Text = "Arm Height yet to be calculated"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(3, 3)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(275, 16)
        Me.Label29.TabIndex = 322
        Me.Label29.Text = "Machine Angles at Min Available Capacity"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(317, 26)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(40, 15)
        Me.Label40.TabIndex = 299
        Me.Label40.Text = "Grad"
        '
        'txtGrad2
        '
        Me.txtGrad2.Location = New System.Drawing.Point(313, 41)
        Me.txtGrad2.Name = "txtGrad2"
        Me.txtGrad2.Size = New System.Drawing.Size(48, 22)
        Me.txtGrad2.TabIndex = 300
        Me.txtGrad2.Text = "--.--"
        Me.txtGrad2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Cant
        '
        Me.Cant.Location = New System.Drawing.Point(266, 26)
        Me.Cant.Name = "Cant"
        Me.Cant.Size = New System.Drawing.Size(40, 15)
        Me.Cant.TabIndex = 297
        Me.Cant.Text = "Cant"
        '
        'txtCant2
        '
        Me.txtCant2.Location = New System.Drawing.Point(262, 41)
        Me.txtCant2.Name = "txtCant2"
        Me.txtCant2.Size = New System.Drawing.Size(48, 22)
        Me.txtCant2.TabIndex = 298
        Me.txtCant2.Text = "--.--"
        Me.txtCant2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LblJibText
        '
        Me.LblJibText.Location = New System.Drawing.Point(166, 25)
        Me.LblJibText.Name = "LblJibText"
        Me.LblJibText.Size = New System.Drawing.Size(40, 16)
        Me.LblJibText.TabIndex = 261
        Me.LblJibText.Text = "Jib"
        '
        'txtJib
        '
        Me.txtJib.Location = New System.Drawing.Point(158, 41)
        Me.txtJib.Name = "txtJib"
        Me.txtJib.Size = New System.Drawing.Size(48, 22)
        Me.txtJib.TabIndex = 262
        Me.txtJib.Text = "--.--"
        Me.txtJib.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblcalcount
        '
        Me.lblcalcount.AutoSize = True
        Me.lblcalcount.Location = New System.Drawing.Point(3, 134)
        Me.lblcalcount.Name = "lblcalcount"
        Me.lblcalcount.Size = New System.Drawing.Size(215, 16)
        Me.lblcalcount.TabIndex = 259
        Me.lblcalcount.Text = "Calculations yet to be performed"
        '
        'txtCalcount
        '
        Me.txtCalcount.Location = New System.Drawing.Point(223, 131)
        Me.txtCalcount.Name = "txtCalcount"
        Me.txtCalcount.Size = New System.Drawing.Size(100, 22)
        Me.txtCalcount.TabIndex = 260
        Me.txtCalcount.Text = "0"
        Me.txtCalcount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCalcount.Visible = False
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(11, 66)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(40, 15)
        Me.Label36.TabIndex = 255
        Me.Label36.Text = "Rad"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(65, 66)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(40, 15)
        Me.Label37.TabIndex = 257
        Me.Label37.Text = "Hgt"
        '
        'txtRad
        '
        Me.txtRad.Location = New System.Drawing.Point(4, 81)
        Me.txtRad.Name = "txtRad"
        Me.txtRad.Size = New System.Drawing.Size(48, 22)
        Me.txtRad.TabIndex = 256
        Me.txtRad.Text = "--.--"
        Me.txtRad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHgt
        '
        Me.txtHgt.Location = New System.Drawing.Point(58, 81)
        Me.txtHgt.Name = "txtHgt"
        Me.txtHgt.Size = New System.Drawing.Size(48, 22)
        Me.txtHgt.TabIndex = 258
        Me.txtHgt.Text = "--.--"
        Me.txtHgt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(213, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 16)
        Me.Label8.TabIndex = 247
        Me.Label8.Text = "Slew"
        '
        'txtSlew
        '
        Me.txtSlew.Location = New System.Drawing.Point(210, 41)
        Me.txtSlew.Name = "txtSlew"
        Me.txtSlew.Size = New System.Drawing.Size(48, 22)
        Me.txtSlew.TabIndex = 248
        Me.txtSlew.Text = "--.--"
        Me.txtSlew.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PowerUpTimer
        '
        Me.PowerUpTimer.Interval = 10
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 0
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        Me.ToolTip1.ShowAlways = True
        '
        'picNORVINIXLogo
        '
        Me.picNORVINIXLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNORVINIXLogo.Image = CType(resources.GetObject("picNORVINIXLogo.Image"), System.Drawing.Image)
        Me.picNORVINIXLogo.Location = New System.Drawing.Point(870, 6)
        Me.picNORVINIXLogo.Name = "picNORVINIXLogo"
        Me.picNORVINIXLogo.Size = New System.Drawing.Size(108, 36)
        Me.picNORVINIXLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picNORVINIXLogo.TabIndex = 333
        Me.picNORVINIXLogo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picNORVINIXLogo, "Click here to go to the NORVINIX Website")
        '
        'txtinfo
        '
        Me.txtinfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtinfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtinfo.Location = New System.Drawing.Point(1, 21)
        Me.txtinfo.Multiline = True
        Me.txtinfo.Name = "txtinfo"
        Me.txtinfo.ReadOnly = True
        Me.txtinfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtinfo.Size = New System.Drawing.Size(363, 232)
        Me.txtinfo.TabIndex = 335
        Me.ToolTip1.SetToolTip(Me.txtinfo, "Shows additional information from popup message boxes")
        '
        'BtnGetMaxHeight
        '
        Me.BtnGetMaxHeight.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.BtnGetMaxHeight.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGetMaxHeight.ForeColor = System.Drawing.Color.Transparent
        Me.BtnGetMaxHeight.Location = New System.Drawing.Point(336, 1)
        Me.BtnGetMaxHeight.Margin = New System.Windows.Forms.Padding(0)
        Me.BtnGetMaxHeight.Name = "BtnGetMaxHeight"
        Me.BtnGetMaxHeight.Size = New System.Drawing.Size(27, 24)
        Me.BtnGetMaxHeight.TabIndex = 373
        Me.ToolTip1.SetToolTip(Me.BtnGetMaxHeight, "Enter a Max Lift Radius then press this button to get the Max Lift Height achieve" & _
                "able")
        Me.BtnGetMaxHeight.UseVisualStyleBackColor = False
        '
        'BtnGetMaxRadius
        '
        Me.BtnGetMaxRadius.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.BtnGetMaxRadius.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGetMaxRadius.ForeColor = System.Drawing.Color.Transparent
        Me.BtnGetMaxRadius.Location = New System.Drawing.Point(336, 26)
        Me.BtnGetMaxRadius.Margin = New System.Windows.Forms.Padding(0)
        Me.BtnGetMaxRadius.Name = "BtnGetMaxRadius"
        Me.BtnGetMaxRadius.Size = New System.Drawing.Size(27, 24)
        Me.BtnGetMaxRadius.TabIndex = 374
        Me.ToolTip1.SetToolTip(Me.BtnGetMaxRadius, "Enter a Max Lift Height then press this button to get the Max Lift Radius achieve" & _
                "able")
        Me.BtnGetMaxRadius.UseVisualStyleBackColor = False
        '
        'lblLiftOk
        '
        Me.lblLiftOk.BackColor = System.Drawing.Color.Red
        Me.lblLiftOk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLiftOk.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLiftOk.Location = New System.Drawing.Point(102, 5)
        Me.lblLiftOk.Name = "lblLiftOk"
        Me.lblLiftOk.Size = New System.Drawing.Size(68, 32)
        Me.lblLiftOk.TabIndex = 246
        Me.lblLiftOk.Text = "−−%"
        Me.lblLiftOk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblNotOk
        '
        Me.LblNotOk.BackColor = System.Drawing.Color.Orange
        Me.LblNotOk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblNotOk.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNotOk.Location = New System.Drawing.Point(5, 43)
        Me.LblNotOk.Name = "LblNotOk"
        Me.LblNotOk.Size = New System.Drawing.Size(165, 28)
        Me.LblNotOk.TabIndex = 287
        Me.LblNotOk.Text = "Out of Reach"
        Me.LblNotOk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblNotOk.Visible = False
        '
        'lblRailGauge
        '
        Me.lblRailGauge.BackColor = System.Drawing.Color.White
        Me.lblRailGauge.Location = New System.Drawing.Point(651, 468)
        Me.lblRailGauge.Name = "lblRailGauge"
        Me.lblRailGauge.Size = New System.Drawing.Size(76, 19)
        Me.lblRailGauge.TabIndex = 290
        '
        'picRailGauge
        '
        Me.picRailGauge.Image = CType(resources.GetObject("picRailGauge.Image"), System.Drawing.Image)
        Me.picRailGauge.Location = New System.Drawing.Point(628, 466)
        Me.picRailGauge.Name = "picRailGauge"
        Me.picRailGauge.Size = New System.Drawing.Size(120, 20)
        Me.picRailGauge.TabIndex = 292
        Me.picRailGauge.TabStop = False
        '
        'picAxleRearUnLocked
        '
        Me.picAxleRearUnLocked.Image = CType(resources.GetObject("picAxleRearUnLocked.Image"), System.Drawing.Image)
        Me.picAxleRearUnLocked.Location = New System.Drawing.Point(611, 394)
        Me.picAxleRearUnLocked.Name = "picAxleRearUnLocked"
        Me.picAxleRearUnLocked.Size = New System.Drawing.Size(30, 43)
        Me.picAxleRearUnLocked.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picAxleRearUnLocked.TabIndex = 297
        Me.picAxleRearUnLocked.TabStop = False
        '
        'picAxleRearLocked
        '
        Me.picAxleRearLocked.Image = CType(resources.GetObject("picAxleRearLocked.Image"), System.Drawing.Image)
        Me.picAxleRearLocked.Location = New System.Drawing.Point(611, 394)
        Me.picAxleRearLocked.Name = "picAxleRearLocked"
        Me.picAxleRearLocked.Size = New System.Drawing.Size(30, 43)
        Me.picAxleRearLocked.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picAxleRearLocked.TabIndex = 298
        Me.picAxleRearLocked.TabStop = False
        '
        'picStabiliserYellow
        '
        Me.picStabiliserYellow.BackColor = System.Drawing.Color.White
        Me.picStabiliserYellow.Image = CType(resources.GetObject("picStabiliserYellow.Image"), System.Drawing.Image)
        Me.picStabiliserYellow.Location = New System.Drawing.Point(904, 92)
        Me.picStabiliserYellow.Name = "picStabiliserYellow"
        Me.picStabiliserYellow.Size = New System.Drawing.Size(57, 56)
        Me.picStabiliserYellow.TabIndex = 299
        Me.picStabiliserYellow.TabStop = False
        Me.picStabiliserYellow.Visible = False
        '
        'PnlMaxValues
        '
        Me.PnlMaxValues.BackColor = System.Drawing.SystemColors.Control
        Me.PnlMaxValues.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlMaxValues.Controls.Add(Me.BtnGetMaxRadius)
        Me.PnlMaxValues.Controls.Add(Me.BtnGetMaxHeight)
        Me.PnlMaxValues.Controls.Add(Me.txtMaxGivenHeight)
        Me.PnlMaxValues.Controls.Add(Me.txtMaxRadiusGivenHeight)
        Me.PnlMaxValues.Controls.Add(Me.Label46)
        Me.PnlMaxValues.Controls.Add(Me.txtMaxGivenRadius)
        Me.PnlMaxValues.Controls.Add(Me.Label45)
        Me.PnlMaxValues.Controls.Add(Me.txtMaxHeightGivenRadius)
        Me.PnlMaxValues.Controls.Add(Me.Label32)
        Me.PnlMaxValues.Controls.Add(Me.Label26)
        Me.PnlMaxValues.Location = New System.Drawing.Point(987, 512)
        Me.PnlMaxValues.Name = "PnlMaxValues"
        Me.PnlMaxValues.Size = New System.Drawing.Size(367, 56)
        Me.PnlMaxValues.TabIndex = 316
        '
        'txtMaxGivenHeight
        '
        Me.txtMaxGivenHeight.Location = New System.Drawing.Point(285, 27)
        Me.txtMaxGivenHeight.Name = "txtMaxGivenHeight"
        Me.txtMaxGivenHeight.Size = New System.Drawing.Size(48, 22)
        Me.txtMaxGivenHeight.TabIndex = 308
        Me.txtMaxGivenHeight.Text = "--.--"
        Me.txtMaxGivenHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMaxRadiusGivenHeight
        '
        Me.txtMaxRadiusGivenHeight.Location = New System.Drawing.Point(170, 27)
        Me.txtMaxRadiusGivenHeight.Name = "txtMaxRadiusGivenHeight"
        Me.txtMaxRadiusGivenHeight.Size = New System.Drawing.Size(48, 22)
        Me.txtMaxRadiusGivenHeight.TabIndex = 307
        Me.txtMaxRadiusGivenHeight.Text = "--.--"
        Me.txtMaxRadiusGivenHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(220, 30)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(65, 16)
        Me.Label46.TabIndex = 306
        Me.Label46.Text = "at Height"
        '
        'txtMaxGivenRadius
        '
        Me.txtMaxGivenRadius.Location = New System.Drawing.Point(285, 3)
        Me.txtMaxGivenRadius.Name = "txtMaxGivenRadius"
        Me.txtMaxGivenRadius.Size = New System.Drawing.Size(48, 22)
        Me.txtMaxGivenRadius.TabIndex = 305
        Me.txtMaxGivenRadius.Text = "--.--"
        Me.txtMaxGivenRadius.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(220, 6)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(67, 16)
        Me.Label45.TabIndex = 304
        Me.Label45.Text = "at Radius"
        '
        'txtMaxHeightGivenRadius
        '
        Me.txtMaxHeightGivenRadius.Location = New System.Drawing.Point(170, 3)
        Me.txtMaxHeightGivenRadius.Name = "txtMaxHeightGivenRadius"
        Me.txtMaxHeightGivenRadius.Size = New System.Drawing.Size(48, 22)
        Me.txtMaxHeightGivenRadius.TabIndex = 303
        Me.txtMaxHeightGivenRadius.Text = "--.--"
        Me.txtMaxHeightGivenRadius.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(1, 30)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(172, 16)
        Me.Label32.TabIndex = 302
        Me.Label32.Text = "Max Radius achievable of"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(1, 6)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(170, 16)
        Me.Label26.TabIndex = 301
        Me.Label26.Text = "Max Height achievable of"
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.SystemColors.Control
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.Label15)
        Me.Panel9.Controls.Add(Me.lblMinRatedCapacity)
        Me.Panel9.Controls.Add(Me.Label12)
        Me.Panel9.Controls.Add(Me.lblBackstabCondition)
        Me.Panel9.Controls.Add(Me.lblBackRestrict)
        Me.Panel9.Controls.Add(Me.lblMaxHeight)
        Me.Panel9.Controls.Add(Me.Label35)
        Me.Panel9.Controls.Add(Me.lblHeightRestrict)
        Me.Panel9.Controls.Add(Me.lblLiftOk)
        Me.Panel9.Controls.Add(Me.LblNotOk)
        Me.Panel9.Controls.Add(Me.lblNoLiftAvailable)
        Me.Panel9.Controls.Add(Me.lblLiftOKAt)
        Me.Panel9.Location = New System.Drawing.Point(597, 568)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(381, 137)
        Me.Panel9.TabIndex = 332
        '
        'lblLiftOKAt
        '
        Me.lblLiftOKAt.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLiftOKAt.Location = New System.Drawing.Point(2, 2)
        Me.lblLiftOKAt.Name = "lblLiftOKAt"
        Me.lblLiftOKAt.Size = New System.Drawing.Size(95, 40)
        Me.lblLiftOKAt.TabIndex = 288
        Me.lblLiftOKAt.Text = "LIFT OK AT"
        Me.lblLiftOKAt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDevelopmentBottom
        '
        Me.lblDevelopmentBottom.BackColor = System.Drawing.SystemColors.HighlightText
        Me.lblDevelopmentBottom.ForeColor = System.Drawing.Color.Red
        Me.lblDevelopmentBottom.Location = New System.Drawing.Point(605, 432)
        Me.lblDevelopmentBottom.Name = "lblDevelopmentBottom"
        Me.lblDevelopmentBottom.Size = New System.Drawing.Size(365, 23)
        Me.lblDevelopmentBottom.TabIndex = 335
        Me.lblDevelopmentBottom.Text = "Development Version - not for Distribution"
        Me.lblDevelopmentBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDevelopmentBottom.UseMnemonic = False
        Me.lblDevelopmentBottom.Visible = False
        '
        'pictracksout
        '
        Me.pictracksout.BackColor = System.Drawing.Color.White
        Me.pictracksout.Image = CType(resources.GetObject("pictracksout.Image"), System.Drawing.Image)
        Me.pictracksout.Location = New System.Drawing.Point(848, 92)
        Me.pictracksout.Name = "pictracksout"
        Me.pictracksout.Size = New System.Drawing.Size(57, 56)
        Me.pictracksout.TabIndex = 336
        Me.pictracksout.TabStop = False
        Me.pictracksout.Visible = False
        '
        'pictracksin
        '
        Me.pictracksin.BackColor = System.Drawing.Color.White
        Me.pictracksin.Image = CType(resources.GetObject("pictracksin.Image"), System.Drawing.Image)
        Me.pictracksin.Location = New System.Drawing.Point(848, 92)
        Me.pictracksin.Name = "pictracksin"
        Me.pictracksin.Size = New System.Drawing.Size(57, 56)
        Me.pictracksin.TabIndex = 337
        Me.pictracksin.TabStop = False
        Me.pictracksin.Visible = False
        '
        'piccwin
        '
        Me.piccwin.BackColor = System.Drawing.Color.White
        Me.piccwin.Image = CType(resources.GetObject("piccwin.Image"), System.Drawing.Image)
        Me.piccwin.Location = New System.Drawing.Point(904, 92)
        Me.piccwin.Name = "piccwin"
        Me.piccwin.Size = New System.Drawing.Size(57, 56)
        Me.piccwin.TabIndex = 338
        Me.piccwin.TabStop = False
        Me.piccwin.Visible = False
        '
        'piccwout
        '
        Me.piccwout.BackColor = System.Drawing.Color.White
        Me.piccwout.Image = CType(resources.GetObject("piccwout.Image"), System.Drawing.Image)
        Me.piccwout.Location = New System.Drawing.Point(904, 92)
        Me.piccwout.Name = "piccwout"
        Me.piccwout.Size = New System.Drawing.Size(57, 56)
        Me.piccwout.TabIndex = 339
        Me.piccwout.TabStop = False
        Me.piccwout.Visible = False
        '
        'lblDevelopmentTop
        '
        Me.lblDevelopmentTop.BackColor = System.Drawing.SystemColors.HighlightText
        Me.lblDevelopmentTop.ForeColor = System.Drawing.Color.Red
        Me.lblDevelopmentTop.Location = New System.Drawing.Point(617, 92)
        Me.lblDevelopmentTop.Name = "lblDevelopmentTop"
        Me.lblDevelopmentTop.Size = New System.Drawing.Size(342, 23)
        Me.lblDevelopmentTop.TabIndex = 341
        Me.lblDevelopmentTop.Text = "Development Version - not for Distribution"
        Me.lblDevelopmentTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDevelopmentTop.UseMnemonic = False
        Me.lblDevelopmentTop.Visible = False
        '
        'picroad
        '
        Me.picroad.Image = CType(resources.GetObject("picroad.Image"), System.Drawing.Image)
        Me.picroad.Location = New System.Drawing.Point(747, 458)
        Me.picroad.Name = "picroad"
        Me.picroad.Size = New System.Drawing.Size(35, 30)
        Me.picroad.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picroad.TabIndex = 342
        Me.picroad.TabStop = False
        Me.picroad.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(601, 522)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(25, 30)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 343
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(706, 522)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(22, 29)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 344
        Me.PictureBox4.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(781, 522)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(21, 27)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 345
        Me.PictureBox6.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(863, 523)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(22, 26)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 346
        Me.PictureBox7.TabStop = False
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.SystemColors.Window
        Me.Label65.Location = New System.Drawing.Point(627, 521)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(75, 32)
        Me.Label65.TabIndex = 347
        Me.Label65.Text = "Planned Lift Sector"
        '
        'Label66
        '
        Me.Label66.BackColor = System.Drawing.SystemColors.Window
        Me.Label66.Location = New System.Drawing.Point(729, 521)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(48, 32)
        Me.Label66.TabIndex = 348
        Me.Label66.Text = "Ok to Lift"
        '
        'Label67
        '
        Me.Label67.BackColor = System.Drawing.SystemColors.Window
        Me.Label67.Location = New System.Drawing.Point(803, 521)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(56, 32)
        Me.Label67.TabIndex = 349
        Me.Label67.Text = "Unable to Lift"
        '
        'Label68
        '
        Me.Label68.BackColor = System.Drawing.SystemColors.Window
        Me.Label68.Location = New System.Drawing.Point(886, 521)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(78, 32)
        Me.Label68.TabIndex = 350
        Me.Label68.Text = "Backwards Unstable"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(870, 48)
        Me.ProgressBar1.Maximum = 200
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(108, 23)
        Me.ProgressBar1.TabIndex = 356
        Me.ProgressBar1.Visible = False
        '
        'pnlinfo
        '
        Me.pnlinfo.BackColor = System.Drawing.SystemColors.Control
        Me.pnlinfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlinfo.Controls.Add(Me.txtinfo)
        Me.pnlinfo.Controls.Add(Me.Label63)
        Me.pnlinfo.Location = New System.Drawing.Point(987, 84)
        Me.pnlinfo.Name = "pnlinfo"
        Me.pnlinfo.Size = New System.Drawing.Size(367, 256)
        Me.pnlinfo.TabIndex = 334
        Me.pnlinfo.Visible = False
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(3, 3)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(174, 16)
        Me.Label63.TabIndex = 336
        Me.Label63.Text = "Additional Lift Information"
        '
        'pnlMaxDistanceToCentreLineBoth
        '
        Me.pnlMaxDistanceToCentreLineBoth.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMaxDistanceToCentreLineBoth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMaxDistanceToCentreLineBoth.Controls.Add(Me.Label6)
        Me.pnlMaxDistanceToCentreLineBoth.Controls.Add(Me.Label5)
        Me.pnlMaxDistanceToCentreLineBoth.Controls.Add(Me.Label3)
        Me.pnlMaxDistanceToCentreLineBoth.Controls.Add(Me.lblwallcl1)
        Me.pnlMaxDistanceToCentreLineBoth.Controls.Add(Me.Label2)
        Me.pnlMaxDistanceToCentreLineBoth.Controls.Add(Me.Label1)
        Me.pnlMaxDistanceToCentreLineBoth.Controls.Add(Me.Label4)
        Me.pnlMaxDistanceToCentreLineBoth.Controls.Add(Me.lblMaxRightDistanceArm)
        Me.pnlMaxDistanceToCentreLineBoth.Controls.Add(Me.lblMaxLeftDistanceArm)
        Me.pnlMaxDistanceToCentreLineBoth.Controls.Add(Me.Label41)
        Me.pnlMaxDistanceToCentreLineBoth.Controls.Add(Me.lblLetterM_OfMaxPanel)
        Me.pnlMaxDistanceToCentreLineBoth.Controls.Add(Me.lblLetterM)
        Me.pnlMaxDistanceToCentreLineBoth.Controls.Add(Me.lblMaxRightDistanceLiftPoint)
        Me.pnlMaxDistanceToCentreLineBoth.Controls.Add(Me.lblMaxLeftDistanceLiftPoint)
        Me.pnlMaxDistanceToCentreLineBoth.Location = New System.Drawing.Point(987, 572)
        Me.pnlMaxDistanceToCentreLineBoth.Name = "pnlMaxDistanceToCentreLineBoth"
        Me.pnlMaxDistanceToCentreLineBoth.Size = New System.Drawing.Size(367, 72)
        Me.pnlMaxDistanceToCentreLineBoth.TabIndex = 370
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(30, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 16)
        Me.Label6.TabIndex = 357
        Me.Label6.Text = "(L)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(224, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 16)
        Me.Label5.TabIndex = 356
        Me.Label5.Text = "(L)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(294, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 16)
        Me.Label3.TabIndex = 355
        Me.Label3.Text = "(R)"
        '
        'lblwallcl1
        '
        Me.lblwallcl1.AutoSize = True
        Me.lblwallcl1.Location = New System.Drawing.Point(98, 50)
        Me.lblwallcl1.Name = "lblwallcl1"
        Me.lblwallcl1.Size = New System.Drawing.Size(25, 16)
        Me.lblwallcl1.TabIndex = 354
        Me.lblwallcl1.Text = "(R)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(332, 26)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 16)
        Me.Label2.TabIndex = 323
        Me.Label2.Text = "m"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(259, 26)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 16)
        Me.Label1.TabIndex = 322
        Me.Label1.Text = "m"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(199, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 18)
        Me.Label4.TabIndex = 321
        Me.Label4.Text = "Max Distance to End Arm"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMaxRightDistanceArm
        '
        Me.lblMaxRightDistanceArm.BackColor = System.Drawing.Color.White
        Me.lblMaxRightDistanceArm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMaxRightDistanceArm.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxRightDistanceArm.Location = New System.Drawing.Point(283, 23)
        Me.lblMaxRightDistanceArm.Name = "lblMaxRightDistanceArm"
        Me.lblMaxRightDistanceArm.Size = New System.Drawing.Size(48, 22)
        Me.lblMaxRightDistanceArm.TabIndex = 320
        Me.lblMaxRightDistanceArm.Text = "--.--"
        Me.lblMaxRightDistanceArm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMaxLeftDistanceArm
        '
        Me.lblMaxLeftDistanceArm.BackColor = System.Drawing.Color.White
        Me.lblMaxLeftDistanceArm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMaxLeftDistanceArm.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxLeftDistanceArm.Location = New System.Drawing.Point(211, 23)
        Me.lblMaxLeftDistanceArm.Name = "lblMaxLeftDistanceArm"
        Me.lblMaxLeftDistanceArm.Size = New System.Drawing.Size(48, 22)
        Me.lblMaxLeftDistanceArm.TabIndex = 319
        Me.lblMaxLeftDistanceArm.Text = "--.--"
        Me.lblMaxLeftDistanceArm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(7, 2)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(159, 18)
        Me.Label41.TabIndex = 310
        Me.Label41.Text = "Max Distance to Lift Point"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLetterM_OfMaxPanel
        '
        Me.lblLetterM_OfMaxPanel.AutoSize = True
        Me.lblLetterM_OfMaxPanel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLetterM_OfMaxPanel.Location = New System.Drawing.Point(134, 26)
        Me.lblLetterM_OfMaxPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLetterM_OfMaxPanel.Name = "lblLetterM_OfMaxPanel"
        Me.lblLetterM_OfMaxPanel.Size = New System.Drawing.Size(20, 16)
        Me.lblLetterM_OfMaxPanel.TabIndex = 308
        Me.lblLetterM_OfMaxPanel.Text = "m"
        '
        'lblLetterM
        '
        Me.lblLetterM.AutoSize = True
        Me.lblLetterM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLetterM.Location = New System.Drawing.Point(62, 26)
        Me.lblLetterM.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLetterM.Name = "lblLetterM"
        Me.lblLetterM.Size = New System.Drawing.Size(20, 16)
        Me.lblLetterM.TabIndex = 309
        Me.lblLetterM.Text = "m"
        '
        'lblMaxRightDistanceLiftPoint
        '
        Me.lblMaxRightDistanceLiftPoint.BackColor = System.Drawing.Color.White
        Me.lblMaxRightDistanceLiftPoint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMaxRightDistanceLiftPoint.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxRightDistanceLiftPoint.Location = New System.Drawing.Point(85, 23)
        Me.lblMaxRightDistanceLiftPoint.Name = "lblMaxRightDistanceLiftPoint"
        Me.lblMaxRightDistanceLiftPoint.Size = New System.Drawing.Size(48, 22)
        Me.lblMaxRightDistanceLiftPoint.TabIndex = 314
        Me.lblMaxRightDistanceLiftPoint.Text = "--.--"
        Me.lblMaxRightDistanceLiftPoint.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMaxLeftDistanceLiftPoint
        '
        Me.lblMaxLeftDistanceLiftPoint.BackColor = System.Drawing.Color.White
        Me.lblMaxLeftDistanceLiftPoint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMaxLeftDistanceLiftPoint.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxLeftDistanceLiftPoint.Location = New System.Drawing.Point(13, 23)
        Me.lblMaxLeftDistanceLiftPoint.Name = "lblMaxLeftDistanceLiftPoint"
        Me.lblMaxLeftDistanceLiftPoint.Size = New System.Drawing.Size(48, 22)
        Me.lblMaxLeftDistanceLiftPoint.TabIndex = 313
        Me.lblMaxLeftDistanceLiftPoint.Text = "--.--"
        Me.lblMaxLeftDistanceLiftPoint.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAdditionalInfo
        '
        Me.btnAdditionalInfo.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdditionalInfo.Enabled = False
        Me.btnAdditionalInfo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdditionalInfo.Location = New System.Drawing.Point(987, 21)
        Me.btnAdditionalInfo.Name = "btnAdditionalInfo"
        Me.btnAdditionalInfo.Size = New System.Drawing.Size(120, 58)
        Me.btnAdditionalInfo.TabIndex = 371
        Me.btnAdditionalInfo.Text = "Show Additional Info"
        Me.btnAdditionalInfo.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ProgressBar.ForeColor = System.Drawing.Color.Green
        Me.ProgressBar.Location = New System.Drawing.Point(0, 708)
        Me.ProgressBar.MarqueeAnimationSpeed = 0
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(1366, 5)
        Me.ProgressBar.Step = 1
        Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar.TabIndex = 372
        '
        'picResult
        '
        Me.picResult.BackColor = System.Drawing.Color.White
        Me.picResult.Controls.Add(Me.CtlRailCant)
        Me.picResult.Location = New System.Drawing.Point(597, 84)
        Me.picResult.Name = "picResult"
        Me.picResult.Size = New System.Drawing.Size(381, 422)
        Me.picResult.TabIndex = 228
        Me.picResult.TabStop = False
        '
        'CtlRailCant
        '
        Me.CtlRailCant.Location = New System.Drawing.Point(203, 369)
        Me.CtlRailCant.Name = "CtlRailCant"
        Me.CtlRailCant.Size = New System.Drawing.Size(100, 50)
        Me.CtlRailCant.TabIndex = 0
        '
        'btnViewMachine
        '
        Me.btnViewMachine.BackColor = System.Drawing.SystemColors.Control
        Me.btnViewMachine.Enabled = False
        Me.btnViewMachine.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewMachine.Location = New System.Drawing.Point(1116, 21)
        Me.btnViewMachine.Name = "btnViewMachine"
        Me.btnViewMachine.Size = New System.Drawing.Size(120, 58)
        Me.btnViewMachine.TabIndex = 374
        Me.btnViewMachine.Text = "View Machine"
        Me.btnViewMachine.UseVisualStyleBackColor = False
        '
        'MaxHeightAndRadiusTimer
        '
        Me.MaxHeightAndRadiusTimer.Interval = 1000
        '
        'PlanningScreen
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ClientSize = New System.Drawing.Size(1360, 711)
        Me.Controls.Add(Me.btnViewMachine)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.btnAdditionalInfo)
        Me.Controls.Add(Me.pnlinfo)
        Me.Controls.Add(Me.pnlMaxDistanceToCentreLineBoth)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label68)
        Me.Controls.Add(Me.Label67)
        Me.Controls.Add(Me.Label66)
        Me.Controls.Add(Me.Label65)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.picroad)
        Me.Controls.Add(Me.lblDevelopmentTop)
        Me.Controls.Add(Me.lblArcTop)
        Me.Controls.Add(Me.piccwout)
        Me.Controls.Add(Me.piccwin)
        Me.Controls.Add(Me.lblDevelopmentBottom)
        Me.Controls.Add(Me.picNORVINIXLogo)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.PnlMaxValues)
        Me.Controls.Add(Me.picAxleRearUnLocked)
        Me.Controls.Add(Me.picAxleRearLocked)
        Me.Controls.Add(Me.lblRailGauge)
        Me.Controls.Add(Me.pnlExtra)
        Me.Controls.Add(Me.LblSerNo)
        Me.Controls.Add(Me.LblModel)
        Me.Controls.Add(Me.LblMachine)
        Me.Controls.Add(Me.pnlUpMask)
        Me.Controls.Add(Me.pnlDownMask)
        Me.Controls.Add(Me.picAxleFrontUnLocked)
        Me.Controls.Add(Me.lblUpGrad)
        Me.Controls.Add(Me.lblArcBot)
        Me.Controls.Add(Me.picAxleFrontLocked)
        Me.Controls.Add(Me.lblCant)
        Me.Controls.Add(Me.btnClipImage)
        Me.Controls.Add(Me.picOrient)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.btnClipText)
        Me.Controls.Add(Me.pnlArcs)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCalc)
        Me.Controls.Add(Me.picDoubleArrow)
        Me.Controls.Add(Me.picRailGauge)
        Me.Controls.Add(Me.pictracksin)
        Me.Controls.Add(Me.pictracksout)
        Me.Controls.Add(Me.picStabiliserYellow)
        Me.Controls.Add(Me.picResult)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "PlanningScreen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NORVINIX Technologies - xRCI Capacity Planner "
        Me.pnlArcs.ResumeLayout(False)
        Me.pnlArcs.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOrient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAxleFrontLocked, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDoubleArrow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAxleFrontUnLocked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlExtra.ResumeLayout(False)
        Me.pnlExtra.PerformLayout()
        CType(Me.picNORVINIXLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRailGauge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAxleRearUnLocked, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAxleRearLocked, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStabiliserYellow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlMaxValues.ResumeLayout(False)
        Me.PnlMaxValues.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.pictracksout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictracksin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.piccwin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.piccwout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picroad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlinfo.ResumeLayout(False)
        Me.pnlinfo.PerformLayout()
        Me.pnlMaxDistanceToCentreLineBoth.ResumeLayout(False)
        Me.pnlMaxDistanceToCentreLineBoth.PerformLayout()
        Me.picResult.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
