Partial Class frm_Monitor
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Monitor))
        Me.lblDepth = New System.Windows.Forms.Label()
        Me.grpSettings = New System.Windows.Forms.GroupBox()
        Me.txtHighLight = New System.Windows.Forms.Label()
        Me.trkHighLight = New System.Windows.Forms.TrackBar()
        Me.chkLINE = New System.Windows.Forms.CheckBox()
        Me.trkMaxDistance = New System.Windows.Forms.TrackBar()
        Me.lblMaxDistance = New System.Windows.Forms.Label()
        Me.lblMinDistance = New System.Windows.Forms.Label()
        Me.lblDistance = New System.Windows.Forms.Label()
        Me.trkMinDistance = New System.Windows.Forms.TrackBar()
        Me.cmbImageType = New System.Windows.Forms.ComboBox()
        Me.trkPosition = New System.Windows.Forms.TrackBar()
        Me.grpClientinformation = New System.Windows.Forms.GroupBox()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.lblRecordsetNumber = New System.Windows.Forms.Label()
        Me.lblClientNumber = New System.Windows.Forms.Label()
        Me.lblClient = New System.Windows.Forms.Label()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.grpMeasure = New System.Windows.Forms.GroupBox()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.chkSet0 = New System.Windows.Forms.CheckBox()
        Me.lblDiffRight = New System.Windows.Forms.Label()
        Me.lblDiffLeft = New System.Windows.Forms.Label()
        Me.lblDiffDown = New System.Windows.Forms.Label()
        Me.lblDiffUp = New System.Windows.Forms.Label()
        Me.lblRightDown = New System.Windows.Forms.Label()
        Me.lblLeftDown = New System.Windows.Forms.Label()
        Me.prbRightDown = New System.Windows.Forms.ProgressBar()
        Me.prbLeftDown = New System.Windows.Forms.ProgressBar()
        Me.lblRightUp = New System.Windows.Forms.Label()
        Me.prbRightUp = New System.Windows.Forms.ProgressBar()
        Me.lblLeftUp = New System.Windows.Forms.Label()
        Me.prbLeftUp = New System.Windows.Forms.ProgressBar()
        Me.chkMeasurement = New System.Windows.Forms.CheckBox()
        Me.trkYAdd = New System.Windows.Forms.TrackBar()
        Me.trkXAdd = New System.Windows.Forms.TrackBar()
        Me.btnSetDistance1 = New System.Windows.Forms.RadioButton()
        Me.btnSetDistance2 = New System.Windows.Forms.RadioButton()
        Me.btnSetDistanceUser = New System.Windows.Forms.RadioButton()
        Me.grpPictureMove = New System.Windows.Forms.GroupBox()
        Me.grpLogo = New System.Windows.Forms.GroupBox()
        Me.RenrotorLogo = New System.Windows.Forms.PictureBox()
        Me.lbl3rdDimension = New System.Windows.Forms.Label()
        Me.grpBasicImageType = New System.Windows.Forms.GroupBox()
        Me.chkSetPoint = New System.Windows.Forms.CheckBox()
        Me.btnImageType5 = New System.Windows.Forms.Button()
        Me.btnImageType4 = New System.Windows.Forms.Button()
        Me.btnImageType3 = New System.Windows.Forms.Button()
        Me.btnImageType2 = New System.Windows.Forms.Button()
        Me.btnImageType1 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.pbStatus = New System.Windows.Forms.ProgressBar()
        Me.Set0 = New System.Windows.Forms.Button()
        Me.cog_vertikal = New System.Windows.Forms.Label()
        Me.cog_horizental = New System.Windows.Forms.Label()
        Me.groupBox9 = New System.Windows.Forms.GroupBox()
        Me.lblBBBR = New System.Windows.Forms.Label()
        Me.lblBBTR = New System.Windows.Forms.Label()
        Me.lblBBBL = New System.Windows.Forms.Label()
        Me.lblBBTotal = New System.Windows.Forms.Label()
        Me.lblBBTL = New System.Windows.Forms.Label()
        Me.chkBalanceBoard = New System.Windows.Forms.CheckBox()
        Me.TabBalanceBoard = New System.Windows.Forms.TabControl()
        Me.TabGrp1 = New System.Windows.Forms.TabPage()
        Me.picCOG = New System.Windows.Forms.PictureBox()
        Me.TabGrp2 = New System.Windows.Forms.TabPage()
        Me.pb_cog_ver = New System.Windows.Forms.PictureBox()
        Me.pb_cog_hor = New System.Windows.Forms.PictureBox()
        Me.TabGrp3 = New System.Windows.Forms.TabPage()
        Me.Set0_Reset = New System.Windows.Forms.Button()
        Me.grpVideo = New System.Windows.Forms.GroupBox()
        Me.cutHigh = New System.Windows.Forms.Button()
        Me.cutLow = New System.Windows.Forms.Button()
        Me.sbVideo = New System.Windows.Forms.TrackBar()
        Me.lblFrame = New System.Windows.Forms.Label()
        Me.btnVideoLoad = New System.Windows.Forms.Button()
        Me.btnVideoSave = New System.Windows.Forms.Button()
        Me.btnMin = New System.Windows.Forms.Button()
        Me.btnMax = New System.Windows.Forms.Button()
        Me.btnAverage = New System.Windows.Forms.Button()
        Me.btnVideoStop = New System.Windows.Forms.Button()
        Me.btnVideoStart = New System.Windows.Forms.Button()
        Me.btnLive = New System.Windows.Forms.Button()
        Me.btnSaveCombine = New System.Windows.Forms.Button()
        Me.grpMain = New System.Windows.Forms.GroupBox()
        Me.lbl_Recording = New System.Windows.Forms.Label()
        Me.chkLivePicture = New System.Windows.Forms.CheckBox()
        Me.picLeftUp = New System.Windows.Forms.PictureBox()
        Me.picRightUp = New System.Windows.Forms.PictureBox()
        Me.picLeftDown = New System.Windows.Forms.PictureBox()
        Me.picRightDown = New System.Windows.Forms.PictureBox()
        Me.picLivePicture = New System.Windows.Forms.PictureBox()
        Me.imgDisplay = New System.Windows.Forms.PictureBox()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.btnVideo = New System.Windows.Forms.Button()
        Me.btnPause = New System.Windows.Forms.Button()
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.btnRecord = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnVollbild = New System.Windows.Forms.Button()
        Me.btn_Combine = New System.Windows.Forms.Button()
        Me.grpSettings.SuspendLayout()
        CType(Me.trkHighLight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkMaxDistance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkMinDistance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpClientinformation.SuspendLayout()
        Me.grpMeasure.SuspendLayout()
        CType(Me.trkYAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkXAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPictureMove.SuspendLayout()
        Me.grpLogo.SuspendLayout()
        CType(Me.RenrotorLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBasicImageType.SuspendLayout()
        Me.groupBox9.SuspendLayout()
        Me.TabBalanceBoard.SuspendLayout()
        Me.TabGrp1.SuspendLayout()
        CType(Me.picCOG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabGrp2.SuspendLayout()
        CType(Me.pb_cog_ver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_cog_hor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabGrp3.SuspendLayout()
        Me.grpVideo.SuspendLayout()
        CType(Me.sbVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMain.SuspendLayout()
        CType(Me.picLeftUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRightUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLeftDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRightDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLivePicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDepth
        '
        resources.ApplyResources(Me.lblDepth, "lblDepth")
        Me.lblDepth.ForeColor = System.Drawing.Color.White
        Me.lblDepth.Name = "lblDepth"
        '
        'grpSettings
        '
        Me.grpSettings.Controls.Add(Me.txtHighLight)
        Me.grpSettings.Controls.Add(Me.trkHighLight)
        Me.grpSettings.Controls.Add(Me.chkLINE)
        Me.grpSettings.Controls.Add(Me.trkMaxDistance)
        Me.grpSettings.Controls.Add(Me.lblMaxDistance)
        Me.grpSettings.Controls.Add(Me.lblMinDistance)
        Me.grpSettings.Controls.Add(Me.lblDistance)
        Me.grpSettings.Controls.Add(Me.trkMinDistance)
        Me.grpSettings.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.grpSettings, "grpSettings")
        Me.grpSettings.Name = "grpSettings"
        Me.grpSettings.TabStop = False
        '
        'txtHighLight
        '
        resources.ApplyResources(Me.txtHighLight, "txtHighLight")
        Me.txtHighLight.ForeColor = System.Drawing.Color.White
        Me.txtHighLight.Name = "txtHighLight"
        '
        'trkHighLight
        '
        resources.ApplyResources(Me.trkHighLight, "trkHighLight")
        Me.trkHighLight.Maximum = 200
        Me.trkHighLight.Name = "trkHighLight"
        Me.trkHighLight.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'chkLINE
        '
        resources.ApplyResources(Me.chkLINE, "chkLINE")
        Me.chkLINE.ForeColor = System.Drawing.Color.White
        Me.chkLINE.Name = "chkLINE"
        Me.chkLINE.UseVisualStyleBackColor = True
        '
        'trkMaxDistance
        '
        resources.ApplyResources(Me.trkMaxDistance, "trkMaxDistance")
        Me.trkMaxDistance.Maximum = 10000
        Me.trkMaxDistance.Minimum = 600
        Me.trkMaxDistance.Name = "trkMaxDistance"
        Me.trkMaxDistance.TickStyle = System.Windows.Forms.TickStyle.None
        Me.trkMaxDistance.Value = 600
        '
        'lblMaxDistance
        '
        resources.ApplyResources(Me.lblMaxDistance, "lblMaxDistance")
        Me.lblMaxDistance.ForeColor = System.Drawing.Color.White
        Me.lblMaxDistance.Name = "lblMaxDistance"
        '
        'lblMinDistance
        '
        resources.ApplyResources(Me.lblMinDistance, "lblMinDistance")
        Me.lblMinDistance.ForeColor = System.Drawing.Color.White
        Me.lblMinDistance.Name = "lblMinDistance"
        '
        'lblDistance
        '
        resources.ApplyResources(Me.lblDistance, "lblDistance")
        Me.lblDistance.ForeColor = System.Drawing.Color.White
        Me.lblDistance.Name = "lblDistance"
        '
        'trkMinDistance
        '
        resources.ApplyResources(Me.trkMinDistance, "trkMinDistance")
        Me.trkMinDistance.Maximum = 10000
        Me.trkMinDistance.Minimum = 600
        Me.trkMinDistance.Name = "trkMinDistance"
        Me.trkMinDistance.TickStyle = System.Windows.Forms.TickStyle.None
        Me.trkMinDistance.Value = 600
        '
        'cmbImageType
        '
        Me.cmbImageType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImageType.FormattingEnabled = True
        Me.cmbImageType.Items.AddRange(New Object() {resources.GetString("cmbImageType.Items"), resources.GetString("cmbImageType.Items1"), resources.GetString("cmbImageType.Items2"), resources.GetString("cmbImageType.Items3"), resources.GetString("cmbImageType.Items4"), resources.GetString("cmbImageType.Items5"), resources.GetString("cmbImageType.Items6"), resources.GetString("cmbImageType.Items7"), resources.GetString("cmbImageType.Items8"), resources.GetString("cmbImageType.Items9"), resources.GetString("cmbImageType.Items10")})
        resources.ApplyResources(Me.cmbImageType, "cmbImageType")
        Me.cmbImageType.Name = "cmbImageType"
        '
        'trkPosition
        '
        resources.ApplyResources(Me.trkPosition, "trkPosition")
        Me.trkPosition.Maximum = 27
        Me.trkPosition.Minimum = -27
        Me.trkPosition.Name = "trkPosition"
        Me.trkPosition.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'grpClientinformation
        '
        Me.grpClientinformation.Controls.Add(Me.lblPath)
        Me.grpClientinformation.Controls.Add(Me.lblRecordsetNumber)
        Me.grpClientinformation.Controls.Add(Me.lblClientNumber)
        Me.grpClientinformation.Controls.Add(Me.lblClient)
        Me.grpClientinformation.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.grpClientinformation, "grpClientinformation")
        Me.grpClientinformation.Name = "grpClientinformation"
        Me.grpClientinformation.TabStop = False
        '
        'lblPath
        '
        resources.ApplyResources(Me.lblPath, "lblPath")
        Me.lblPath.ForeColor = System.Drawing.Color.White
        Me.lblPath.Name = "lblPath"
        '
        'lblRecordsetNumber
        '
        resources.ApplyResources(Me.lblRecordsetNumber, "lblRecordsetNumber")
        Me.lblRecordsetNumber.Name = "lblRecordsetNumber"
        '
        'lblClientNumber
        '
        resources.ApplyResources(Me.lblClientNumber, "lblClientNumber")
        Me.lblClientNumber.ForeColor = System.Drawing.Color.White
        Me.lblClientNumber.Name = "lblClientNumber"
        '
        'lblClient
        '
        resources.ApplyResources(Me.lblClient, "lblClient")
        Me.lblClient.ForeColor = System.Drawing.Color.White
        Me.lblClient.Name = "lblClient"
        '
        'Timer
        '
        Me.Timer.Interval = 125
        '
        'grpMeasure
        '
        Me.grpMeasure.Controls.Add(Me.btnReset)
        Me.grpMeasure.Controls.Add(Me.chkSet0)
        Me.grpMeasure.Controls.Add(Me.lblDiffRight)
        Me.grpMeasure.Controls.Add(Me.lblDiffLeft)
        Me.grpMeasure.Controls.Add(Me.lblDiffDown)
        Me.grpMeasure.Controls.Add(Me.lblDiffUp)
        Me.grpMeasure.Controls.Add(Me.lblRightDown)
        Me.grpMeasure.Controls.Add(Me.lblLeftDown)
        Me.grpMeasure.Controls.Add(Me.prbRightDown)
        Me.grpMeasure.Controls.Add(Me.prbLeftDown)
        Me.grpMeasure.Controls.Add(Me.lblRightUp)
        Me.grpMeasure.Controls.Add(Me.prbRightUp)
        Me.grpMeasure.Controls.Add(Me.lblLeftUp)
        Me.grpMeasure.Controls.Add(Me.prbLeftUp)
        Me.grpMeasure.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.grpMeasure, "grpMeasure")
        Me.grpMeasure.Name = "grpMeasure"
        Me.grpMeasure.TabStop = False
        '
        'btnReset
        '
        Me.btnReset.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.btnReset, "btnReset")
        Me.btnReset.Name = "btnReset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'chkSet0
        '
        resources.ApplyResources(Me.chkSet0, "chkSet0")
        Me.chkSet0.ForeColor = System.Drawing.Color.Black
        Me.chkSet0.Name = "chkSet0"
        Me.chkSet0.UseVisualStyleBackColor = True
        '
        'lblDiffRight
        '
        resources.ApplyResources(Me.lblDiffRight, "lblDiffRight")
        Me.lblDiffRight.ForeColor = System.Drawing.Color.White
        Me.lblDiffRight.Name = "lblDiffRight"
        '
        'lblDiffLeft
        '
        resources.ApplyResources(Me.lblDiffLeft, "lblDiffLeft")
        Me.lblDiffLeft.ForeColor = System.Drawing.Color.White
        Me.lblDiffLeft.Name = "lblDiffLeft"
        '
        'lblDiffDown
        '
        resources.ApplyResources(Me.lblDiffDown, "lblDiffDown")
        Me.lblDiffDown.ForeColor = System.Drawing.Color.White
        Me.lblDiffDown.Name = "lblDiffDown"
        '
        'lblDiffUp
        '
        resources.ApplyResources(Me.lblDiffUp, "lblDiffUp")
        Me.lblDiffUp.ForeColor = System.Drawing.Color.White
        Me.lblDiffUp.Name = "lblDiffUp"
        '
        'lblRightDown
        '
        resources.ApplyResources(Me.lblRightDown, "lblRightDown")
        Me.lblRightDown.ForeColor = System.Drawing.Color.White
        Me.lblRightDown.Name = "lblRightDown"
        '
        'lblLeftDown
        '
        resources.ApplyResources(Me.lblLeftDown, "lblLeftDown")
        Me.lblLeftDown.ForeColor = System.Drawing.Color.White
        Me.lblLeftDown.Name = "lblLeftDown"
        '
        'prbRightDown
        '
        resources.ApplyResources(Me.prbRightDown, "prbRightDown")
        Me.prbRightDown.MarqueeAnimationSpeed = 1
        Me.prbRightDown.Name = "prbRightDown"
        Me.prbRightDown.Value = 10
        '
        'prbLeftDown
        '
        resources.ApplyResources(Me.prbLeftDown, "prbLeftDown")
        Me.prbLeftDown.MarqueeAnimationSpeed = 1
        Me.prbLeftDown.Name = "prbLeftDown"
        Me.prbLeftDown.Value = 10
        '
        'lblRightUp
        '
        resources.ApplyResources(Me.lblRightUp, "lblRightUp")
        Me.lblRightUp.ForeColor = System.Drawing.Color.White
        Me.lblRightUp.Name = "lblRightUp"
        '
        'prbRightUp
        '
        resources.ApplyResources(Me.prbRightUp, "prbRightUp")
        Me.prbRightUp.MarqueeAnimationSpeed = 1
        Me.prbRightUp.Name = "prbRightUp"
        Me.prbRightUp.Value = 10
        '
        'lblLeftUp
        '
        resources.ApplyResources(Me.lblLeftUp, "lblLeftUp")
        Me.lblLeftUp.ForeColor = System.Drawing.Color.White
        Me.lblLeftUp.Name = "lblLeftUp"
        '
        'prbLeftUp
        '
        resources.ApplyResources(Me.prbLeftUp, "prbLeftUp")
        Me.prbLeftUp.MarqueeAnimationSpeed = 1
        Me.prbLeftUp.Name = "prbLeftUp"
        Me.prbLeftUp.Value = 10
        '
        'chkMeasurement
        '
        resources.ApplyResources(Me.chkMeasurement, "chkMeasurement")
        Me.chkMeasurement.Name = "chkMeasurement"
        Me.chkMeasurement.UseVisualStyleBackColor = True
        '
        'trkYAdd
        '
        resources.ApplyResources(Me.trkYAdd, "trkYAdd")
        Me.trkYAdd.Maximum = 50
        Me.trkYAdd.Minimum = -50
        Me.trkYAdd.Name = "trkYAdd"
        Me.trkYAdd.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'trkXAdd
        '
        resources.ApplyResources(Me.trkXAdd, "trkXAdd")
        Me.trkXAdd.Maximum = 50
        Me.trkXAdd.Minimum = -50
        Me.trkXAdd.Name = "trkXAdd"
        Me.trkXAdd.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'btnSetDistance1
        '
        resources.ApplyResources(Me.btnSetDistance1, "btnSetDistance1")
        Me.btnSetDistance1.Name = "btnSetDistance1"
        Me.btnSetDistance1.UseVisualStyleBackColor = True
        '
        'btnSetDistance2
        '
        resources.ApplyResources(Me.btnSetDistance2, "btnSetDistance2")
        Me.btnSetDistance2.Name = "btnSetDistance2"
        Me.btnSetDistance2.UseVisualStyleBackColor = True
        '
        'btnSetDistanceUser
        '
        resources.ApplyResources(Me.btnSetDistanceUser, "btnSetDistanceUser")
        Me.btnSetDistanceUser.Name = "btnSetDistanceUser"
        Me.btnSetDistanceUser.UseVisualStyleBackColor = True
        '
        'grpPictureMove
        '
        Me.grpPictureMove.Controls.Add(Me.trkYAdd)
        Me.grpPictureMove.Controls.Add(Me.trkXAdd)
        resources.ApplyResources(Me.grpPictureMove, "grpPictureMove")
        Me.grpPictureMove.Name = "grpPictureMove"
        Me.grpPictureMove.TabStop = False
        '
        'grpLogo
        '
        Me.grpLogo.BackColor = System.Drawing.Color.White
        Me.grpLogo.Controls.Add(Me.RenrotorLogo)
        Me.grpLogo.Controls.Add(Me.lbl3rdDimension)
        resources.ApplyResources(Me.grpLogo, "grpLogo")
        Me.grpLogo.Name = "grpLogo"
        Me.grpLogo.TabStop = False
        '
        'RenrotorLogo
        '
        resources.ApplyResources(Me.RenrotorLogo, "RenrotorLogo")
        Me.RenrotorLogo.Name = "RenrotorLogo"
        Me.RenrotorLogo.TabStop = False
        '
        'lbl3rdDimension
        '
        resources.ApplyResources(Me.lbl3rdDimension, "lbl3rdDimension")
        Me.lbl3rdDimension.Name = "lbl3rdDimension"
        Me.lbl3rdDimension.UseCompatibleTextRendering = True
        Me.lbl3rdDimension.UseMnemonic = False
        '
        'grpBasicImageType
        '
        Me.grpBasicImageType.Controls.Add(Me.chkSetPoint)
        Me.grpBasicImageType.Controls.Add(Me.btnImageType5)
        Me.grpBasicImageType.Controls.Add(Me.btnImageType4)
        Me.grpBasicImageType.Controls.Add(Me.btnImageType3)
        Me.grpBasicImageType.Controls.Add(Me.btnImageType2)
        Me.grpBasicImageType.Controls.Add(Me.btnImageType1)
        resources.ApplyResources(Me.grpBasicImageType, "grpBasicImageType")
        Me.grpBasicImageType.Name = "grpBasicImageType"
        Me.grpBasicImageType.TabStop = False
        '
        'chkSetPoint
        '
        resources.ApplyResources(Me.chkSetPoint, "chkSetPoint")
        Me.chkSetPoint.BackColor = System.Drawing.SystemColors.Control
        Me.chkSetPoint.Name = "chkSetPoint"
        Me.chkSetPoint.UseVisualStyleBackColor = False
        '
        'btnImageType5
        '
        resources.ApplyResources(Me.btnImageType5, "btnImageType5")
        Me.btnImageType5.Name = "btnImageType5"
        Me.btnImageType5.UseVisualStyleBackColor = True
        '
        'btnImageType4
        '
        resources.ApplyResources(Me.btnImageType4, "btnImageType4")
        Me.btnImageType4.Name = "btnImageType4"
        Me.btnImageType4.UseVisualStyleBackColor = True
        '
        'btnImageType3
        '
        resources.ApplyResources(Me.btnImageType3, "btnImageType3")
        Me.btnImageType3.Name = "btnImageType3"
        Me.btnImageType3.UseVisualStyleBackColor = True
        '
        'btnImageType2
        '
        resources.ApplyResources(Me.btnImageType2, "btnImageType2")
        Me.btnImageType2.Name = "btnImageType2"
        Me.btnImageType2.UseVisualStyleBackColor = True
        '
        'btnImageType1
        '
        resources.ApplyResources(Me.btnImageType1, "btnImageType1")
        Me.btnImageType1.Name = "btnImageType1"
        Me.btnImageType1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'pbStatus
        '
        resources.ApplyResources(Me.pbStatus, "pbStatus")
        Me.pbStatus.Name = "pbStatus"
        '
        'Set0
        '
        resources.ApplyResources(Me.Set0, "Set0")
        Me.Set0.Name = "Set0"
        Me.Set0.UseVisualStyleBackColor = True
        '
        'cog_vertikal
        '
        resources.ApplyResources(Me.cog_vertikal, "cog_vertikal")
        Me.cog_vertikal.Name = "cog_vertikal"
        '
        'cog_horizental
        '
        resources.ApplyResources(Me.cog_horizental, "cog_horizental")
        Me.cog_horizental.ForeColor = System.Drawing.Color.Black
        Me.cog_horizental.Name = "cog_horizental"
        '
        'groupBox9
        '
        Me.groupBox9.Controls.Add(Me.lblBBBR)
        Me.groupBox9.Controls.Add(Me.lblBBTR)
        Me.groupBox9.Controls.Add(Me.lblBBBL)
        Me.groupBox9.Controls.Add(Me.lblBBTotal)
        Me.groupBox9.Controls.Add(Me.lblBBTL)
        resources.ApplyResources(Me.groupBox9, "groupBox9")
        Me.groupBox9.Name = "groupBox9"
        Me.groupBox9.TabStop = False
        '
        'lblBBBR
        '
        resources.ApplyResources(Me.lblBBBR, "lblBBBR")
        Me.lblBBBR.Name = "lblBBBR"
        '
        'lblBBTR
        '
        resources.ApplyResources(Me.lblBBTR, "lblBBTR")
        Me.lblBBTR.Name = "lblBBTR"
        '
        'lblBBBL
        '
        resources.ApplyResources(Me.lblBBBL, "lblBBBL")
        Me.lblBBBL.Name = "lblBBBL"
        '
        'lblBBTotal
        '
        resources.ApplyResources(Me.lblBBTotal, "lblBBTotal")
        Me.lblBBTotal.Name = "lblBBTotal"
        '
        'lblBBTL
        '
        resources.ApplyResources(Me.lblBBTL, "lblBBTL")
        Me.lblBBTL.Name = "lblBBTL"
        '
        'chkBalanceBoard
        '
        resources.ApplyResources(Me.chkBalanceBoard, "chkBalanceBoard")
        Me.chkBalanceBoard.Name = "chkBalanceBoard"
        Me.chkBalanceBoard.UseVisualStyleBackColor = True
        '
        'TabBalanceBoard
        '
        Me.TabBalanceBoard.Controls.Add(Me.TabGrp1)
        Me.TabBalanceBoard.Controls.Add(Me.TabGrp2)
        Me.TabBalanceBoard.Controls.Add(Me.TabGrp3)
        resources.ApplyResources(Me.TabBalanceBoard, "TabBalanceBoard")
        Me.TabBalanceBoard.Name = "TabBalanceBoard"
        Me.TabBalanceBoard.SelectedIndex = 0
        '
        'TabGrp1
        '
        Me.TabGrp1.Controls.Add(Me.picCOG)
        resources.ApplyResources(Me.TabGrp1, "TabGrp1")
        Me.TabGrp1.Name = "TabGrp1"
        Me.TabGrp1.UseVisualStyleBackColor = True
        '
        'picCOG
        '
        Me.picCOG.BackColor = System.Drawing.SystemColors.AppWorkspace
        resources.ApplyResources(Me.picCOG, "picCOG")
        Me.picCOG.Name = "picCOG"
        Me.picCOG.TabStop = False
        '
        'TabGrp2
        '
        Me.TabGrp2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabGrp2.Controls.Add(Me.pb_cog_ver)
        Me.TabGrp2.Controls.Add(Me.cog_horizental)
        Me.TabGrp2.Controls.Add(Me.cog_vertikal)
        Me.TabGrp2.Controls.Add(Me.pb_cog_hor)
        resources.ApplyResources(Me.TabGrp2, "TabGrp2")
        Me.TabGrp2.Name = "TabGrp2"
        '
        'pb_cog_ver
        '
        Me.pb_cog_ver.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.pb_cog_ver, "pb_cog_ver")
        Me.pb_cog_ver.Name = "pb_cog_ver"
        Me.pb_cog_ver.TabStop = False
        '
        'pb_cog_hor
        '
        Me.pb_cog_hor.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.pb_cog_hor, "pb_cog_hor")
        Me.pb_cog_hor.Name = "pb_cog_hor"
        Me.pb_cog_hor.TabStop = False
        '
        'TabGrp3
        '
        Me.TabGrp3.Controls.Add(Me.Set0_Reset)
        Me.TabGrp3.Controls.Add(Me.Set0)
        Me.TabGrp3.Controls.Add(Me.groupBox9)
        resources.ApplyResources(Me.TabGrp3, "TabGrp3")
        Me.TabGrp3.Name = "TabGrp3"
        Me.TabGrp3.UseVisualStyleBackColor = True
        '
        'Set0_Reset
        '
        resources.ApplyResources(Me.Set0_Reset, "Set0_Reset")
        Me.Set0_Reset.Name = "Set0_Reset"
        Me.Set0_Reset.UseVisualStyleBackColor = True
        '
        'grpVideo
        '
        Me.grpVideo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grpVideo.Controls.Add(Me.cutHigh)
        Me.grpVideo.Controls.Add(Me.cutLow)
        Me.grpVideo.Controls.Add(Me.sbVideo)
        Me.grpVideo.Controls.Add(Me.lblFrame)
        Me.grpVideo.Controls.Add(Me.btnVideoLoad)
        Me.grpVideo.Controls.Add(Me.btnVideoSave)
        Me.grpVideo.Controls.Add(Me.btnMin)
        Me.grpVideo.Controls.Add(Me.btnMax)
        Me.grpVideo.Controls.Add(Me.btnAverage)
        Me.grpVideo.Controls.Add(Me.btnVideoStop)
        Me.grpVideo.Controls.Add(Me.btnVideoStart)
        Me.grpVideo.Controls.Add(Me.btnLive)
        resources.ApplyResources(Me.grpVideo, "grpVideo")
        Me.grpVideo.Name = "grpVideo"
        Me.grpVideo.TabStop = False
        '
        'cutHigh
        '
        resources.ApplyResources(Me.cutHigh, "cutHigh")
        Me.cutHigh.Name = "cutHigh"
        Me.cutHigh.UseVisualStyleBackColor = True
        '
        'cutLow
        '
        resources.ApplyResources(Me.cutLow, "cutLow")
        Me.cutLow.Name = "cutLow"
        Me.cutLow.UseVisualStyleBackColor = True
        '
        'sbVideo
        '
        resources.ApplyResources(Me.sbVideo, "sbVideo")
        Me.sbVideo.Name = "sbVideo"
        '
        'lblFrame
        '
        resources.ApplyResources(Me.lblFrame, "lblFrame")
        Me.lblFrame.Name = "lblFrame"
        '
        'btnVideoLoad
        '
        resources.ApplyResources(Me.btnVideoLoad, "btnVideoLoad")
        Me.btnVideoLoad.Name = "btnVideoLoad"
        Me.btnVideoLoad.Tag = ""
        Me.btnVideoLoad.UseVisualStyleBackColor = True
        '
        'btnVideoSave
        '
        resources.ApplyResources(Me.btnVideoSave, "btnVideoSave")
        Me.btnVideoSave.Name = "btnVideoSave"
        Me.btnVideoSave.UseVisualStyleBackColor = True
        '
        'btnMin
        '
        resources.ApplyResources(Me.btnMin, "btnMin")
        Me.btnMin.Name = "btnMin"
        Me.btnMin.UseVisualStyleBackColor = True
        '
        'btnMax
        '
        resources.ApplyResources(Me.btnMax, "btnMax")
        Me.btnMax.Name = "btnMax"
        Me.btnMax.UseVisualStyleBackColor = True
        '
        'btnAverage
        '
        resources.ApplyResources(Me.btnAverage, "btnAverage")
        Me.btnAverage.Name = "btnAverage"
        Me.btnAverage.UseVisualStyleBackColor = True
        '
        'btnVideoStop
        '
        resources.ApplyResources(Me.btnVideoStop, "btnVideoStop")
        Me.btnVideoStop.Name = "btnVideoStop"
        Me.btnVideoStop.UseVisualStyleBackColor = True
        '
        'btnVideoStart
        '
        resources.ApplyResources(Me.btnVideoStart, "btnVideoStart")
        Me.btnVideoStart.Name = "btnVideoStart"
        Me.btnVideoStart.Tag = ""
        Me.btnVideoStart.UseVisualStyleBackColor = True
        '
        'btnLive
        '
        resources.ApplyResources(Me.btnLive, "btnLive")
        Me.btnLive.Name = "btnLive"
        Me.btnLive.UseVisualStyleBackColor = True
        '
        'btnSaveCombine
        '
        resources.ApplyResources(Me.btnSaveCombine, "btnSaveCombine")
        Me.btnSaveCombine.Name = "btnSaveCombine"
        Me.btnSaveCombine.UseVisualStyleBackColor = True
        '
        'grpMain
        '
        Me.grpMain.Controls.Add(Me.lbl_Recording)
        Me.grpMain.Controls.Add(Me.chkLivePicture)
        Me.grpMain.Controls.Add(Me.grpVideo)
        Me.grpMain.Controls.Add(Me.picLeftUp)
        Me.grpMain.Controls.Add(Me.picRightUp)
        Me.grpMain.Controls.Add(Me.picLeftDown)
        Me.grpMain.Controls.Add(Me.picRightDown)
        Me.grpMain.Controls.Add(Me.picLivePicture)
        Me.grpMain.Controls.Add(Me.TabBalanceBoard)
        Me.grpMain.Controls.Add(Me.imgDisplay)
        Me.grpMain.Controls.Add(Me.btnSaveCombine)
        Me.grpMain.Controls.Add(Me.btnStart)
        Me.grpMain.Controls.Add(Me.btnVideo)
        Me.grpMain.Controls.Add(Me.btnPause)
        Me.grpMain.Controls.Add(Me.btnSettings)
        Me.grpMain.Controls.Add(Me.chkBalanceBoard)
        Me.grpMain.Controls.Add(Me.grpClientinformation)
        Me.grpMain.Controls.Add(Me.pbStatus)
        Me.grpMain.Controls.Add(Me.btnRecord)
        Me.grpMain.Controls.Add(Me.Button1)
        Me.grpMain.Controls.Add(Me.grpMeasure)
        Me.grpMain.Controls.Add(Me.lblDepth)
        Me.grpMain.Controls.Add(Me.chkMeasurement)
        Me.grpMain.Controls.Add(Me.grpBasicImageType)
        Me.grpMain.Controls.Add(Me.btnLoad)
        Me.grpMain.Controls.Add(Me.btnSave)
        Me.grpMain.Controls.Add(Me.btnVollbild)
        Me.grpMain.Controls.Add(Me.btn_Combine)
        Me.grpMain.Controls.Add(Me.trkPosition)
        Me.grpMain.Controls.Add(Me.grpPictureMove)
        Me.grpMain.Controls.Add(Me.btnSetDistance1)
        Me.grpMain.Controls.Add(Me.grpSettings)
        Me.grpMain.Controls.Add(Me.btnSetDistance2)
        Me.grpMain.Controls.Add(Me.cmbImageType)
        Me.grpMain.Controls.Add(Me.btnSetDistanceUser)
        Me.grpMain.Controls.Add(Me.grpLogo)
        resources.ApplyResources(Me.grpMain, "grpMain")
        Me.grpMain.Name = "grpMain"
        Me.grpMain.TabStop = False
        '
        'lbl_Recording
        '
        Me.lbl_Recording.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.lbl_Recording, "lbl_Recording")
        Me.lbl_Recording.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl_Recording.Name = "lbl_Recording"
        '
        'chkLivePicture
        '
        resources.ApplyResources(Me.chkLivePicture, "chkLivePicture")
        Me.chkLivePicture.Name = "chkLivePicture"
        Me.chkLivePicture.UseVisualStyleBackColor = True
        '
        'picLeftUp
        '
        Me.picLeftUp.BackColor = System.Drawing.Color.Lime
        Me.picLeftUp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.picLeftUp, "picLeftUp")
        Me.picLeftUp.Name = "picLeftUp"
        Me.picLeftUp.TabStop = False
        '
        'picRightUp
        '
        Me.picRightUp.BackColor = System.Drawing.Color.Lime
        Me.picRightUp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.picRightUp, "picRightUp")
        Me.picRightUp.Name = "picRightUp"
        Me.picRightUp.TabStop = False
        '
        'picLeftDown
        '
        Me.picLeftDown.BackColor = System.Drawing.Color.Lime
        Me.picLeftDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.picLeftDown, "picLeftDown")
        Me.picLeftDown.Name = "picLeftDown"
        Me.picLeftDown.TabStop = False
        '
        'picRightDown
        '
        Me.picRightDown.BackColor = System.Drawing.Color.Lime
        Me.picRightDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.picRightDown, "picRightDown")
        Me.picRightDown.Name = "picRightDown"
        Me.picRightDown.TabStop = False
        '
        'picLivePicture
        '
        Me.picLivePicture.BackColor = System.Drawing.SystemColors.AppWorkspace
        resources.ApplyResources(Me.picLivePicture, "picLivePicture")
        Me.picLivePicture.Name = "picLivePicture"
        Me.picLivePicture.TabStop = False
        '
        'imgDisplay
        '
        Me.imgDisplay.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.imgDisplay, "imgDisplay")
        Me.imgDisplay.Name = "imgDisplay"
        Me.imgDisplay.TabStop = False
        '
        'btnStart
        '
        resources.ApplyResources(Me.btnStart, "btnStart")
        Me.btnStart.Name = "btnStart"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'btnVideo
        '
        resources.ApplyResources(Me.btnVideo, "btnVideo")
        Me.btnVideo.Name = "btnVideo"
        Me.btnVideo.Tag = ""
        Me.btnVideo.UseVisualStyleBackColor = True
        '
        'btnPause
        '
        resources.ApplyResources(Me.btnPause, "btnPause")
        Me.btnPause.Name = "btnPause"
        Me.btnPause.UseVisualStyleBackColor = True
        '
        'btnSettings
        '
        resources.ApplyResources(Me.btnSettings, "btnSettings")
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.UseVisualStyleBackColor = True
        '
        'btnRecord
        '
        resources.ApplyResources(Me.btnRecord, "btnRecord")
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        resources.ApplyResources(Me.btnLoad, "btnLoad")
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Tag = ""
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnVollbild
        '
        resources.ApplyResources(Me.btnVollbild, "btnVollbild")
        Me.btnVollbild.Name = "btnVollbild"
        Me.btnVollbild.UseVisualStyleBackColor = True
        '
        'btn_Combine
        '
        resources.ApplyResources(Me.btn_Combine, "btn_Combine")
        Me.btn_Combine.Name = "btn_Combine"
        Me.btn_Combine.UseVisualStyleBackColor = True
        '
        'frm_Monitor
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.grpMain)
        Me.KeyPreview = True
        Me.Name = "frm_Monitor"
        Me.grpSettings.ResumeLayout(False)
        Me.grpSettings.PerformLayout()
        CType(Me.trkHighLight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkMaxDistance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkMinDistance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkPosition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpClientinformation.ResumeLayout(False)
        Me.grpClientinformation.PerformLayout()
        Me.grpMeasure.ResumeLayout(False)
        Me.grpMeasure.PerformLayout()
        CType(Me.trkYAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkXAdd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPictureMove.ResumeLayout(False)
        Me.grpPictureMove.PerformLayout()
        Me.grpLogo.ResumeLayout(False)
        Me.grpLogo.PerformLayout()
        CType(Me.RenrotorLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBasicImageType.ResumeLayout(False)
        Me.grpBasicImageType.PerformLayout()
        Me.groupBox9.ResumeLayout(False)
        Me.groupBox9.PerformLayout()
        Me.TabBalanceBoard.ResumeLayout(False)
        Me.TabGrp1.ResumeLayout(False)
        CType(Me.picCOG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabGrp2.ResumeLayout(False)
        CType(Me.pb_cog_ver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_cog_hor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabGrp3.ResumeLayout(False)
        Me.grpVideo.ResumeLayout(False)
        Me.grpVideo.PerformLayout()
        CType(Me.sbVideo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMain.ResumeLayout(False)
        Me.grpMain.PerformLayout()
        CType(Me.picLeftUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRightUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLeftDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRightDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLivePicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
