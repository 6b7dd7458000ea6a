<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEntry
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEntry))
        Me.TabControlMain = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.LabelLong = New System.Windows.Forms.Label
        Me.LabelLat = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.ComboBoxEntry = New System.Windows.Forms.ComboBox
        Me.LinkLabelMap = New System.Windows.Forms.LinkLabel
        Me.ContextMenuStripLocation = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemMapClear = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.LinkLabelSuit = New System.Windows.Forms.LinkLabel
        Me.LinkLabelAirtype = New System.Windows.Forms.LinkLabel
        Me.LinkLabelEquipment = New System.Windows.Forms.LinkLabel
        Me.CheckedListBoxEquioment = New System.Windows.Forms.CheckedListBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.ComboBoxSuit = New System.Windows.Forms.ComboBox
        Me.ComboBoxTankType = New System.Windows.Forms.ComboBox
        Me.ComboBoxAirType = New System.Windows.Forms.ComboBox
        Me.TextBoxWeight = New System.Windows.Forms.TextBox
        Me.TextBoxTankCapacity = New System.Windows.Forms.TextBox
        Me.LabelUnitWeight = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TextBoxOthers = New System.Windows.Forms.TextBox
        Me.LinkLabelWeather = New System.Windows.Forms.LinkLabel
        Me.CheckBoxOthersFlag = New System.Windows.Forms.CheckBox
        Me.CheckBoxSwell = New System.Windows.Forms.CheckBox
        Me.CheckBoxSurf = New System.Windows.Forms.CheckBox
        Me.CheckBoxFlow = New System.Windows.Forms.CheckBox
        Me.CheckBoxWave = New System.Windows.Forms.CheckBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.ComboBoxWeather = New System.Windows.Forms.ComboBox
        Me.TextBoxMaxWaterTemp = New System.Windows.Forms.TextBox
        Me.TextBoxTransparency = New System.Windows.Forms.TextBox
        Me.TextBoxMinWaterTemp = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.TextBoxTemperature = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.LabelUnitTemperature2 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.LabelUnitTemperature1 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LabelUnitPressure = New System.Windows.Forms.Label
        Me.CheckBoxSafeFlag = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxTime = New System.Windows.Forms.TextBox
        Me.TextBoxMaxDepth = New System.Windows.Forms.TextBox
        Me.TextBoxSafeTime = New System.Windows.Forms.TextBox
        Me.TextBoxSafeDepth = New System.Windows.Forms.TextBox
        Me.TextBoxAveDepth = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBoxEndTime = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBoxEndPressue = New System.Windows.Forms.TextBox
        Me.TextBoxStartPressue = New System.Windows.Forms.TextBox
        Me.TextBoxStartTime = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBoxLocation = New System.Windows.Forms.ComboBox
        Me.DateTimePickerDiveDate = New System.Windows.Forms.DateTimePicker
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TextBoxComment = New System.Windows.Forms.TextBox
        Me.ComboBoxService = New System.Windows.Forms.ComboBox
        Me.ComboBoxGuide = New System.Windows.Forms.ComboBox
        Me.ComboBoxBuddy = New System.Windows.Forms.ComboBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.ListViewImage = New System.Windows.Forms.ListView
        Me.ContextMenuStripEntry = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemPhotoInsert = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPhotoDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemViewLargeIcon = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewList = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemPhotoOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageListPhoto = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.LabelDiveIDTotalTime = New System.Windows.Forms.Label
        Me.OpenFileDialogPhoto = New System.Windows.Forms.OpenFileDialog
        Me.ProgressBarWait = New System.Windows.Forms.ProgressBar
        Me.TabControlMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ContextMenuStripLocation.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.ContextMenuStripEntry.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlMain
        '
        Me.TabControlMain.Controls.Add(Me.TabPage1)
        Me.TabControlMain.Controls.Add(Me.TabPage2)
        Me.TabControlMain.Controls.Add(Me.TabPage3)
        Me.TabControlMain.Location = New System.Drawing.Point(12, 12)
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SelectedIndex = 0
        Me.TabControlMain.Size = New System.Drawing.Size(494, 472)
        Me.TabControlMain.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label42)
        Me.TabPage1.Controls.Add(Me.Label41)
        Me.TabPage1.Controls.Add(Me.LabelLong)
        Me.TabPage1.Controls.Add(Me.LabelLat)
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.ComboBoxEntry)
        Me.TabPage1.Controls.Add(Me.LinkLabelMap)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.ComboBoxLocation)
        Me.TabPage1.Controls.Add(Me.DateTimePickerDiveDate)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(486, 447)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "潜水データ"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label42.Location = New System.Drawing.Point(388, 17)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(30, 12)
        Me.Label42.TabIndex = 12
        Me.Label42.Text = "Long:"
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label41.Location = New System.Drawing.Point(396, 6)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(22, 12)
        Me.Label41.TabIndex = 12
        Me.Label41.Text = "Lat:"
        '
        'LabelLong
        '
        Me.LabelLong.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelLong.Location = New System.Drawing.Point(417, 17)
        Me.LabelLong.Name = "LabelLong"
        Me.LabelLong.Size = New System.Drawing.Size(69, 12)
        Me.LabelLong.TabIndex = 12
        '
        'LabelLat
        '
        Me.LabelLat.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelLat.Location = New System.Drawing.Point(417, 6)
        Me.LabelLat.Name = "LabelLat"
        Me.LabelLat.Size = New System.Drawing.Size(69, 12)
        Me.LabelLat.TabIndex = 12
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(241, 9)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(50, 12)
        Me.Label30.TabIndex = 11
        Me.Label30.Text = "エントリー:"
        '
        'ComboBoxEntry
        '
        Me.ComboBoxEntry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxEntry.FormattingEnabled = True
        Me.ComboBoxEntry.Location = New System.Drawing.Point(297, 6)
        Me.ComboBoxEntry.Name = "ComboBoxEntry"
        Me.ComboBoxEntry.Size = New System.Drawing.Size(89, 20)
        Me.ComboBoxEntry.TabIndex = 1
        '
        'LinkLabelMap
        '
        Me.LinkLabelMap.AutoSize = True
        Me.LinkLabelMap.ContextMenuStrip = Me.ContextMenuStripLocation
        Me.LinkLabelMap.Location = New System.Drawing.Point(392, 34)
        Me.LinkLabelMap.Name = "LinkLabelMap"
        Me.LinkLabelMap.Size = New System.Drawing.Size(76, 12)
        Me.LinkLabelMap.TabIndex = 3
        Me.LinkLabelMap.TabStop = True
        Me.LinkLabelMap.Text = "Virtual Earth..."
        '
        'ContextMenuStripLocation
        '
        Me.ContextMenuStripLocation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemMapClear})
        Me.ContextMenuStripLocation.Name = "ContextMenuStripLocation"
        Me.ContextMenuStripLocation.Size = New System.Drawing.Size(153, 26)
        '
        'ToolStripMenuItemMapClear
        '
        Me.ToolStripMenuItemMapClear.Name = "ToolStripMenuItemMapClear"
        Me.ToolStripMenuItemMapClear.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItemMapClear.Text = "位置情報のクリア"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LinkLabelSuit)
        Me.GroupBox3.Controls.Add(Me.LinkLabelAirtype)
        Me.GroupBox3.Controls.Add(Me.LinkLabelEquipment)
        Me.GroupBox3.Controls.Add(Me.CheckedListBoxEquioment)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.ComboBoxSuit)
        Me.GroupBox3.Controls.Add(Me.ComboBoxTankType)
        Me.GroupBox3.Controls.Add(Me.ComboBoxAirType)
        Me.GroupBox3.Controls.Add(Me.TextBoxWeight)
        Me.GroupBox3.Controls.Add(Me.TextBoxTankCapacity)
        Me.GroupBox3.Controls.Add(Me.LabelUnitWeight)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 332)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(474, 109)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "装備"
        '
        'LinkLabelSuit
        '
        Me.LinkLabelSuit.AutoSize = True
        Me.LinkLabelSuit.Location = New System.Drawing.Point(19, 72)
        Me.LinkLabelSuit.Name = "LinkLabelSuit"
        Me.LinkLabelSuit.Size = New System.Drawing.Size(35, 12)
        Me.LinkLabelSuit.TabIndex = 4
        Me.LinkLabelSuit.TabStop = True
        Me.LinkLabelSuit.Text = "スーツ:"
        '
        'LinkLabelAirtype
        '
        Me.LinkLabelAirtype.AutoSize = True
        Me.LinkLabelAirtype.Location = New System.Drawing.Point(29, 46)
        Me.LinkLabelAirtype.Name = "LinkLabelAirtype"
        Me.LinkLabelAirtype.Size = New System.Drawing.Size(25, 12)
        Me.LinkLabelAirtype.TabIndex = 2
        Me.LinkLabelAirtype.TabStop = True
        Me.LinkLabelAirtype.Text = "エア:"
        '
        'LinkLabelEquipment
        '
        Me.LinkLabelEquipment.AutoSize = True
        Me.LinkLabelEquipment.Location = New System.Drawing.Point(275, 12)
        Me.LinkLabelEquipment.Name = "LinkLabelEquipment"
        Me.LinkLabelEquipment.Size = New System.Drawing.Size(31, 12)
        Me.LinkLabelEquipment.TabIndex = 7
        Me.LinkLabelEquipment.TabStop = True
        Me.LinkLabelEquipment.Text = "装備:"
        '
        'CheckedListBoxEquioment
        '
        Me.CheckedListBoxEquioment.FormattingEnabled = True
        Me.CheckedListBoxEquioment.Location = New System.Drawing.Point(312, 12)
        Me.CheckedListBoxEquioment.Name = "CheckedListBoxEquioment"
        Me.CheckedListBoxEquioment.Size = New System.Drawing.Size(137, 88)
        Me.CheckedListBoxEquioment.TabIndex = 8
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(215, 72)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(40, 12)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = "ウェイト:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(22, 20)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(32, 12)
        Me.Label27.TabIndex = 4
        Me.Label27.Text = "タンク:"
        '
        'ComboBoxSuit
        '
        Me.ComboBoxSuit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSuit.FormattingEnabled = True
        Me.ComboBoxSuit.Location = New System.Drawing.Point(60, 69)
        Me.ComboBoxSuit.Name = "ComboBoxSuit"
        Me.ComboBoxSuit.Size = New System.Drawing.Size(149, 20)
        Me.ComboBoxSuit.TabIndex = 5
        '
        'ComboBoxTankType
        '
        Me.ComboBoxTankType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTankType.FormattingEnabled = True
        Me.ComboBoxTankType.Location = New System.Drawing.Point(60, 17)
        Me.ComboBoxTankType.Name = "ComboBoxTankType"
        Me.ComboBoxTankType.Size = New System.Drawing.Size(72, 20)
        Me.ComboBoxTankType.TabIndex = 0
        '
        'ComboBoxAirType
        '
        Me.ComboBoxAirType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAirType.FormattingEnabled = True
        Me.ComboBoxAirType.Location = New System.Drawing.Point(60, 43)
        Me.ComboBoxAirType.Name = "ComboBoxAirType"
        Me.ComboBoxAirType.Size = New System.Drawing.Size(72, 20)
        Me.ComboBoxAirType.TabIndex = 3
        '
        'TextBoxWeight
        '
        Me.TextBoxWeight.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxWeight.Location = New System.Drawing.Point(257, 69)
        Me.TextBoxWeight.MaxLength = 5
        Me.TextBoxWeight.Name = "TextBoxWeight"
        Me.TextBoxWeight.Size = New System.Drawing.Size(27, 19)
        Me.TextBoxWeight.TabIndex = 6
        Me.TextBoxWeight.Text = "12"
        Me.TextBoxWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxTankCapacity
        '
        Me.TextBoxTankCapacity.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxTankCapacity.Location = New System.Drawing.Point(138, 18)
        Me.TextBoxTankCapacity.MaxLength = 5
        Me.TextBoxTankCapacity.Name = "TextBoxTankCapacity"
        Me.TextBoxTankCapacity.Size = New System.Drawing.Size(28, 19)
        Me.TextBoxTankCapacity.TabIndex = 1
        Me.TextBoxTankCapacity.Text = "12"
        Me.TextBoxTankCapacity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelUnitWeight
        '
        Me.LabelUnitWeight.AutoSize = True
        Me.LabelUnitWeight.Location = New System.Drawing.Point(285, 73)
        Me.LabelUnitWeight.Name = "LabelUnitWeight"
        Me.LabelUnitWeight.Size = New System.Drawing.Size(17, 12)
        Me.LabelUnitWeight.TabIndex = 4
        Me.LabelUnitWeight.Text = "kg"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(166, 21)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(11, 12)
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "L"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBoxOthers)
        Me.GroupBox2.Controls.Add(Me.LinkLabelWeather)
        Me.GroupBox2.Controls.Add(Me.CheckBoxOthersFlag)
        Me.GroupBox2.Controls.Add(Me.CheckBoxSwell)
        Me.GroupBox2.Controls.Add(Me.CheckBoxSurf)
        Me.GroupBox2.Controls.Add(Me.CheckBoxFlow)
        Me.GroupBox2.Controls.Add(Me.CheckBoxWave)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.ComboBoxWeather)
        Me.GroupBox2.Controls.Add(Me.TextBoxMaxWaterTemp)
        Me.GroupBox2.Controls.Add(Me.TextBoxTransparency)
        Me.GroupBox2.Controls.Add(Me.TextBoxMinWaterTemp)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.TextBoxTemperature)
        Me.GroupBox2.Controls.Add(Me.Label40)
        Me.GroupBox2.Controls.Add(Me.LabelUnitTemperature2)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.LabelUnitTemperature1)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 186)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(474, 140)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "コンディション"
        '
        'TextBoxOthers
        '
        Me.TextBoxOthers.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBoxOthers.Location = New System.Drawing.Point(313, 108)
        Me.TextBoxOthers.MaxLength = 255
        Me.TextBoxOthers.Name = "TextBoxOthers"
        Me.TextBoxOthers.Size = New System.Drawing.Size(137, 19)
        Me.TextBoxOthers.TabIndex = 10
        '
        'LinkLabelWeather
        '
        Me.LinkLabelWeather.AutoSize = True
        Me.LinkLabelWeather.Location = New System.Drawing.Point(23, 24)
        Me.LinkLabelWeather.Name = "LinkLabelWeather"
        Me.LinkLabelWeather.Size = New System.Drawing.Size(31, 12)
        Me.LinkLabelWeather.TabIndex = 0
        Me.LinkLabelWeather.TabStop = True
        Me.LinkLabelWeather.Text = "天気:"
        '
        'CheckBoxOthersFlag
        '
        Me.CheckBoxOthersFlag.AutoSize = True
        Me.CheckBoxOthersFlag.Location = New System.Drawing.Point(295, 111)
        Me.CheckBoxOthersFlag.Name = "CheckBoxOthersFlag"
        Me.CheckBoxOthersFlag.Size = New System.Drawing.Size(28, 16)
        Me.CheckBoxOthersFlag.TabIndex = 9
        Me.CheckBoxOthersFlag.Text = " "
        Me.CheckBoxOthersFlag.UseVisualStyleBackColor = True
        '
        'CheckBoxSwell
        '
        Me.CheckBoxSwell.AutoSize = True
        Me.CheckBoxSwell.Location = New System.Drawing.Point(295, 89)
        Me.CheckBoxSwell.Name = "CheckBoxSwell"
        Me.CheckBoxSwell.Size = New System.Drawing.Size(50, 16)
        Me.CheckBoxSwell.TabIndex = 8
        Me.CheckBoxSwell.Text = "うねり"
        Me.CheckBoxSwell.UseVisualStyleBackColor = True
        '
        'CheckBoxSurf
        '
        Me.CheckBoxSurf.AutoSize = True
        Me.CheckBoxSurf.Location = New System.Drawing.Point(295, 67)
        Me.CheckBoxSurf.Name = "CheckBoxSurf"
        Me.CheckBoxSurf.Size = New System.Drawing.Size(52, 16)
        Me.CheckBoxSurf.TabIndex = 7
        Me.CheckBoxSurf.Text = "サーフ"
        Me.CheckBoxSurf.UseVisualStyleBackColor = True
        '
        'CheckBoxFlow
        '
        Me.CheckBoxFlow.AutoSize = True
        Me.CheckBoxFlow.Location = New System.Drawing.Point(295, 45)
        Me.CheckBoxFlow.Name = "CheckBoxFlow"
        Me.CheckBoxFlow.Size = New System.Drawing.Size(47, 16)
        Me.CheckBoxFlow.TabIndex = 6
        Me.CheckBoxFlow.Text = "流れ"
        Me.CheckBoxFlow.UseVisualStyleBackColor = True
        '
        'CheckBoxWave
        '
        Me.CheckBoxWave.AutoSize = True
        Me.CheckBoxWave.Location = New System.Drawing.Point(295, 23)
        Me.CheckBoxWave.Name = "CheckBoxWave"
        Me.CheckBoxWave.Size = New System.Drawing.Size(36, 16)
        Me.CheckBoxWave.TabIndex = 5
        Me.CheckBoxWave.Text = "波"
        Me.CheckBoxWave.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(23, 89)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(31, 12)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "水温:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(23, 50)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(31, 12)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "気温:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(258, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(31, 12)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "海況:"
        '
        'ComboBoxWeather
        '
        Me.ComboBoxWeather.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWeather.FormattingEnabled = True
        Me.ComboBoxWeather.Location = New System.Drawing.Point(60, 21)
        Me.ComboBoxWeather.Name = "ComboBoxWeather"
        Me.ComboBoxWeather.Size = New System.Drawing.Size(124, 20)
        Me.ComboBoxWeather.TabIndex = 0
        '
        'TextBoxMaxWaterTemp
        '
        Me.TextBoxMaxWaterTemp.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxMaxWaterTemp.Location = New System.Drawing.Point(109, 86)
        Me.TextBoxMaxWaterTemp.MaxLength = 5
        Me.TextBoxMaxWaterTemp.Name = "TextBoxMaxWaterTemp"
        Me.TextBoxMaxWaterTemp.Size = New System.Drawing.Size(28, 19)
        Me.TextBoxMaxWaterTemp.TabIndex = 3
        Me.TextBoxMaxWaterTemp.Text = "29.5"
        Me.TextBoxMaxWaterTemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxTransparency
        '
        Me.TextBoxTransparency.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxTransparency.Location = New System.Drawing.Point(60, 111)
        Me.TextBoxTransparency.MaxLength = 5
        Me.TextBoxTransparency.Name = "TextBoxTransparency"
        Me.TextBoxTransparency.Size = New System.Drawing.Size(28, 19)
        Me.TextBoxTransparency.TabIndex = 4
        Me.TextBoxTransparency.Text = "00"
        Me.TextBoxTransparency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxMinWaterTemp
        '
        Me.TextBoxMinWaterTemp.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxMinWaterTemp.Location = New System.Drawing.Point(60, 86)
        Me.TextBoxMinWaterTemp.MaxLength = 5
        Me.TextBoxMinWaterTemp.Name = "TextBoxMinWaterTemp"
        Me.TextBoxMinWaterTemp.Size = New System.Drawing.Size(28, 19)
        Me.TextBoxMinWaterTemp.TabIndex = 2
        Me.TextBoxMinWaterTemp.Text = "29.5"
        Me.TextBoxMinWaterTemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(107, 74)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(26, 12)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "Max"
        '
        'TextBoxTemperature
        '
        Me.TextBoxTemperature.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxTemperature.Location = New System.Drawing.Point(60, 47)
        Me.TextBoxTemperature.MaxLength = 5
        Me.TextBoxTemperature.Name = "TextBoxTemperature"
        Me.TextBoxTemperature.Size = New System.Drawing.Size(28, 19)
        Me.TextBoxTemperature.TabIndex = 1
        Me.TextBoxTemperature.Text = "29.5"
        Me.TextBoxTemperature.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(90, 90)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(17, 12)
        Me.Label40.TabIndex = 4
        Me.Label40.Text = "～"
        '
        'LabelUnitTemperature2
        '
        Me.LabelUnitTemperature2.AutoSize = True
        Me.LabelUnitTemperature2.Location = New System.Drawing.Point(138, 90)
        Me.LabelUnitTemperature2.Name = "LabelUnitTemperature2"
        Me.LabelUnitTemperature2.Size = New System.Drawing.Size(17, 12)
        Me.LabelUnitTemperature2.TabIndex = 4
        Me.LabelUnitTemperature2.Text = "℃"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(58, 74)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(23, 12)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Min"
        '
        'LabelUnitTemperature1
        '
        Me.LabelUnitTemperature1.AutoSize = True
        Me.LabelUnitTemperature1.Location = New System.Drawing.Point(89, 51)
        Me.LabelUnitTemperature1.Name = "LabelUnitTemperature1"
        Me.LabelUnitTemperature1.Size = New System.Drawing.Size(17, 12)
        Me.LabelUnitTemperature1.TabIndex = 4
        Me.LabelUnitTemperature1.Text = "℃"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(88, 118)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(14, 12)
        Me.Label26.TabIndex = 4
        Me.Label26.Text = "m"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(11, 114)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(43, 12)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "透明度:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelUnitPressure)
        Me.GroupBox1.Controls.Add(Me.CheckBoxSafeFlag)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBoxTime)
        Me.GroupBox1.Controls.Add(Me.TextBoxMaxDepth)
        Me.GroupBox1.Controls.Add(Me.TextBoxSafeTime)
        Me.GroupBox1.Controls.Add(Me.TextBoxSafeDepth)
        Me.GroupBox1.Controls.Add(Me.TextBoxAveDepth)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TextBoxEndTime)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.TextBoxEndPressue)
        Me.GroupBox1.Controls.Add(Me.TextBoxStartPressue)
        Me.GroupBox1.Controls.Add(Me.TextBoxStartTime)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(474, 123)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "潜水データ"
        '
        'LabelUnitPressure
        '
        Me.LabelUnitPressure.AutoSize = True
        Me.LabelUnitPressure.Location = New System.Drawing.Point(153, 61)
        Me.LabelUnitPressure.Name = "LabelUnitPressure"
        Me.LabelUnitPressure.Size = New System.Drawing.Size(44, 12)
        Me.LabelUnitPressure.TabIndex = 9
        Me.LabelUnitPressure.Text = "kg/cm2"
        '
        'CheckBoxSafeFlag
        '
        Me.CheckBoxSafeFlag.AutoSize = True
        Me.CheckBoxSafeFlag.Location = New System.Drawing.Point(293, 32)
        Me.CheckBoxSafeFlag.Name = "CheckBoxSafeFlag"
        Me.CheckBoxSafeFlag.Size = New System.Drawing.Size(72, 16)
        Me.CheckBoxSafeFlag.TabIndex = 2
        Me.CheckBoxSafeFlag.Text = "安全停止"
        Me.CheckBoxSafeFlag.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 58)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 12)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "タンク圧:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(23, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "時間:"
        '
        'TextBoxTime
        '
        Me.TextBoxTime.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TextBoxTime.Location = New System.Drawing.Point(223, 30)
        Me.TextBoxTime.Name = "TextBoxTime"
        Me.TextBoxTime.Size = New System.Drawing.Size(25, 19)
        Me.TextBoxTime.TabIndex = 2
        Me.TextBoxTime.TabStop = False
        Me.TextBoxTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxMaxDepth
        '
        Me.TextBoxMaxDepth.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxMaxDepth.Location = New System.Drawing.Point(109, 91)
        Me.TextBoxMaxDepth.MaxLength = 5
        Me.TextBoxMaxDepth.Name = "TextBoxMaxDepth"
        Me.TextBoxMaxDepth.Size = New System.Drawing.Size(28, 19)
        Me.TextBoxMaxDepth.TabIndex = 8
        Me.TextBoxMaxDepth.Text = "00"
        Me.TextBoxMaxDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxSafeTime
        '
        Me.TextBoxSafeTime.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxSafeTime.Location = New System.Drawing.Point(411, 30)
        Me.TextBoxSafeTime.MaxLength = 5
        Me.TextBoxSafeTime.Name = "TextBoxSafeTime"
        Me.TextBoxSafeTime.Size = New System.Drawing.Size(28, 19)
        Me.TextBoxSafeTime.TabIndex = 4
        Me.TextBoxSafeTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxSafeDepth
        '
        Me.TextBoxSafeDepth.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxSafeDepth.Location = New System.Drawing.Point(366, 30)
        Me.TextBoxSafeDepth.MaxLength = 5
        Me.TextBoxSafeDepth.Name = "TextBoxSafeDepth"
        Me.TextBoxSafeDepth.Size = New System.Drawing.Size(28, 19)
        Me.TextBoxSafeDepth.TabIndex = 3
        Me.TextBoxSafeDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxAveDepth
        '
        Me.TextBoxAveDepth.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxAveDepth.Location = New System.Drawing.Point(60, 91)
        Me.TextBoxAveDepth.MaxLength = 5
        Me.TextBoxAveDepth.Name = "TextBoxAveDepth"
        Me.TextBoxAveDepth.Size = New System.Drawing.Size(28, 19)
        Me.TextBoxAveDepth.TabIndex = 7
        Me.TextBoxAveDepth.Text = "30.5"
        Me.TextBoxAveDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(59, 80)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(25, 12)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Avg"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(58, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 12)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "in"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(248, 37)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(23, 12)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "min"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(439, 37)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(23, 12)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "min"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(138, 98)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 12)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "m"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(393, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(14, 12)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "m"
        '
        'TextBoxEndTime
        '
        Me.TextBoxEndTime.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxEndTime.Location = New System.Drawing.Point(116, 30)
        Me.TextBoxEndTime.MaxLength = 5
        Me.TextBoxEndTime.Name = "TextBoxEndTime"
        Me.TextBoxEndTime.Size = New System.Drawing.Size(36, 19)
        Me.TextBoxEndTime.TabIndex = 1
        Me.TextBoxEndTime.Text = "00:00"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(93, 95)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(11, 12)
        Me.Label39.TabIndex = 4
        Me.Label39.Text = "/"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(98, 58)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(17, 12)
        Me.Label38.TabIndex = 4
        Me.Label38.Text = "～"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(98, 33)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(17, 12)
        Me.Label33.TabIndex = 4
        Me.Label33.Text = "～"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(114, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(21, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "out"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(107, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 12)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Max"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(162, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 12)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "潜水時間:"
        '
        'TextBoxEndPressue
        '
        Me.TextBoxEndPressue.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxEndPressue.Location = New System.Drawing.Point(116, 55)
        Me.TextBoxEndPressue.MaxLength = 5
        Me.TextBoxEndPressue.Name = "TextBoxEndPressue"
        Me.TextBoxEndPressue.Size = New System.Drawing.Size(36, 19)
        Me.TextBoxEndPressue.TabIndex = 6
        Me.TextBoxEndPressue.Text = "100"
        Me.TextBoxEndPressue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxStartPressue
        '
        Me.TextBoxStartPressue.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxStartPressue.Location = New System.Drawing.Point(60, 55)
        Me.TextBoxStartPressue.MaxLength = 5
        Me.TextBoxStartPressue.Name = "TextBoxStartPressue"
        Me.TextBoxStartPressue.Size = New System.Drawing.Size(36, 19)
        Me.TextBoxStartPressue.TabIndex = 5
        Me.TextBoxStartPressue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxStartTime
        '
        Me.TextBoxStartTime.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxStartTime.Location = New System.Drawing.Point(60, 30)
        Me.TextBoxStartTime.MaxLength = 5
        Me.TextBoxStartTime.Name = "TextBoxStartTime"
        Me.TextBoxStartTime.Size = New System.Drawing.Size(36, 19)
        Me.TextBoxStartTime.TabIndex = 0
        Me.TextBoxStartTime.Text = "00:00"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(23, 94)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 12)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "深度:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "潜水地:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "日付:"
        '
        'ComboBoxLocation
        '
        Me.ComboBoxLocation.FormattingEnabled = True
        Me.ComboBoxLocation.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ComboBoxLocation.Location = New System.Drawing.Point(66, 31)
        Me.ComboBoxLocation.MaxLength = 255
        Me.ComboBoxLocation.Name = "ComboBoxLocation"
        Me.ComboBoxLocation.Size = New System.Drawing.Size(320, 20)
        Me.ComboBoxLocation.TabIndex = 2
        '
        'DateTimePickerDiveDate
        '
        Me.DateTimePickerDiveDate.Location = New System.Drawing.Point(66, 6)
        Me.DateTimePickerDiveDate.Name = "DateTimePickerDiveDate"
        Me.DateTimePickerDiveDate.Size = New System.Drawing.Size(124, 19)
        Me.DateTimePickerDiveDate.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TextBoxComment)
        Me.TabPage2.Controls.Add(Me.ComboBoxService)
        Me.TabPage2.Controls.Add(Me.ComboBoxGuide)
        Me.TabPage2.Controls.Add(Me.ComboBoxBuddy)
        Me.TabPage2.Controls.Add(Me.Label37)
        Me.TabPage2.Controls.Add(Me.Label36)
        Me.TabPage2.Controls.Add(Me.Label35)
        Me.TabPage2.Controls.Add(Me.Label34)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(486, 447)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "コメント"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TextBoxComment
        '
        Me.TextBoxComment.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBoxComment.Location = New System.Drawing.Point(66, 84)
        Me.TextBoxComment.Multiline = True
        Me.TextBoxComment.Name = "TextBoxComment"
        Me.TextBoxComment.Size = New System.Drawing.Size(414, 357)
        Me.TextBoxComment.TabIndex = 3
        '
        'ComboBoxService
        '
        Me.ComboBoxService.FormattingEnabled = True
        Me.ComboBoxService.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ComboBoxService.Location = New System.Drawing.Point(66, 32)
        Me.ComboBoxService.MaxLength = 255
        Me.ComboBoxService.Name = "ComboBoxService"
        Me.ComboBoxService.Size = New System.Drawing.Size(232, 20)
        Me.ComboBoxService.TabIndex = 1
        '
        'ComboBoxGuide
        '
        Me.ComboBoxGuide.FormattingEnabled = True
        Me.ComboBoxGuide.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ComboBoxGuide.Location = New System.Drawing.Point(66, 58)
        Me.ComboBoxGuide.MaxLength = 255
        Me.ComboBoxGuide.Name = "ComboBoxGuide"
        Me.ComboBoxGuide.Size = New System.Drawing.Size(183, 20)
        Me.ComboBoxGuide.TabIndex = 2
        '
        'ComboBoxBuddy
        '
        Me.ComboBoxBuddy.FormattingEnabled = True
        Me.ComboBoxBuddy.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ComboBoxBuddy.Location = New System.Drawing.Point(66, 6)
        Me.ComboBoxBuddy.MaxLength = 255
        Me.ComboBoxBuddy.Name = "ComboBoxBuddy"
        Me.ComboBoxBuddy.Size = New System.Drawing.Size(183, 20)
        Me.ComboBoxBuddy.TabIndex = 0
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(20, 87)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(40, 12)
        Me.Label37.TabIndex = 3
        Me.Label37.Text = "コメント:"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(25, 61)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(35, 12)
        Me.Label36.TabIndex = 3
        Me.Label36.Text = "ガイド:"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(16, 35)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(44, 12)
        Me.Label35.TabIndex = 3
        Me.Label35.Text = "サービス:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(26, 9)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(34, 12)
        Me.Label34.TabIndex = 3
        Me.Label34.Text = "バディ:"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ListViewImage)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(486, 447)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "写真"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ListViewImage
        '
        Me.ListViewImage.AllowDrop = True
        Me.ListViewImage.ContextMenuStrip = Me.ContextMenuStripEntry
        Me.ListViewImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewImage.LargeImageList = Me.ImageListPhoto
        Me.ListViewImage.Location = New System.Drawing.Point(0, 0)
        Me.ListViewImage.Name = "ListViewImage"
        Me.ListViewImage.Size = New System.Drawing.Size(486, 447)
        Me.ListViewImage.TabIndex = 0
        Me.ListViewImage.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStripEntry
        '
        Me.ContextMenuStripEntry.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemPhotoInsert, Me.ToolStripMenuItemPhotoDelete, Me.ToolStripMenuItem1, Me.ToolStripMenuItemViewLargeIcon, Me.ToolStripMenuItemViewList, Me.ToolStripMenuItem2, Me.ToolStripMenuItemPhotoOpen})
        Me.ContextMenuStripEntry.Name = "ContextMenuStripEntry"
        Me.ContextMenuStripEntry.Size = New System.Drawing.Size(129, 126)
        '
        'ToolStripMenuItemPhotoInsert
        '
        Me.ToolStripMenuItemPhotoInsert.Name = "ToolStripMenuItemPhotoInsert"
        Me.ToolStripMenuItemPhotoInsert.Size = New System.Drawing.Size(128, 22)
        Me.ToolStripMenuItemPhotoInsert.Text = "写真の追加"
        '
        'ToolStripMenuItemPhotoDelete
        '
        Me.ToolStripMenuItemPhotoDelete.Name = "ToolStripMenuItemPhotoDelete"
        Me.ToolStripMenuItemPhotoDelete.Size = New System.Drawing.Size(128, 22)
        Me.ToolStripMenuItemPhotoDelete.Text = "写真の削除"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(125, 6)
        '
        'ToolStripMenuItemViewLargeIcon
        '
        Me.ToolStripMenuItemViewLargeIcon.Name = "ToolStripMenuItemViewLargeIcon"
        Me.ToolStripMenuItemViewLargeIcon.Size = New System.Drawing.Size(128, 22)
        Me.ToolStripMenuItemViewLargeIcon.Text = "縮小版"
        '
        'ToolStripMenuItemViewList
        '
        Me.ToolStripMenuItemViewList.Name = "ToolStripMenuItemViewList"
        Me.ToolStripMenuItemViewList.Size = New System.Drawing.Size(128, 22)
        Me.ToolStripMenuItemViewList.Text = "一覧"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(125, 6)
        '
        'ToolStripMenuItemPhotoOpen
        '
        Me.ToolStripMenuItemPhotoOpen.Name = "ToolStripMenuItemPhotoOpen"
        Me.ToolStripMenuItemPhotoOpen.Size = New System.Drawing.Size(128, 22)
        Me.ToolStripMenuItemPhotoOpen.Text = "開く"
        '
        'ImageListPhoto
        '
        Me.ImageListPhoto.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListPhoto.ImageSize = New System.Drawing.Size(105, 65)
        Me.ImageListPhoto.TransparentColor = System.Drawing.Color.Transparent
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(427, 486)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(346, 486)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOk.TabIndex = 1
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'LabelDiveIDTotalTime
        '
        Me.LabelDiveIDTotalTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelDiveIDTotalTime.Location = New System.Drawing.Point(211, 18)
        Me.LabelDiveIDTotalTime.Name = "LabelDiveIDTotalTime"
        Me.LabelDiveIDTotalTime.Size = New System.Drawing.Size(295, 12)
        Me.LabelDiveIDTotalTime.TabIndex = 3
        Me.LabelDiveIDTotalTime.Text = "Total Time:999min"
        Me.LabelDiveIDTotalTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OpenFileDialogPhoto
        '
        Me.OpenFileDialogPhoto.FileName = "OpenFileDialog1"
        '
        'ProgressBarWait
        '
        Me.ProgressBarWait.Location = New System.Drawing.Point(12, 490)
        Me.ProgressBarWait.Name = "ProgressBarWait"
        Me.ProgressBarWait.Size = New System.Drawing.Size(121, 13)
        Me.ProgressBarWait.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBarWait.TabIndex = 4
        '
        'FormEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(515, 515)
        Me.Controls.Add(Me.ProgressBarWait)
        Me.Controls.Add(Me.LabelDiveIDTotalTime)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.TabControlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormEntry"
        Me.ShowInTaskbar = False
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ContextMenuStripLocation.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.ContextMenuStripEntry.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ComboBoxLocation As System.Windows.Forms.ComboBox
    Friend WithEvents DateTimePickerDiveDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBoxEndTime As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxStartTime As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTime As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAveDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBoxEndPressue As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxStartPressue As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMaxDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxSafeFlag As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxSafeTime As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSafeDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxWeather As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxTemperature As System.Windows.Forms.TextBox
    Friend WithEvents LabelUnitTemperature1 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMaxWaterTemp As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMinWaterTemp As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents LabelUnitTemperature2 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTransparency As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TextBoxOthers As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxOthersFlag As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSwell As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSurf As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFlow As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxWave As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSuit As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxAirType As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxTankCapacity As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBoxEquioment As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TextBoxWeight As System.Windows.Forms.TextBox
    Friend WithEvents LabelUnitWeight As System.Windows.Forms.Label
    Friend WithEvents ComboBoxTankType As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxComment As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxService As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxGuide As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxBuddy As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents LinkLabelSuit As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelAirtype As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelEquipment As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelWeather As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelMap As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelDiveIDTotalTime As System.Windows.Forms.Label
    Friend WithEvents ListViewImage As System.Windows.Forms.ListView
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxEntry As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents ImageListPhoto As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenuStripEntry As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemPhotoInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPhotoDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemViewLargeIcon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemPhotoOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelLong As System.Windows.Forms.Label
    Friend WithEvents LabelLat As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialogPhoto As System.Windows.Forms.OpenFileDialog
    Friend WithEvents LabelUnitPressure As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStripLocation As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemMapClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgressBarWait As System.Windows.Forms.ProgressBar
End Class
