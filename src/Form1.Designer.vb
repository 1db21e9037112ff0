<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
    Me.GroupBox_Input = New System.Windows.Forms.GroupBox()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
    Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
    Me.ToolStripButton_ShowControls = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
    Me.btn_LoadData = New System.Windows.Forms.ToolStripButton()
    Me.btn_SaveData = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.ToolStripButton_SaveImage = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
    Me.ToolStripButton_EditNotes = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripButton_About = New System.Windows.Forms.ToolStripButton()
    Me.GroupBox_InOutSlots = New System.Windows.Forms.GroupBox()
    Me.Label_SlotSet = New System.Windows.Forms.Label()
    Me.lbl_SlotSpeed = New System.Windows.Forms.Label()
    Me.Label_SlotGain = New System.Windows.Forms.Label()
    Me.Label_SlotSetTime = New System.Windows.Forms.Label()
    Me.Label_SlotOutput = New System.Windows.Forms.Label()
    Me.Label_SlotInput = New System.Windows.Forms.Label()
    Me.pbox_Paper = New System.Windows.Forms.PictureBox()
    Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.Label10 = New System.Windows.Forms.Label()
    Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
    Me.GroupBox_Controls = New System.Windows.Forms.GroupBox()
    Me.btn_DeleteAllMarkers = New System.Windows.Forms.Button()
    Me.btn_DeleteMarker = New System.Windows.Forms.Button()
    Me.btn_BlueMarker = New System.Windows.Forms.Button()
    Me.btn_RedMarker = New System.Windows.Forms.Button()
    Me.btn_OrangeMarker = New System.Windows.Forms.Button()
    Me.btn_GreenMarker = New System.Windows.Forms.Button()
    Me.GroupBox_AudioOptions = New System.Windows.Forms.GroupBox()
    Me.pbox_VuMeter = New System.Windows.Forms.PictureBox()
    Me.btn_AudioInputs = New System.Windows.Forms.Button()
    Me.cmb_AudioInDevices = New System.Windows.Forms.ComboBox()
    Me.chk_RecordAudio = New System.Windows.Forms.CheckBox()
    Me.cmb_BitsPerSec = New System.Windows.Forms.ComboBox()
    Me.Timer_InitialAutoSet = New System.Windows.Forms.Timer(Me.components)
    Me.pbox_AudioLevel = New System.Windows.Forms.PictureBox()
    Me.Label11 = New System.Windows.Forms.Label()
    Me.Label12 = New System.Windows.Forms.Label()
    Me.Label13 = New System.Windows.Forms.Label()
    Me.btn_StartSession = New System.Windows.Forms.Button()
    Me.btn_PlayAudio = New System.Windows.Forms.Button()
    Me.btn_ConvertAllToMp3 = New System.Windows.Forms.Button()
    Me.GroupBox_Compression = New System.Windows.Forms.GroupBox()
    Me.Label14 = New System.Windows.Forms.Label()
    Me.chk_Fast = New System.Windows.Forms.CheckBox()
    Me.tkbar_SetTime = New ValviNex.MyTrackBar()
    Me.tkbar_Speed = New ValviNex.MyTrackBar()
    Me.tkbar_Gain = New ValviNex.MyTrackBar()
    Me.AnalogMeter1 = New ValviNex.AnalogMeter()
    Me.txt_SlotSet = New ValviNex.MyTextBox()
    Me.txt_SlotSpeed = New ValviNex.MyTextBox()
    Me.txt_SlotGain = New ValviNex.MyTextBox()
    Me.txt_SlotSetTime = New ValviNex.MyTextBox()
    Me.txt_SlotOut = New ValviNex.MyTextBox()
    Me.txt_SlotIn = New ValviNex.MyTextBox()
    Me.txt_Ta = New ValviNex.MyTextBox()
    Me.txt_Res = New ValviNex.MyTextBox()
    Me.txt_InputValue = New ValviNex.MyTextBox()
    Me.GroupBox_Input.SuspendLayout()
    Me.ToolStrip1.SuspendLayout()
    Me.GroupBox_InOutSlots.SuspendLayout()
    CType(Me.pbox_Paper, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupBox_Controls.SuspendLayout()
    Me.GroupBox_AudioOptions.SuspendLayout()
    CType(Me.pbox_VuMeter, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.pbox_AudioLevel, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupBox_Compression.SuspendLayout()
    CType(Me.AnalogMeter1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'GroupBox_Input
    '
    Me.GroupBox_Input.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.GroupBox_Input.Controls.Add(Me.txt_Ta)
    Me.GroupBox_Input.Controls.Add(Me.Label3)
    Me.GroupBox_Input.Controls.Add(Me.txt_Res)
    Me.GroupBox_Input.Controls.Add(Me.Label2)
    Me.GroupBox_Input.Controls.Add(Me.txt_InputValue)
    Me.GroupBox_Input.Controls.Add(Me.Label1)
    Me.GroupBox_Input.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.GroupBox_Input.ForeColor = System.Drawing.Color.Navy
    Me.GroupBox_Input.Location = New System.Drawing.Point(10, 31)
    Me.GroupBox_Input.Name = "GroupBox_Input"
    Me.GroupBox_Input.Size = New System.Drawing.Size(146, 85)
    Me.GroupBox_Input.TabIndex = 2
    Me.GroupBox_Input.TabStop = False
    Me.GroupBox_Input.Text = "Input signal"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.ForeColor = System.Drawing.Color.Black
    Me.Label3.Location = New System.Drawing.Point(19, 60)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(58, 15)
    Me.Label3.TabIndex = 164
    Me.Label3.Text = "Tone Arm"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.ForeColor = System.Drawing.Color.Black
    Me.Label2.Location = New System.Drawing.Point(19, 40)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(57, 15)
    Me.Label2.TabIndex = 162
    Me.Label2.Text = "Rx (ohm)"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.Color.Black
    Me.Label1.Location = New System.Drawing.Point(19, 20)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(34, 15)
    Me.Label1.TabIndex = 160
    Me.Label1.Text = "Input"
    '
    'Timer1
    '
    '
    'ToolStrip1
    '
    Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_ShowControls, Me.ToolStripSeparator5, Me.btn_LoadData, Me.btn_SaveData, Me.ToolStripSeparator1, Me.ToolStripButton_SaveImage, Me.ToolStripSeparator3, Me.ToolStripButton_EditNotes, Me.ToolStripButton_About})
    Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
    Me.ToolStrip1.Name = "ToolStrip1"
    Me.ToolStrip1.ShowItemToolTips = False
    Me.ToolStrip1.Size = New System.Drawing.Size(605, 25)
    Me.ToolStrip1.TabIndex = 154
    Me.ToolStrip1.Text = "ToolStrip1"
    '
    'ToolStripButton_ShowControls
    '
    Me.ToolStripButton_ShowControls.Image = CType(resources.GetObject("ToolStripButton_ShowControls.Image"), System.Drawing.Image)
    Me.ToolStripButton_ShowControls.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ToolStripButton_ShowControls.Name = "ToolStripButton_ShowControls"
    Me.ToolStripButton_ShowControls.Size = New System.Drawing.Size(102, 22)
    Me.ToolStripButton_ShowControls.Text = "Show controls"
    Me.ToolStripButton_ShowControls.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
    '
    'ToolStripSeparator5
    '
    Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
    Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
    '
    'btn_LoadData
    '
    Me.btn_LoadData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn_LoadData.Image = CType(resources.GetObject("btn_LoadData.Image"), System.Drawing.Image)
    Me.btn_LoadData.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btn_LoadData.Name = "btn_LoadData"
    Me.btn_LoadData.Size = New System.Drawing.Size(85, 22)
    Me.btn_LoadData.Text = "Load data"
    Me.btn_LoadData.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
    Me.btn_LoadData.ToolTipText = "Load all the data from file"
    '
    'btn_SaveData
    '
    Me.btn_SaveData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn_SaveData.Image = CType(resources.GetObject("btn_SaveData.Image"), System.Drawing.Image)
    Me.btn_SaveData.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btn_SaveData.Name = "btn_SaveData"
    Me.btn_SaveData.Size = New System.Drawing.Size(85, 22)
    Me.btn_SaveData.Text = "Save data"
    Me.btn_SaveData.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
    Me.btn_SaveData.ToolTipText = "Save all the data to file"
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
    '
    'ToolStripButton_SaveImage
    '
    Me.ToolStripButton_SaveImage.Image = CType(resources.GetObject("ToolStripButton_SaveImage.Image"), System.Drawing.Image)
    Me.ToolStripButton_SaveImage.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ToolStripButton_SaveImage.Name = "ToolStripButton_SaveImage"
    Me.ToolStripButton_SaveImage.Size = New System.Drawing.Size(87, 22)
    Me.ToolStripButton_SaveImage.Text = "Save image"
    Me.ToolStripButton_SaveImage.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
    Me.ToolStripButton_SaveImage.ToolTipText = " "
    '
    'ToolStripSeparator3
    '
    Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
    Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
    '
    'ToolStripButton_EditNotes
    '
    Me.ToolStripButton_EditNotes.Image = CType(resources.GetObject("ToolStripButton_EditNotes.Image"), System.Drawing.Image)
    Me.ToolStripButton_EditNotes.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ToolStripButton_EditNotes.Name = "ToolStripButton_EditNotes"
    Me.ToolStripButton_EditNotes.Size = New System.Drawing.Size(113, 22)
    Me.ToolStripButton_EditNotes.Text = "Edit annotations"
    Me.ToolStripButton_EditNotes.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
    '
    'ToolStripButton_About
    '
    Me.ToolStripButton_About.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.ToolStripButton_About.Image = CType(resources.GetObject("ToolStripButton_About.Image"), System.Drawing.Image)
    Me.ToolStripButton_About.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ToolStripButton_About.Name = "ToolStripButton_About"
    Me.ToolStripButton_About.Size = New System.Drawing.Size(60, 22)
    Me.ToolStripButton_About.Text = "About"
    Me.ToolStripButton_About.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
    Me.ToolStripButton_About.ToolTipText = " "
    '
    'GroupBox_InOutSlots
    '
    Me.GroupBox_InOutSlots.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.GroupBox_InOutSlots.Controls.Add(Me.txt_SlotSet)
    Me.GroupBox_InOutSlots.Controls.Add(Me.Label_SlotSet)
    Me.GroupBox_InOutSlots.Controls.Add(Me.txt_SlotSpeed)
    Me.GroupBox_InOutSlots.Controls.Add(Me.lbl_SlotSpeed)
    Me.GroupBox_InOutSlots.Controls.Add(Me.txt_SlotGain)
    Me.GroupBox_InOutSlots.Controls.Add(Me.Label_SlotGain)
    Me.GroupBox_InOutSlots.Controls.Add(Me.txt_SlotSetTime)
    Me.GroupBox_InOutSlots.Controls.Add(Me.Label_SlotSetTime)
    Me.GroupBox_InOutSlots.Controls.Add(Me.txt_SlotOut)
    Me.GroupBox_InOutSlots.Controls.Add(Me.Label_SlotOutput)
    Me.GroupBox_InOutSlots.Controls.Add(Me.txt_SlotIn)
    Me.GroupBox_InOutSlots.Controls.Add(Me.Label_SlotInput)
    Me.GroupBox_InOutSlots.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.GroupBox_InOutSlots.ForeColor = System.Drawing.Color.Navy
    Me.GroupBox_InOutSlots.Location = New System.Drawing.Point(10, 123)
    Me.GroupBox_InOutSlots.Name = "GroupBox_InOutSlots"
    Me.GroupBox_InOutSlots.Size = New System.Drawing.Size(146, 140)
    Me.GroupBox_InOutSlots.TabIndex = 157
    Me.GroupBox_InOutSlots.TabStop = False
    Me.GroupBox_InOutSlots.Text = "InOut Slots"
    '
    'Label_SlotSet
    '
    Me.Label_SlotSet.AutoSize = True
    Me.Label_SlotSet.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label_SlotSet.ForeColor = System.Drawing.Color.Black
    Me.Label_SlotSet.Location = New System.Drawing.Point(19, 60)
    Me.Label_SlotSet.Name = "Label_SlotSet"
    Me.Label_SlotSet.Size = New System.Drawing.Size(25, 15)
    Me.Label_SlotSet.TabIndex = 138
    Me.Label_SlotSet.Text = "Set"
    '
    'lbl_SlotSpeed
    '
    Me.lbl_SlotSpeed.AutoSize = True
    Me.lbl_SlotSpeed.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lbl_SlotSpeed.ForeColor = System.Drawing.Color.Black
    Me.lbl_SlotSpeed.Location = New System.Drawing.Point(19, 117)
    Me.lbl_SlotSpeed.Name = "lbl_SlotSpeed"
    Me.lbl_SlotSpeed.Size = New System.Drawing.Size(43, 15)
    Me.lbl_SlotSpeed.TabIndex = 136
    Me.lbl_SlotSpeed.Text = "Speed"
    '
    'Label_SlotGain
    '
    Me.Label_SlotGain.AutoSize = True
    Me.Label_SlotGain.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label_SlotGain.ForeColor = System.Drawing.Color.Black
    Me.Label_SlotGain.Location = New System.Drawing.Point(19, 98)
    Me.Label_SlotGain.Name = "Label_SlotGain"
    Me.Label_SlotGain.Size = New System.Drawing.Size(33, 15)
    Me.Label_SlotGain.TabIndex = 134
    Me.Label_SlotGain.Text = "Gain"
    '
    'Label_SlotSetTime
    '
    Me.Label_SlotSetTime.AutoSize = True
    Me.Label_SlotSetTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label_SlotSetTime.ForeColor = System.Drawing.Color.Black
    Me.Label_SlotSetTime.Location = New System.Drawing.Point(19, 79)
    Me.Label_SlotSetTime.Name = "Label_SlotSetTime"
    Me.Label_SlotSetTime.Size = New System.Drawing.Size(52, 15)
    Me.Label_SlotSetTime.TabIndex = 132
    Me.Label_SlotSetTime.Text = "Set time"
    '
    'Label_SlotOutput
    '
    Me.Label_SlotOutput.AutoSize = True
    Me.Label_SlotOutput.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label_SlotOutput.ForeColor = System.Drawing.Color.Black
    Me.Label_SlotOutput.Location = New System.Drawing.Point(19, 41)
    Me.Label_SlotOutput.Name = "Label_SlotOutput"
    Me.Label_SlotOutput.Size = New System.Drawing.Size(43, 15)
    Me.Label_SlotOutput.TabIndex = 130
    Me.Label_SlotOutput.Text = "Output"
    '
    'Label_SlotInput
    '
    Me.Label_SlotInput.AutoSize = True
    Me.Label_SlotInput.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label_SlotInput.ForeColor = System.Drawing.Color.Black
    Me.Label_SlotInput.Location = New System.Drawing.Point(19, 22)
    Me.Label_SlotInput.Name = "Label_SlotInput"
    Me.Label_SlotInput.Size = New System.Drawing.Size(34, 15)
    Me.Label_SlotInput.TabIndex = 128
    Me.Label_SlotInput.Text = "Input"
    '
    'pbox_Paper
    '
    Me.pbox_Paper.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pbox_Paper.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.pbox_Paper.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.pbox_Paper.Location = New System.Drawing.Point(53, 270)
    Me.pbox_Paper.Name = "pbox_Paper"
    Me.pbox_Paper.Size = New System.Drawing.Size(526, 164)
    Me.pbox_Paper.TabIndex = 160
    Me.pbox_Paper.TabStop = False
    '
    'Timer2
    '
    '
    'Label4
    '
    Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label4.AutoSize = True
    Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.ForeColor = System.Drawing.Color.Black
    Me.Label4.Location = New System.Drawing.Point(579, 269)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(20, 15)
    Me.Label4.TabIndex = 164
    Me.Label4.Text = "TA"
    '
    'Label5
    '
    Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label5.AutoSize = True
    Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label5.ForeColor = System.Drawing.Color.Black
    Me.Label5.Location = New System.Drawing.Point(580, 288)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(14, 15)
    Me.Label5.TabIndex = 165
    Me.Label5.Text = "1"
    '
    'Label6
    '
    Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label6.AutoSize = True
    Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label6.ForeColor = System.Drawing.Color.Black
    Me.Label6.Location = New System.Drawing.Point(580, 313)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(14, 15)
    Me.Label6.TabIndex = 166
    Me.Label6.Text = "2"
    '
    'Label7
    '
    Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label7.AutoSize = True
    Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label7.ForeColor = System.Drawing.Color.Black
    Me.Label7.Location = New System.Drawing.Point(580, 337)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(14, 15)
    Me.Label7.TabIndex = 167
    Me.Label7.Text = "3"
    '
    'Label8
    '
    Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label8.AutoSize = True
    Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label8.ForeColor = System.Drawing.Color.Black
    Me.Label8.Location = New System.Drawing.Point(580, 362)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(21, 15)
    Me.Label8.TabIndex = 168
    Me.Label8.Text = "4 -"
    '
    'Label9
    '
    Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label9.AutoSize = True
    Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label9.ForeColor = System.Drawing.Color.Black
    Me.Label9.Location = New System.Drawing.Point(580, 386)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(14, 15)
    Me.Label9.TabIndex = 169
    Me.Label9.Text = "5"
    '
    'Label10
    '
    Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label10.AutoSize = True
    Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label10.ForeColor = System.Drawing.Color.Black
    Me.Label10.Location = New System.Drawing.Point(580, 411)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(14, 15)
    Me.Label10.TabIndex = 170
    Me.Label10.Text = "6"
    '
    'StatusStrip1
    '
    Me.StatusStrip1.AutoSize = False
    Me.StatusStrip1.BackColor = System.Drawing.Color.Transparent
    Me.StatusStrip1.Location = New System.Drawing.Point(0, 480)
    Me.StatusStrip1.Name = "StatusStrip1"
    Me.StatusStrip1.Size = New System.Drawing.Size(605, 18)
    Me.StatusStrip1.SizingGrip = False
    Me.StatusStrip1.TabIndex = 223
    Me.StatusStrip1.Text = "StatusStrip1"
    '
    'GroupBox_Controls
    '
    Me.GroupBox_Controls.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.GroupBox_Controls.Controls.Add(Me.btn_DeleteAllMarkers)
    Me.GroupBox_Controls.Controls.Add(Me.btn_DeleteMarker)
    Me.GroupBox_Controls.Controls.Add(Me.btn_BlueMarker)
    Me.GroupBox_Controls.Controls.Add(Me.btn_RedMarker)
    Me.GroupBox_Controls.Controls.Add(Me.btn_OrangeMarker)
    Me.GroupBox_Controls.Controls.Add(Me.btn_GreenMarker)
    Me.GroupBox_Controls.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.GroupBox_Controls.ForeColor = System.Drawing.Color.Navy
    Me.GroupBox_Controls.Location = New System.Drawing.Point(358, 263)
    Me.GroupBox_Controls.Name = "GroupBox_Controls"
    Me.GroupBox_Controls.Size = New System.Drawing.Size(146, 233)
    Me.GroupBox_Controls.TabIndex = 224
    Me.GroupBox_Controls.TabStop = False
    Me.GroupBox_Controls.Text = "Markers"
    '
    'btn_DeleteAllMarkers
    '
    Me.btn_DeleteAllMarkers.BackColor = System.Drawing.Color.WhiteSmoke
    Me.btn_DeleteAllMarkers.FlatAppearance.BorderColor = System.Drawing.Color.Gray
    Me.btn_DeleteAllMarkers.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn_DeleteAllMarkers.ForeColor = System.Drawing.Color.Black
    Me.btn_DeleteAllMarkers.Location = New System.Drawing.Point(10, 188)
    Me.btn_DeleteAllMarkers.Name = "btn_DeleteAllMarkers"
    Me.btn_DeleteAllMarkers.Size = New System.Drawing.Size(127, 36)
    Me.btn_DeleteAllMarkers.TabIndex = 33
    Me.btn_DeleteAllMarkers.Text = "Delete all markers"
    Me.btn_DeleteAllMarkers.UseVisualStyleBackColor = False
    '
    'btn_DeleteMarker
    '
    Me.btn_DeleteMarker.BackColor = System.Drawing.Color.WhiteSmoke
    Me.btn_DeleteMarker.FlatAppearance.BorderColor = System.Drawing.Color.Gray
    Me.btn_DeleteMarker.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn_DeleteMarker.ForeColor = System.Drawing.Color.Black
    Me.btn_DeleteMarker.Location = New System.Drawing.Point(10, 150)
    Me.btn_DeleteMarker.Name = "btn_DeleteMarker"
    Me.btn_DeleteMarker.Size = New System.Drawing.Size(127, 36)
    Me.btn_DeleteMarker.TabIndex = 32
    Me.btn_DeleteMarker.Text = "Delete marker"
    Me.btn_DeleteMarker.UseVisualStyleBackColor = False
    '
    'btn_BlueMarker
    '
    Me.btn_BlueMarker.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.btn_BlueMarker.FlatAppearance.BorderColor = System.Drawing.Color.Gray
    Me.btn_BlueMarker.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn_BlueMarker.ForeColor = System.Drawing.Color.Black
    Me.btn_BlueMarker.Location = New System.Drawing.Point(10, 116)
    Me.btn_BlueMarker.Name = "btn_BlueMarker"
    Me.btn_BlueMarker.Size = New System.Drawing.Size(127, 29)
    Me.btn_BlueMarker.TabIndex = 30
    Me.btn_BlueMarker.Text = "Blue marker"
    Me.btn_BlueMarker.UseVisualStyleBackColor = False
    '
    'btn_RedMarker
    '
    Me.btn_RedMarker.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(140, Byte), Integer))
    Me.btn_RedMarker.FlatAppearance.BorderColor = System.Drawing.Color.Gray
    Me.btn_RedMarker.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn_RedMarker.ForeColor = System.Drawing.Color.Black
    Me.btn_RedMarker.Location = New System.Drawing.Point(10, 20)
    Me.btn_RedMarker.Name = "btn_RedMarker"
    Me.btn_RedMarker.Size = New System.Drawing.Size(127, 29)
    Me.btn_RedMarker.TabIndex = 28
    Me.btn_RedMarker.Text = "Red marker"
    Me.btn_RedMarker.UseVisualStyleBackColor = False
    '
    'btn_OrangeMarker
    '
    Me.btn_OrangeMarker.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(140, Byte), Integer))
    Me.btn_OrangeMarker.FlatAppearance.BorderColor = System.Drawing.Color.Gray
    Me.btn_OrangeMarker.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn_OrangeMarker.ForeColor = System.Drawing.Color.Black
    Me.btn_OrangeMarker.Location = New System.Drawing.Point(10, 52)
    Me.btn_OrangeMarker.Name = "btn_OrangeMarker"
    Me.btn_OrangeMarker.Size = New System.Drawing.Size(127, 29)
    Me.btn_OrangeMarker.TabIndex = 27
    Me.btn_OrangeMarker.Text = "Orange marker"
    Me.btn_OrangeMarker.UseVisualStyleBackColor = False
    '
    'btn_GreenMarker
    '
    Me.btn_GreenMarker.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.btn_GreenMarker.FlatAppearance.BorderColor = System.Drawing.Color.Gray
    Me.btn_GreenMarker.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn_GreenMarker.ForeColor = System.Drawing.Color.Black
    Me.btn_GreenMarker.Location = New System.Drawing.Point(10, 84)
    Me.btn_GreenMarker.Name = "btn_GreenMarker"
    Me.btn_GreenMarker.Size = New System.Drawing.Size(127, 29)
    Me.btn_GreenMarker.TabIndex = 26
    Me.btn_GreenMarker.Text = "Green marker"
    Me.btn_GreenMarker.UseVisualStyleBackColor = False
    '
    'GroupBox_AudioOptions
    '
    Me.GroupBox_AudioOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.GroupBox_AudioOptions.Controls.Add(Me.pbox_VuMeter)
    Me.GroupBox_AudioOptions.Controls.Add(Me.btn_AudioInputs)
    Me.GroupBox_AudioOptions.Controls.Add(Me.cmb_AudioInDevices)
    Me.GroupBox_AudioOptions.Controls.Add(Me.chk_RecordAudio)
    Me.GroupBox_AudioOptions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.GroupBox_AudioOptions.ForeColor = System.Drawing.Color.Navy
    Me.GroupBox_AudioOptions.Location = New System.Drawing.Point(200, 264)
    Me.GroupBox_AudioOptions.Name = "GroupBox_AudioOptions"
    Me.GroupBox_AudioOptions.Size = New System.Drawing.Size(146, 125)
    Me.GroupBox_AudioOptions.TabIndex = 225
    Me.GroupBox_AudioOptions.TabStop = False
    Me.GroupBox_AudioOptions.Text = "Audio options"
    '
    'pbox_VuMeter
    '
    Me.pbox_VuMeter.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.pbox_VuMeter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.pbox_VuMeter.Location = New System.Drawing.Point(14, 44)
    Me.pbox_VuMeter.Name = "pbox_VuMeter"
    Me.pbox_VuMeter.Size = New System.Drawing.Size(120, 17)
    Me.pbox_VuMeter.TabIndex = 227
    Me.pbox_VuMeter.TabStop = False
    '
    'btn_AudioInputs
    '
    Me.btn_AudioInputs.BackColor = System.Drawing.Color.White
    Me.btn_AudioInputs.FlatAppearance.BorderColor = System.Drawing.Color.Gray
    Me.btn_AudioInputs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btn_AudioInputs.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn_AudioInputs.ForeColor = System.Drawing.Color.Black
    Me.btn_AudioInputs.Location = New System.Drawing.Point(14, 66)
    Me.btn_AudioInputs.Name = "btn_AudioInputs"
    Me.btn_AudioInputs.Size = New System.Drawing.Size(120, 24)
    Me.btn_AudioInputs.TabIndex = 25
    Me.btn_AudioInputs.Text = "Audio inputs"
    Me.btn_AudioInputs.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.btn_AudioInputs.UseVisualStyleBackColor = False
    '
    'cmb_AudioInDevices
    '
    Me.cmb_AudioInDevices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmb_AudioInDevices.FormattingEnabled = True
    Me.cmb_AudioInDevices.Location = New System.Drawing.Point(14, 94)
    Me.cmb_AudioInDevices.Name = "cmb_AudioInDevices"
    Me.cmb_AudioInDevices.Size = New System.Drawing.Size(120, 22)
    Me.cmb_AudioInDevices.TabIndex = 26
    '
    'chk_RecordAudio
    '
    Me.chk_RecordAudio.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.chk_RecordAudio.Checked = True
    Me.chk_RecordAudio.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chk_RecordAudio.ForeColor = System.Drawing.Color.Black
    Me.chk_RecordAudio.Location = New System.Drawing.Point(17, 21)
    Me.chk_RecordAudio.Name = "chk_RecordAudio"
    Me.chk_RecordAudio.Size = New System.Drawing.Size(114, 21)
    Me.chk_RecordAudio.TabIndex = 23
    Me.chk_RecordAudio.Text = "Record audio"
    Me.chk_RecordAudio.UseVisualStyleBackColor = True
    '
    'cmb_BitsPerSec
    '
    Me.cmb_BitsPerSec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmb_BitsPerSec.FormattingEnabled = True
    Me.cmb_BitsPerSec.Items.AddRange(New Object() {"192 kbps", "128 kbps", "64 kbps", "32 kbps", "16 kbps"})
    Me.cmb_BitsPerSec.Location = New System.Drawing.Point(53, 69)
    Me.cmb_BitsPerSec.Name = "cmb_BitsPerSec"
    Me.cmb_BitsPerSec.Size = New System.Drawing.Size(78, 22)
    Me.cmb_BitsPerSec.TabIndex = 27
    '
    'Timer_InitialAutoSet
    '
    '
    'pbox_AudioLevel
    '
    Me.pbox_AudioLevel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pbox_AudioLevel.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.pbox_AudioLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.pbox_AudioLevel.Location = New System.Drawing.Point(53, 437)
    Me.pbox_AudioLevel.Name = "pbox_AudioLevel"
    Me.pbox_AudioLevel.Size = New System.Drawing.Size(526, 38)
    Me.pbox_AudioLevel.TabIndex = 226
    Me.pbox_AudioLevel.TabStop = False
    '
    'Label11
    '
    Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label11.AutoSize = True
    Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label11.ForeColor = System.Drawing.Color.Black
    Me.Label11.Location = New System.Drawing.Point(581, 436)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(20, 14)
    Me.Label11.TabIndex = 227
    Me.Label11.Text = "dB"
    '
    'Label12
    '
    Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label12.AutoSize = True
    Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label12.ForeColor = System.Drawing.Color.Black
    Me.Label12.Location = New System.Drawing.Point(579, 449)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(23, 14)
    Me.Label12.TabIndex = 228
    Me.Label12.Text = "-10"
    '
    'Label13
    '
    Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label13.AutoSize = True
    Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label13.ForeColor = System.Drawing.Color.Black
    Me.Label13.Location = New System.Drawing.Point(579, 464)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(23, 14)
    Me.Label13.TabIndex = 229
    Me.Label13.Text = "-20"
    '
    'btn_StartSession
    '
    Me.btn_StartSession.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(150, Byte), Integer))
    Me.btn_StartSession.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btn_StartSession.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
    Me.btn_StartSession.FlatAppearance.BorderSize = 0
    Me.btn_StartSession.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
    Me.btn_StartSession.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightYellow
    Me.btn_StartSession.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btn_StartSession.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn_StartSession.ForeColor = System.Drawing.Color.Black
    Me.btn_StartSession.Location = New System.Drawing.Point(55, 273)
    Me.btn_StartSession.Name = "btn_StartSession"
    Me.btn_StartSession.Size = New System.Drawing.Size(90, 21)
    Me.btn_StartSession.TabIndex = 230
    Me.btn_StartSession.Text = "Start session"
    Me.btn_StartSession.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.btn_StartSession.UseVisualStyleBackColor = False
    '
    'btn_PlayAudio
    '
    Me.btn_PlayAudio.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(150, Byte), Integer))
    Me.btn_PlayAudio.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
    Me.btn_PlayAudio.FlatAppearance.BorderSize = 0
    Me.btn_PlayAudio.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
    Me.btn_PlayAudio.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightYellow
    Me.btn_PlayAudio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btn_PlayAudio.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn_PlayAudio.ForeColor = System.Drawing.Color.Black
    Me.btn_PlayAudio.Location = New System.Drawing.Point(7, 439)
    Me.btn_PlayAudio.Name = "btn_PlayAudio"
    Me.btn_PlayAudio.Size = New System.Drawing.Size(42, 37)
    Me.btn_PlayAudio.TabIndex = 231
    Me.btn_PlayAudio.Text = "Play"
    Me.btn_PlayAudio.UseVisualStyleBackColor = False
    '
    'btn_ConvertAllToMp3
    '
    Me.btn_ConvertAllToMp3.BackColor = System.Drawing.Color.White
    Me.btn_ConvertAllToMp3.FlatAppearance.BorderColor = System.Drawing.Color.Gray
    Me.btn_ConvertAllToMp3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btn_ConvertAllToMp3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn_ConvertAllToMp3.ForeColor = System.Drawing.Color.Black
    Me.btn_ConvertAllToMp3.Location = New System.Drawing.Point(11, 22)
    Me.btn_ConvertAllToMp3.Name = "btn_ConvertAllToMp3"
    Me.btn_ConvertAllToMp3.Size = New System.Drawing.Size(120, 40)
    Me.btn_ConvertAllToMp3.TabIndex = 228
    Me.btn_ConvertAllToMp3.Text = "Convert all audio files to MP3"
    Me.btn_ConvertAllToMp3.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.btn_ConvertAllToMp3.UseVisualStyleBackColor = False
    '
    'GroupBox_Compression
    '
    Me.GroupBox_Compression.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.GroupBox_Compression.Controls.Add(Me.cmb_BitsPerSec)
    Me.GroupBox_Compression.Controls.Add(Me.Label14)
    Me.GroupBox_Compression.Controls.Add(Me.btn_ConvertAllToMp3)
    Me.GroupBox_Compression.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.GroupBox_Compression.ForeColor = System.Drawing.Color.Navy
    Me.GroupBox_Compression.Location = New System.Drawing.Point(200, 394)
    Me.GroupBox_Compression.Name = "GroupBox_Compression"
    Me.GroupBox_Compression.Size = New System.Drawing.Size(146, 100)
    Me.GroupBox_Compression.TabIndex = 232
    Me.GroupBox_Compression.TabStop = False
    Me.GroupBox_Compression.Text = "Audio compression"
    '
    'Label14
    '
    Me.Label14.AutoSize = True
    Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label14.ForeColor = System.Drawing.Color.Black
    Me.Label14.Location = New System.Drawing.Point(10, 73)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.Size(44, 14)
    Me.Label14.TabIndex = 229
    Me.Label14.Text = "Quality"
    '
    'chk_Fast
    '
    Me.chk_Fast.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.chk_Fast.AutoSize = True
    Me.chk_Fast.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(200, Byte), Integer))
    Me.chk_Fast.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.chk_Fast.Checked = True
    Me.chk_Fast.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chk_Fast.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chk_Fast.Location = New System.Drawing.Point(561, 112)
    Me.chk_Fast.Name = "chk_Fast"
    Me.chk_Fast.Size = New System.Drawing.Size(32, 30)
    Me.chk_Fast.TabIndex = 233
    Me.chk_Fast.Text = "FAST"
    Me.chk_Fast.UseVisualStyleBackColor = False
    '
    'tkbar_SetTime
    '
    Me.tkbar_SetTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.tkbar_SetTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(180, Byte), Integer))
    Me.tkbar_SetTime.BorderRoundRectSize = New System.Drawing.Size(8, 8)
    Me.tkbar_SetTime.DefaultValue = 20
    Me.tkbar_SetTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.tkbar_SetTime.ForeColor = System.Drawing.Color.Black
    Me.tkbar_SetTime.LargeChange = CType(5UI, UInteger)
    Me.tkbar_SetTime.Location = New System.Drawing.Point(172, 223)
    Me.tkbar_SetTime.Logaritmicity = 1.0!
    Me.tkbar_SetTime.Maximum = 50
    Me.tkbar_SetTime.Name = "tkbar_SetTime"
    Me.tkbar_SetTime.Orientation = System.Windows.Forms.Orientation.Horizontal
    Me.tkbar_SetTime.ShowTextAlways = True
    Me.tkbar_SetTime.Size = New System.Drawing.Size(188, 33)
    Me.tkbar_SetTime.SmallChange = CType(1UI, UInteger)
    Me.tkbar_SetTime.TabIndex = 163
    Me.tkbar_SetTime.Text = "Set time (sec)"
    Me.tkbar_SetTime.TextColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
    Me.tkbar_SetTime.ThumbRoundRectSize = New System.Drawing.Size(12, 12)
    Me.tkbar_SetTime.ThumbSize = 16
    Me.tkbar_SetTime.TickStyle = System.Windows.Forms.TickStyle.None
    Me.tkbar_SetTime.Value = 20
    '
    'tkbar_Speed
    '
    Me.tkbar_Speed.BackColor = System.Drawing.Color.Transparent
    Me.tkbar_Speed.BorderRoundRectSize = New System.Drawing.Size(8, 8)
    Me.tkbar_Speed.DefaultValue = 100
    Me.tkbar_Speed.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.tkbar_Speed.ForeColor = System.Drawing.Color.Black
    Me.tkbar_Speed.LargeChange = CType(5UI, UInteger)
    Me.tkbar_Speed.Location = New System.Drawing.Point(9, 270)
    Me.tkbar_Speed.Logaritmicity = 1.0!
    Me.tkbar_Speed.Maximum = 50
    Me.tkbar_Speed.Minimum = 1
    Me.tkbar_Speed.Name = "tkbar_Speed"
    Me.tkbar_Speed.Orientation = System.Windows.Forms.Orientation.Vertical
    Me.tkbar_Speed.ShowTextAlways = True
    Me.tkbar_Speed.Size = New System.Drawing.Size(38, 164)
    Me.tkbar_Speed.SmallChange = CType(1UI, UInteger)
    Me.tkbar_Speed.TabIndex = 162
    Me.tkbar_Speed.Text = "Speed"
    Me.tkbar_Speed.TextColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
    Me.tkbar_Speed.ThumbRoundRectSize = New System.Drawing.Size(12, 12)
    Me.tkbar_Speed.ThumbSize = 16
    Me.tkbar_Speed.TickStyle = System.Windows.Forms.TickStyle.None
    '
    'tkbar_Gain
    '
    Me.tkbar_Gain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.tkbar_Gain.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(180, Byte), Integer))
    Me.tkbar_Gain.BorderRoundRectSize = New System.Drawing.Size(8, 8)
    Me.tkbar_Gain.DefaultValue = 20
    Me.tkbar_Gain.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.tkbar_Gain.ForeColor = System.Drawing.Color.Black
    Me.tkbar_Gain.LargeChange = CType(5UI, UInteger)
    Me.tkbar_Gain.Location = New System.Drawing.Point(402, 223)
    Me.tkbar_Gain.Logaritmicity = 1.0!
    Me.tkbar_Gain.Maximum = 50
    Me.tkbar_Gain.Minimum = 1
    Me.tkbar_Gain.Name = "tkbar_Gain"
    Me.tkbar_Gain.Orientation = System.Windows.Forms.Orientation.Horizontal
    Me.tkbar_Gain.ShowTextAlways = True
    Me.tkbar_Gain.Size = New System.Drawing.Size(188, 33)
    Me.tkbar_Gain.SmallChange = CType(1UI, UInteger)
    Me.tkbar_Gain.TabIndex = 161
    Me.tkbar_Gain.Text = "Gain"
    Me.tkbar_Gain.TextColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
    Me.tkbar_Gain.ThumbRoundRectSize = New System.Drawing.Size(12, 12)
    Me.tkbar_Gain.ThumbSize = 16
    Me.tkbar_Gain.TickStyle = System.Windows.Forms.TickStyle.None
    Me.tkbar_Gain.Value = 20
    '
    'AnalogMeter1
    '
    Me.AnalogMeter1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AnalogMeter1.BackColor = System.Drawing.Color.Transparent
    Me.AnalogMeter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.AnalogMeter1.Image = CType(resources.GetObject("AnalogMeter1.Image"), System.Drawing.Image)
    Me.AnalogMeter1.Location = New System.Drawing.Point(167, 33)
    Me.AnalogMeter1.Name = "AnalogMeter1"
    Me.AnalogMeter1.Size = New System.Drawing.Size(428, 230)
    Me.AnalogMeter1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.AnalogMeter1.TabIndex = 155
    Me.AnalogMeter1.TabStop = False
    '
    'txt_SlotSet
    '
    Me.txt_SlotSet.ArrowsIncrement = 1.0R
    Me.txt_SlotSet.BackColor = System.Drawing.Color.MintCream
    Me.txt_SlotSet.BackColor_Over = System.Drawing.Color.Moccasin
    Me.txt_SlotSet.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txt_SlotSet.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txt_SlotSet.ForeColor = System.Drawing.Color.Black
    Me.txt_SlotSet.Increment = 0.2R
    Me.txt_SlotSet.Location = New System.Drawing.Point(82, 58)
    Me.txt_SlotSet.MaxLength = 3
    Me.txt_SlotSet.MaxValue = 999.0R
    Me.txt_SlotSet.MinValue = -1.0R
    Me.txt_SlotSet.Name = "txt_SlotSet"
    Me.txt_SlotSet.NumericValue = -1.0R
    Me.txt_SlotSet.NumericValueInteger = -1
    Me.txt_SlotSet.RectangleColor = System.Drawing.Color.PowderBlue
    Me.txt_SlotSet.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
    Me.txt_SlotSet.RoundingStep = 0.0R
    Me.txt_SlotSet.ShadowColor = System.Drawing.Color.LightGray
    Me.txt_SlotSet.Size = New System.Drawing.Size(49, 16)
    Me.txt_SlotSet.TabIndex = 137
    Me.txt_SlotSet.Text = "-1"
    Me.txt_SlotSet.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'txt_SlotSpeed
    '
    Me.txt_SlotSpeed.ArrowsIncrement = 1.0R
    Me.txt_SlotSpeed.BackColor = System.Drawing.Color.MintCream
    Me.txt_SlotSpeed.BackColor_Over = System.Drawing.Color.Moccasin
    Me.txt_SlotSpeed.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txt_SlotSpeed.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txt_SlotSpeed.ForeColor = System.Drawing.Color.Black
    Me.txt_SlotSpeed.Increment = 0.2R
    Me.txt_SlotSpeed.Location = New System.Drawing.Point(82, 115)
    Me.txt_SlotSpeed.MaxLength = 3
    Me.txt_SlotSpeed.MaxValue = 999.0R
    Me.txt_SlotSpeed.MinValue = -1.0R
    Me.txt_SlotSpeed.Name = "txt_SlotSpeed"
    Me.txt_SlotSpeed.NumericValue = -1.0R
    Me.txt_SlotSpeed.NumericValueInteger = -1
    Me.txt_SlotSpeed.RectangleColor = System.Drawing.Color.PowderBlue
    Me.txt_SlotSpeed.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
    Me.txt_SlotSpeed.RoundingStep = 0.0R
    Me.txt_SlotSpeed.ShadowColor = System.Drawing.Color.LightGray
    Me.txt_SlotSpeed.Size = New System.Drawing.Size(49, 16)
    Me.txt_SlotSpeed.TabIndex = 135
    Me.txt_SlotSpeed.Text = "-1"
    Me.txt_SlotSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'txt_SlotGain
    '
    Me.txt_SlotGain.ArrowsIncrement = 1.0R
    Me.txt_SlotGain.BackColor = System.Drawing.Color.MintCream
    Me.txt_SlotGain.BackColor_Over = System.Drawing.Color.Moccasin
    Me.txt_SlotGain.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txt_SlotGain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txt_SlotGain.ForeColor = System.Drawing.Color.Black
    Me.txt_SlotGain.Increment = 0.2R
    Me.txt_SlotGain.Location = New System.Drawing.Point(82, 96)
    Me.txt_SlotGain.MaxLength = 3
    Me.txt_SlotGain.MaxValue = 999.0R
    Me.txt_SlotGain.MinValue = -1.0R
    Me.txt_SlotGain.Name = "txt_SlotGain"
    Me.txt_SlotGain.NumericValue = -1.0R
    Me.txt_SlotGain.NumericValueInteger = -1
    Me.txt_SlotGain.RectangleColor = System.Drawing.Color.PowderBlue
    Me.txt_SlotGain.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
    Me.txt_SlotGain.RoundingStep = 0.0R
    Me.txt_SlotGain.ShadowColor = System.Drawing.Color.LightGray
    Me.txt_SlotGain.Size = New System.Drawing.Size(49, 16)
    Me.txt_SlotGain.TabIndex = 133
    Me.txt_SlotGain.Text = "-1"
    Me.txt_SlotGain.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'txt_SlotSetTime
    '
    Me.txt_SlotSetTime.ArrowsIncrement = 1.0R
    Me.txt_SlotSetTime.BackColor = System.Drawing.Color.MintCream
    Me.txt_SlotSetTime.BackColor_Over = System.Drawing.Color.Moccasin
    Me.txt_SlotSetTime.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txt_SlotSetTime.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txt_SlotSetTime.ForeColor = System.Drawing.Color.Black
    Me.txt_SlotSetTime.Increment = 0.2R
    Me.txt_SlotSetTime.Location = New System.Drawing.Point(82, 77)
    Me.txt_SlotSetTime.MaxLength = 3
    Me.txt_SlotSetTime.MaxValue = 999.0R
    Me.txt_SlotSetTime.MinValue = -1.0R
    Me.txt_SlotSetTime.Name = "txt_SlotSetTime"
    Me.txt_SlotSetTime.NumericValue = -1.0R
    Me.txt_SlotSetTime.NumericValueInteger = -1
    Me.txt_SlotSetTime.RectangleColor = System.Drawing.Color.PowderBlue
    Me.txt_SlotSetTime.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
    Me.txt_SlotSetTime.RoundingStep = 0.0R
    Me.txt_SlotSetTime.ShadowColor = System.Drawing.Color.LightGray
    Me.txt_SlotSetTime.Size = New System.Drawing.Size(49, 16)
    Me.txt_SlotSetTime.TabIndex = 131
    Me.txt_SlotSetTime.Text = "-1"
    Me.txt_SlotSetTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'txt_SlotOut
    '
    Me.txt_SlotOut.ArrowsIncrement = 1.0R
    Me.txt_SlotOut.BackColor = System.Drawing.Color.MintCream
    Me.txt_SlotOut.BackColor_Over = System.Drawing.Color.Moccasin
    Me.txt_SlotOut.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txt_SlotOut.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txt_SlotOut.ForeColor = System.Drawing.Color.Black
    Me.txt_SlotOut.Increment = 0.2R
    Me.txt_SlotOut.Location = New System.Drawing.Point(82, 39)
    Me.txt_SlotOut.MaxLength = 3
    Me.txt_SlotOut.MaxValue = 999.0R
    Me.txt_SlotOut.MinValue = -1.0R
    Me.txt_SlotOut.Name = "txt_SlotOut"
    Me.txt_SlotOut.NumericValue = -1.0R
    Me.txt_SlotOut.NumericValueInteger = -1
    Me.txt_SlotOut.RectangleColor = System.Drawing.Color.PowderBlue
    Me.txt_SlotOut.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
    Me.txt_SlotOut.RoundingStep = 0.0R
    Me.txt_SlotOut.ShadowColor = System.Drawing.Color.LightGray
    Me.txt_SlotOut.Size = New System.Drawing.Size(49, 16)
    Me.txt_SlotOut.TabIndex = 14
    Me.txt_SlotOut.Text = "-1"
    Me.txt_SlotOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'txt_SlotIn
    '
    Me.txt_SlotIn.ArrowsIncrement = 1.0R
    Me.txt_SlotIn.BackColor = System.Drawing.Color.MintCream
    Me.txt_SlotIn.BackColor_Over = System.Drawing.Color.Moccasin
    Me.txt_SlotIn.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txt_SlotIn.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txt_SlotIn.ForeColor = System.Drawing.Color.Black
    Me.txt_SlotIn.Increment = 0.2R
    Me.txt_SlotIn.Location = New System.Drawing.Point(82, 20)
    Me.txt_SlotIn.MaxLength = 3
    Me.txt_SlotIn.MaxValue = 999.0R
    Me.txt_SlotIn.MinValue = 1.0R
    Me.txt_SlotIn.Name = "txt_SlotIn"
    Me.txt_SlotIn.NumericValue = 1.0R
    Me.txt_SlotIn.NumericValueInteger = 1
    Me.txt_SlotIn.RectangleColor = System.Drawing.Color.PowderBlue
    Me.txt_SlotIn.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
    Me.txt_SlotIn.RoundingStep = 0.0R
    Me.txt_SlotIn.ShadowColor = System.Drawing.Color.LightGray
    Me.txt_SlotIn.Size = New System.Drawing.Size(49, 16)
    Me.txt_SlotIn.TabIndex = 13
    Me.txt_SlotIn.Text = "1"
    Me.txt_SlotIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'txt_Ta
    '
    Me.txt_Ta.ArrowsIncrement = 0.0R
    Me.txt_Ta.BackColor = System.Drawing.Color.MintCream
    Me.txt_Ta.BackColor_Over = System.Drawing.Color.Moccasin
    Me.txt_Ta.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txt_Ta.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txt_Ta.ForeColor = System.Drawing.Color.Black
    Me.txt_Ta.Increment = 0.0R
    Me.txt_Ta.Location = New System.Drawing.Point(82, 60)
    Me.txt_Ta.MaxLength = 4
    Me.txt_Ta.MaxValue = 1000.0R
    Me.txt_Ta.MinValue = 0.0R
    Me.txt_Ta.Name = "txt_Ta"
    Me.txt_Ta.NumericValue = 6.49R
    Me.txt_Ta.NumericValueInteger = 6
    Me.txt_Ta.RectangleColor = System.Drawing.Color.PowderBlue
    Me.txt_Ta.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
    Me.txt_Ta.RoundingStep = 0.0R
    Me.txt_Ta.ShadowColor = System.Drawing.Color.LightGray
    Me.txt_Ta.Size = New System.Drawing.Size(49, 16)
    Me.txt_Ta.TabIndex = 163
    Me.txt_Ta.Text = "6.49"
    Me.txt_Ta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'txt_Res
    '
    Me.txt_Res.ArrowsIncrement = 0.0R
    Me.txt_Res.BackColor = System.Drawing.Color.MintCream
    Me.txt_Res.BackColor_Over = System.Drawing.Color.Moccasin
    Me.txt_Res.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txt_Res.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txt_Res.ForeColor = System.Drawing.Color.Black
    Me.txt_Res.Increment = 0.0R
    Me.txt_Res.Location = New System.Drawing.Point(82, 40)
    Me.txt_Res.MaxLength = 4
    Me.txt_Res.MaxValue = 1000.0R
    Me.txt_Res.MinValue = 0.0R
    Me.txt_Res.Name = "txt_Res"
    Me.txt_Res.NumericValue = 0.0R
    Me.txt_Res.RectangleColor = System.Drawing.Color.PowderBlue
    Me.txt_Res.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
    Me.txt_Res.RoundingStep = 0.0R
    Me.txt_Res.ShadowColor = System.Drawing.Color.LightGray
    Me.txt_Res.Size = New System.Drawing.Size(49, 16)
    Me.txt_Res.TabIndex = 161
    Me.txt_Res.Text = "INF"
    Me.txt_Res.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'txt_InputValue
    '
    Me.txt_InputValue.ArrowsIncrement = 0.0R
    Me.txt_InputValue.BackColor = System.Drawing.Color.MintCream
    Me.txt_InputValue.BackColor_Over = System.Drawing.Color.Moccasin
    Me.txt_InputValue.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txt_InputValue.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txt_InputValue.ForeColor = System.Drawing.Color.Black
    Me.txt_InputValue.Increment = 0.0R
    Me.txt_InputValue.Location = New System.Drawing.Point(82, 20)
    Me.txt_InputValue.MaxLength = 4
    Me.txt_InputValue.MaxValue = 1000.0R
    Me.txt_InputValue.MinValue = 0.0R
    Me.txt_InputValue.Name = "txt_InputValue"
    Me.txt_InputValue.NumericValue = 1000.0R
    Me.txt_InputValue.NumericValueInteger = 1000
    Me.txt_InputValue.RectangleColor = System.Drawing.Color.PowderBlue
    Me.txt_InputValue.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
    Me.txt_InputValue.RoundingStep = 0.0R
    Me.txt_InputValue.ShadowColor = System.Drawing.Color.LightGray
    Me.txt_InputValue.Size = New System.Drawing.Size(49, 16)
    Me.txt_InputValue.TabIndex = 124
    Me.txt_InputValue.Text = "1000"
    Me.txt_InputValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'Form1
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(160, Byte), Integer))
    Me.ClientSize = New System.Drawing.Size(605, 498)
    Me.Controls.Add(Me.chk_Fast)
    Me.Controls.Add(Me.GroupBox_Compression)
    Me.Controls.Add(Me.btn_StartSession)
    Me.Controls.Add(Me.GroupBox_AudioOptions)
    Me.Controls.Add(Me.GroupBox_Controls)
    Me.Controls.Add(Me.pbox_AudioLevel)
    Me.Controls.Add(Me.StatusStrip1)
    Me.Controls.Add(Me.Label10)
    Me.Controls.Add(Me.Label9)
    Me.Controls.Add(Me.Label8)
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.tkbar_SetTime)
    Me.Controls.Add(Me.tkbar_Speed)
    Me.Controls.Add(Me.tkbar_Gain)
    Me.Controls.Add(Me.ToolStrip1)
    Me.Controls.Add(Me.AnalogMeter1)
    Me.Controls.Add(Me.GroupBox_InOutSlots)
    Me.Controls.Add(Me.GroupBox_Input)
    Me.Controls.Add(Me.Label13)
    Me.Controls.Add(Me.Label12)
    Me.Controls.Add(Me.Label11)
    Me.Controls.Add(Me.btn_PlayAudio)
    Me.Controls.Add(Me.pbox_Paper)
    Me.ForeColor = System.Drawing.Color.Black
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.Name = "Form1"
    Me.Opacity = 0R
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "Pribevel EmotionMeter"
    Me.GroupBox_Input.ResumeLayout(False)
    Me.GroupBox_Input.PerformLayout()
    Me.ToolStrip1.ResumeLayout(False)
    Me.ToolStrip1.PerformLayout()
    Me.GroupBox_InOutSlots.ResumeLayout(False)
    Me.GroupBox_InOutSlots.PerformLayout()
    CType(Me.pbox_Paper, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupBox_Controls.ResumeLayout(False)
    Me.GroupBox_AudioOptions.ResumeLayout(False)
    CType(Me.pbox_VuMeter, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.pbox_AudioLevel, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupBox_Compression.ResumeLayout(False)
    Me.GroupBox_Compression.PerformLayout()
    CType(Me.AnalogMeter1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents GroupBox_Input As System.Windows.Forms.GroupBox
  Friend WithEvents Timer1 As System.Windows.Forms.Timer
  Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
  Friend WithEvents ToolStripButton_SaveImage As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents AnalogMeter1 As ValviNex.AnalogMeter
  Friend WithEvents GroupBox_InOutSlots As System.Windows.Forms.GroupBox
  Friend WithEvents txt_SlotOut As ValviNex.MyTextBox
  Friend WithEvents Label_SlotOutput As System.Windows.Forms.Label
  Friend WithEvents txt_SlotIn As ValviNex.MyTextBox
  Friend WithEvents Label_SlotInput As System.Windows.Forms.Label
  Friend WithEvents txt_SlotGain As ValviNex.MyTextBox
  Friend WithEvents Label_SlotGain As System.Windows.Forms.Label
  Friend WithEvents txt_SlotSetTime As ValviNex.MyTextBox
  Friend WithEvents Label_SlotSetTime As System.Windows.Forms.Label
  Friend WithEvents txt_InputValue As ValviNex.MyTextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents pbox_Paper As System.Windows.Forms.PictureBox
  Friend WithEvents txt_Res As ValviNex.MyTextBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents txt_Ta As ValviNex.MyTextBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Timer2 As System.Windows.Forms.Timer
  Friend WithEvents tkbar_Gain As ValviNex.MyTrackBar
  Friend WithEvents tkbar_Speed As ValviNex.MyTrackBar
  Friend WithEvents tkbar_SetTime As ValviNex.MyTrackBar
  Friend WithEvents txt_SlotSpeed As ValviNex.MyTextBox
  Friend WithEvents lbl_SlotSpeed As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents Label10 As System.Windows.Forms.Label
  Friend WithEvents ToolStripButton_ShowControls As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripButton_EditNotes As System.Windows.Forms.ToolStripButton
  Friend WithEvents btn_LoadData As System.Windows.Forms.ToolStripButton
  Friend WithEvents btn_SaveData As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
  Friend WithEvents ToolStripButton_About As System.Windows.Forms.ToolStripButton
  Friend WithEvents txt_SlotSet As ValviNex.MyTextBox
  Friend WithEvents Label_SlotSet As System.Windows.Forms.Label
  Friend WithEvents GroupBox_Controls As System.Windows.Forms.GroupBox
  Friend WithEvents GroupBox_AudioOptions As System.Windows.Forms.GroupBox
  Friend WithEvents chk_RecordAudio As System.Windows.Forms.CheckBox
  Friend WithEvents cmb_BitsPerSec As System.Windows.Forms.ComboBox
  Friend WithEvents btn_AudioInputs As System.Windows.Forms.Button
  Friend WithEvents cmb_AudioInDevices As System.Windows.Forms.ComboBox
  Friend WithEvents btn_BlueMarker As System.Windows.Forms.Button
  Friend WithEvents btn_RedMarker As System.Windows.Forms.Button
  Friend WithEvents btn_OrangeMarker As System.Windows.Forms.Button
  Friend WithEvents btn_GreenMarker As System.Windows.Forms.Button
  Friend WithEvents btn_DeleteMarker As System.Windows.Forms.Button
  Friend WithEvents Timer_InitialAutoSet As System.Windows.Forms.Timer
  Friend WithEvents pbox_AudioLevel As System.Windows.Forms.PictureBox
  Friend WithEvents Label11 As System.Windows.Forms.Label
  Friend WithEvents Label12 As System.Windows.Forms.Label
  Friend WithEvents Label13 As System.Windows.Forms.Label
  Friend WithEvents btn_StartSession As System.Windows.Forms.Button
  Friend WithEvents btn_PlayAudio As System.Windows.Forms.Button
  Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents btn_DeleteAllMarkers As System.Windows.Forms.Button
  Friend WithEvents pbox_VuMeter As System.Windows.Forms.PictureBox
  Friend WithEvents btn_ConvertAllToMp3 As System.Windows.Forms.Button
  Friend WithEvents GroupBox_Compression As System.Windows.Forms.GroupBox
  Friend WithEvents Label14 As System.Windows.Forms.Label
  Friend WithEvents chk_Fast As System.Windows.Forms.CheckBox

End Class
