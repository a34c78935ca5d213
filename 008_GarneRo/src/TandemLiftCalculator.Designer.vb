<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TandemLiftCalculator
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TandemLiftCalculator))
        Me.txtTotalWeight = New System.Windows.Forms.TextBox()
        Me.txtTotalWeight2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTargetLoadRightMC = New System.Windows.Forms.TextBox()
        Me.txtTargetLoadLeftMC = New System.Windows.Forms.TextBox()
        Me.Target = New System.Windows.Forms.TextBox()
        Me.lblInstructionPara2 = New System.Windows.Forms.Label()
        Me.rdoUneven = New System.Windows.Forms.RadioButton()
        Me.rdoEven = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblWeightToBeLiftedRightMc = New System.Windows.Forms.Label()
        Me.lblTargetLoadRightMC = New System.Windows.Forms.Label()
        Me.lblWeightToBeLiftedLeftMc = New System.Windows.Forms.Label()
        Me.txtWeightToBeLiftedRightMc = New System.Windows.Forms.TextBox()
        Me.txtWeightToBeLiftedLeftMc = New System.Windows.Forms.TextBox()
        Me.txtAttachmentWeight = New System.Windows.Forms.TextBox()
        Me.lblAttachmentWeight = New System.Windows.Forms.Label()
        Me.txtLoad = New System.Windows.Forms.TextBox()
        Me.lblLoadToBeLifted = New System.Windows.Forms.Label()
        Me.lblTargetLoadLeftMC = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.btnClipImage = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnClear = New System.Windows.Forms.Button()
        Me.BtnExit = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTotalWeight
        '
        Me.txtTotalWeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtTotalWeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalWeight.ForeColor = System.Drawing.Color.Black
        Me.txtTotalWeight.Location = New System.Drawing.Point(512, 248)
        Me.txtTotalWeight.Name = "txtTotalWeight"
        Me.txtTotalWeight.Size = New System.Drawing.Size(180, 15)
        Me.txtTotalWeight.TabIndex = 53
        Me.txtTotalWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTotalWeight2
        '
        Me.txtTotalWeight2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalWeight2.ForeColor = System.Drawing.Color.Black
        Me.txtTotalWeight2.Location = New System.Drawing.Point(512, 270)
        Me.txtTotalWeight2.Name = "txtTotalWeight2"
        Me.txtTotalWeight2.Size = New System.Drawing.Size(180, 15)
        Me.txtTotalWeight2.TabIndex = 57
        Me.txtTotalWeight2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label10.Location = New System.Drawing.Point(3, 60)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(926, 16)
        Me.Label10.TabIndex = 58
        Me.Label10.Text = "3) Target load of 00.00t has been populated in the capacity tool, set the other v" & _
            "ariables and calculate to establish machines capacity for this load."
        '
        'txtTargetLoadRightMC
        '
        Me.txtTargetLoadRightMC.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.txtTargetLoadRightMC.Location = New System.Drawing.Point(976, 317)
        Me.txtTargetLoadRightMC.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTargetLoadRightMC.Name = "txtTargetLoadRightMC"
        Me.txtTargetLoadRightMC.Size = New System.Drawing.Size(50, 22)
        Me.txtTargetLoadRightMC.TabIndex = 56
        Me.txtTargetLoadRightMC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTargetLoadLeftMC
        '
        Me.txtTargetLoadLeftMC.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.txtTargetLoadLeftMC.Location = New System.Drawing.Point(182, 317)
        Me.txtTargetLoadLeftMC.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTargetLoadLeftMC.Name = "txtTargetLoadLeftMC"
        Me.txtTargetLoadLeftMC.Size = New System.Drawing.Size(50, 22)
        Me.txtTargetLoadLeftMC.TabIndex = 55
        Me.txtTargetLoadLeftMC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Target
        '
        Me.Target.BackColor = System.Drawing.SystemColors.Control
        Me.Target.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Target.ForeColor = System.Drawing.Color.Red
        Me.Target.Location = New System.Drawing.Point(258, 374)
        Me.Target.Multiline = True
        Me.Target.Name = "Target"
        Me.Target.Size = New System.Drawing.Size(677, 21)
        Me.Target.TabIndex = 54
        Me.Target.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblInstructionPara2
        '
        Me.lblInstructionPara2.AutoSize = True
        Me.lblInstructionPara2.Location = New System.Drawing.Point(3, 36)
        Me.lblInstructionPara2.Name = "lblInstructionPara2"
        Me.lblInstructionPara2.Size = New System.Drawing.Size(809, 16)
        Me.lblInstructionPara2.TabIndex = 52
        Me.lblInstructionPara2.Text = "2) Please enter the Total Load to be lifted (including all attachments and Quick " & _
            "hitches) by each machine, then press Calculate"
        '
        'rdoUneven
        '
        Me.rdoUneven.AutoSize = True
        Me.rdoUneven.Location = New System.Drawing.Point(335, 10)
        Me.rdoUneven.Name = "rdoUneven"
        Me.rdoUneven.Size = New System.Drawing.Size(43, 20)
        Me.rdoUneven.TabIndex = 51
        Me.rdoUneven.TabStop = True
        Me.rdoUneven.Text = "No"
        Me.rdoUneven.UseVisualStyleBackColor = True
        '
        'rdoEven
        '
        Me.rdoEven.AutoSize = True
        Me.rdoEven.Location = New System.Drawing.Point(281, 10)
        Me.rdoEven.Name = "rdoEven"
        Me.rdoEven.Size = New System.Drawing.Size(47, 20)
        Me.rdoEven.TabIndex = 50
        Me.rdoEven.TabStop = True
        Me.rdoEven.Text = "Yes"
        Me.rdoEven.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(271, 16)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "1) Is the weight to be lifted an even load?"
        '
        'lblWeightToBeLiftedRightMc
        '
        Me.lblWeightToBeLiftedRightMc.AutoSize = True
        Me.lblWeightToBeLiftedRightMc.BackColor = System.Drawing.SystemColors.Control
        Me.lblWeightToBeLiftedRightMc.ForeColor = System.Drawing.Color.Black
        Me.lblWeightToBeLiftedRightMc.Location = New System.Drawing.Point(777, 211)
        Me.lblWeightToBeLiftedRightMc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWeightToBeLiftedRightMc.Name = "lblWeightToBeLiftedRightMc"
        Me.lblWeightToBeLiftedRightMc.Size = New System.Drawing.Size(129, 16)
        Me.lblWeightToBeLiftedRightMc.TabIndex = 47
        Me.lblWeightToBeLiftedRightMc.Text = "Weight to be Lifted"
        '
        'lblTargetLoadRightMC
        '
        Me.lblTargetLoadRightMC.AutoSize = True
        Me.lblTargetLoadRightMC.BackColor = System.Drawing.SystemColors.Control
        Me.lblTargetLoadRightMC.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblTargetLoadRightMC.Location = New System.Drawing.Point(1034, 321)
        Me.lblTargetLoadRightMC.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTargetLoadRightMC.Name = "lblTargetLoadRightMC"
        Me.lblTargetLoadRightMC.Size = New System.Drawing.Size(84, 16)
        Me.lblTargetLoadRightMC.TabIndex = 43
        Me.lblTargetLoadRightMC.Text = "Target Load"
        '
        'lblWeightToBeLiftedLeftMc
        '
        Me.lblWeightToBeLiftedLeftMc.AutoSize = True
        Me.lblWeightToBeLiftedLeftMc.BackColor = System.Drawing.SystemColors.Control
        Me.lblWeightToBeLiftedLeftMc.ForeColor = System.Drawing.Color.Black
        Me.lblWeightToBeLiftedLeftMc.Location = New System.Drawing.Point(288, 211)
        Me.lblWeightToBeLiftedLeftMc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWeightToBeLiftedLeftMc.Name = "lblWeightToBeLiftedLeftMc"
        Me.lblWeightToBeLiftedLeftMc.Size = New System.Drawing.Size(129, 16)
        Me.lblWeightToBeLiftedLeftMc.TabIndex = 46
        Me.lblWeightToBeLiftedLeftMc.Text = "Weight to be Lifted"
        '
        'txtWeightToBeLiftedRightMc
        '
        Me.txtWeightToBeLiftedRightMc.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.txtWeightToBeLiftedRightMc.Location = New System.Drawing.Point(719, 208)
        Me.txtWeightToBeLiftedRightMc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWeightToBeLiftedRightMc.Name = "txtWeightToBeLiftedRightMc"
        Me.txtWeightToBeLiftedRightMc.Size = New System.Drawing.Size(50, 22)
        Me.txtWeightToBeLiftedRightMc.TabIndex = 41
        Me.txtWeightToBeLiftedRightMc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWeightToBeLiftedLeftMc
        '
        Me.txtWeightToBeLiftedLeftMc.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.txtWeightToBeLiftedLeftMc.Location = New System.Drawing.Point(436, 208)
        Me.txtWeightToBeLiftedLeftMc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWeightToBeLiftedLeftMc.Name = "txtWeightToBeLiftedLeftMc"
        Me.txtWeightToBeLiftedLeftMc.Size = New System.Drawing.Size(50, 22)
        Me.txtWeightToBeLiftedLeftMc.TabIndex = 40
        Me.txtWeightToBeLiftedLeftMc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAttachmentWeight
        '
        Me.txtAttachmentWeight.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.txtAttachmentWeight.Location = New System.Drawing.Point(617, 123)
        Me.txtAttachmentWeight.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAttachmentWeight.Name = "txtAttachmentWeight"
        Me.txtAttachmentWeight.Size = New System.Drawing.Size(50, 22)
        Me.txtAttachmentWeight.TabIndex = 37
        Me.txtAttachmentWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblAttachmentWeight
        '
        Me.lblAttachmentWeight.AutoSize = True
        Me.lblAttachmentWeight.BackColor = System.Drawing.SystemColors.Control
        Me.lblAttachmentWeight.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblAttachmentWeight.Location = New System.Drawing.Point(669, 126)
        Me.lblAttachmentWeight.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAttachmentWeight.Name = "lblAttachmentWeight"
        Me.lblAttachmentWeight.Size = New System.Drawing.Size(129, 16)
        Me.lblAttachmentWeight.TabIndex = 36
        Me.lblAttachmentWeight.Text = "Attachment Weight"
        '
        'txtLoad
        '
        Me.txtLoad.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.txtLoad.Location = New System.Drawing.Point(422, 123)
        Me.txtLoad.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLoad.Name = "txtLoad"
        Me.txtLoad.Size = New System.Drawing.Size(50, 22)
        Me.txtLoad.TabIndex = 35
        Me.txtLoad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblLoadToBeLifted
        '
        Me.lblLoadToBeLifted.AutoSize = True
        Me.lblLoadToBeLifted.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoadToBeLifted.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblLoadToBeLifted.Location = New System.Drawing.Point(474, 126)
        Me.lblLoadToBeLifted.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLoadToBeLifted.Name = "lblLoadToBeLifted"
        Me.lblLoadToBeLifted.Size = New System.Drawing.Size(120, 16)
        Me.lblLoadToBeLifted.TabIndex = 34
        Me.lblLoadToBeLifted.Text = "Load To Be Lifted"
        '
        'lblTargetLoadLeftMC
        '
        Me.lblTargetLoadLeftMC.AutoSize = True
        Me.lblTargetLoadLeftMC.BackColor = System.Drawing.SystemColors.Control
        Me.lblTargetLoadLeftMC.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblTargetLoadLeftMC.Location = New System.Drawing.Point(90, 321)
        Me.lblTargetLoadLeftMC.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTargetLoadLeftMC.Name = "lblTargetLoadLeftMC"
        Me.lblTargetLoadLeftMC.Size = New System.Drawing.Size(84, 16)
        Me.lblTargetLoadLeftMC.TabIndex = 42
        Me.lblTargetLoadLeftMC.Text = "Target Load"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(9, 109)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1192, 292)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 44
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(9, 109)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(1192, 292)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 45
        Me.PictureBox2.TabStop = False
        '
        'btnCalc
        '
        Me.btnCalc.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.btnCalc.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalc.Location = New System.Drawing.Point(941, 12)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(130, 46)
        Me.btnCalc.TabIndex = 176
        Me.btnCalc.Text = "Calculate"
        Me.ToolTip1.SetToolTip(Me.btnCalc, "Press to calculate the Target Load per machine")
        Me.btnCalc.UseVisualStyleBackColor = False
        '
        'btnClipImage
        '
        Me.btnClipImage.BackColor = System.Drawing.SystemColors.Control
        Me.btnClipImage.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClipImage.Location = New System.Drawing.Point(1071, 12)
        Me.btnClipImage.Name = "btnClipImage"
        Me.btnClipImage.Size = New System.Drawing.Size(130, 46)
        Me.btnClipImage.TabIndex = 225
        Me.btnClipImage.Text = "Capture Image"
        Me.ToolTip1.SetToolTip(Me.btnClipImage, "Click to capture an image of the Cop008 Calculator")
        Me.btnClipImage.UseVisualStyleBackColor = False
        '
        'BtnClear
        '
        Me.BtnClear.BackColor = System.Drawing.SystemColors.Control
        Me.BtnClear.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnClear.Location = New System.Drawing.Point(941, 58)
        Me.BtnClear.Name = "BtnClear"
        Me.BtnClear.Size = New System.Drawing.Size(130, 46)
        Me.BtnClear.TabIndex = 226
        Me.BtnClear.Text = "Reset"
        Me.ToolTip1.SetToolTip(Me.BtnClear, "Press to reset the Cop008 Calculator")
        Me.BtnClear.UseVisualStyleBackColor = False
        '
        'BtnExit
        '
        Me.BtnExit.BackColor = System.Drawing.Color.LightSalmon
        Me.BtnExit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnExit.Location = New System.Drawing.Point(1071, 58)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(130, 46)
        Me.BtnExit.TabIndex = 227
        Me.BtnExit.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.BtnExit, "Press to close the Cop008 Calculator")
        Me.BtnExit.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.rdoEven)
        Me.Panel1.Controls.Add(Me.rdoUneven)
        Me.Panel1.Controls.Add(Me.lblInstructionPara2)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Location = New System.Drawing.Point(9, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(931, 91)
        Me.Panel1.TabIndex = 228
        '
        'TandemLiftCalculator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ClientSize = New System.Drawing.Size(1209, 412)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.BtnClear)
        Me.Controls.Add(Me.btnClipImage)
        Me.Controls.Add(Me.txtTotalWeight)
        Me.Controls.Add(Me.txtTotalWeight2)
        Me.Controls.Add(Me.txtTargetLoadRightMC)
        Me.Controls.Add(Me.txtTargetLoadLeftMC)
        Me.Controls.Add(Me.Target)
        Me.Controls.Add(Me.lblWeightToBeLiftedRightMc)
        Me.Controls.Add(Me.lblTargetLoadRightMC)
        Me.Controls.Add(Me.lblWeightToBeLiftedLeftMc)
        Me.Controls.Add(Me.txtWeightToBeLiftedRightMc)
        Me.Controls.Add(Me.txtWeightToBeLiftedLeftMc)
        Me.Controls.Add(Me.txtAttachmentWeight)
        Me.Controls.Add(Me.lblAttachmentWeight)
        Me.Controls.Add(Me.txtLoad)
        Me.Controls.Add(Me.lblLoadToBeLifted)
        Me.Controls.Add(Me.lblTargetLoadLeftMC)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.btnCalc)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TandemLiftCalculator"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "COP0008 Tandem Lift Calculator"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtTotalWeight As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalWeight2 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtTargetLoadRightMC As System.Windows.Forms.TextBox
    Friend WithEvents txtTargetLoadLeftMC As System.Windows.Forms.TextBox
    Friend WithEvents Target As System.Windows.Forms.TextBox
    Friend WithEvents lblInstructionPara2 As System.Windows.Forms.Label
    Friend WithEvents rdoUneven As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEven As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblWeightToBeLiftedRightMc As System.Windows.Forms.Label
    Friend WithEvents lblTargetLoadRightMC As System.Windows.Forms.Label
    Friend WithEvents lblWeightToBeLiftedLeftMc As System.Windows.Forms.Label
    Friend WithEvents txtWeightToBeLiftedRightMc As System.Windows.Forms.TextBox
    Friend WithEvents txtWeightToBeLiftedLeftMc As System.Windows.Forms.TextBox
    Friend WithEvents txtAttachmentWeight As System.Windows.Forms.TextBox
    Friend WithEvents lblAttachmentWeight As System.Windows.Forms.Label
    Friend WithEvents txtLoad As System.Windows.Forms.TextBox
    Friend WithEvents lblLoadToBeLifted As System.Windows.Forms.Label
    Friend WithEvents lblTargetLoadLeftMC As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents btnCalc As System.Windows.Forms.Button
    Friend WithEvents btnClipImage As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BtnClear As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
