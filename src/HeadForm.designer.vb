<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HeadForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HeadForm))
        Me.TextBoxStatusDescription = New System.Windows.Forms.TextBox()
        Me.TextBoxMLLederPath = New System.Windows.Forms.TextBox()
        Me.Label_Inifile = New System.Windows.Forms.Label()
        Me.TextBoxDataPath = New System.Windows.Forms.TextBox()
        Me.Label_DataPath = New System.Windows.Forms.Label()
        Me.TextBoxLocation = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CheckOldEventsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.VisaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AvslutaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxURL = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxDatafile = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBoxResponse = New System.Windows.Forms.TextBox()
        Me.TextBoxNow = New System.Windows.Forms.TextBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Button_hide = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxStartlistPath = New System.Windows.Forms.TextBox()
        Me.TextBoxPingTime = New System.Windows.Forms.TextBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.TextBoxComp = New System.Windows.Forms.TextBox()
        Me.TextBoxCompName = New System.Windows.Forms.TextBox()
        Me.TextBoxCompDate = New System.Windows.Forms.TextBox()
        Me.TextBoxActive_id = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxVersion = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CheckEventPerRelay = New System.Windows.Forms.CheckBox()
        Me.CheckEventPerDay = New System.Windows.Forms.CheckBox()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxStatusDescription
        '
        Me.TextBoxStatusDescription.Location = New System.Drawing.Point(14, 315)
        Me.TextBoxStatusDescription.Name = "TextBoxStatusDescription"
        Me.TextBoxStatusDescription.Size = New System.Drawing.Size(582, 20)
        Me.TextBoxStatusDescription.TabIndex = 13
        '
        'TextBoxMLLederPath
        '
        Me.TextBoxMLLederPath.Location = New System.Drawing.Point(92, 21)
        Me.TextBoxMLLederPath.Name = "TextBoxMLLederPath"
        Me.TextBoxMLLederPath.ReadOnly = True
        Me.TextBoxMLLederPath.Size = New System.Drawing.Size(377, 20)
        Me.TextBoxMLLederPath.TabIndex = 18
        '
        'Label_Inifile
        '
        Me.Label_Inifile.AutoSize = True
        Me.Label_Inifile.Location = New System.Drawing.Point(11, 24)
        Me.Label_Inifile.Name = "Label_Inifile"
        Me.Label_Inifile.Size = New System.Drawing.Size(69, 13)
        Me.Label_Inifile.TabIndex = 19
        Me.Label_Inifile.Text = "Orion ini path"
        '
        'TextBoxDataPath
        '
        Me.TextBoxDataPath.Location = New System.Drawing.Point(92, 47)
        Me.TextBoxDataPath.Name = "TextBoxDataPath"
        Me.TextBoxDataPath.ReadOnly = True
        Me.TextBoxDataPath.Size = New System.Drawing.Size(377, 20)
        Me.TextBoxDataPath.TabIndex = 20
        '
        'Label_DataPath
        '
        Me.Label_DataPath.AutoSize = True
        Me.Label_DataPath.Location = New System.Drawing.Point(11, 50)
        Me.Label_DataPath.Name = "Label_DataPath"
        Me.Label_DataPath.Size = New System.Drawing.Size(54, 13)
        Me.Label_DataPath.TabIndex = 21
        Me.Label_DataPath.Text = "Data path"
        '
        'TextBoxLocation
        '
        Me.TextBoxLocation.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBoxLocation.Location = New System.Drawing.Point(92, 98)
        Me.TextBoxLocation.Name = "TextBoxLocation"
        Me.TextBoxLocation.ReadOnly = True
        Me.TextBoxLocation.Size = New System.Drawing.Size(377, 20)
        Me.TextBoxLocation.TabIndex = 22
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckOldEventsToolStripMenuItem, Me.ToolStripSeparator3, Me.ToolStripMenuItem1, Me.ToolStripSeparator2, Me.VisaToolStripMenuItem, Me.ToolStripSeparator1, Me.AvslutaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(165, 110)
        '
        'CheckOldEventsToolStripMenuItem
        '
        Me.CheckOldEventsToolStripMenuItem.Enabled = False
        Me.CheckOldEventsToolStripMenuItem.Name = "CheckOldEventsToolStripMenuItem"
        Me.CheckOldEventsToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.CheckOldEventsToolStripMenuItem.Text = "Check old events"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(161, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
        Me.ToolStripMenuItem1.Text = "Settings"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(161, 6)
        '
        'VisaToolStripMenuItem
        '
        Me.VisaToolStripMenuItem.Name = "VisaToolStripMenuItem"
        Me.VisaToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.VisaToolStripMenuItem.Text = "Visa"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(161, 6)
        '
        'AvslutaToolStripMenuItem
        '
        Me.AvslutaToolStripMenuItem.Name = "AvslutaToolStripMenuItem"
        Me.AvslutaToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.AvslutaToolStripMenuItem.Text = "Avsluta"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 101)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Location GUID"
        '
        'TextBoxURL
        '
        Me.TextBoxURL.Location = New System.Drawing.Point(92, 124)
        Me.TextBoxURL.Name = "TextBoxURL"
        Me.TextBoxURL.ReadOnly = True
        Me.TextBoxURL.Size = New System.Drawing.Size(377, 20)
        Me.TextBoxURL.TabIndex = 24
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 127)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 13)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Server URL"
        '
        'TextBoxDatafile
        '
        Me.TextBoxDatafile.Location = New System.Drawing.Point(183, 289)
        Me.TextBoxDatafile.Name = "TextBoxDatafile"
        Me.TextBoxDatafile.ReadOnly = True
        Me.TextBoxDatafile.Size = New System.Drawing.Size(111, 20)
        Me.TextBoxDatafile.TabIndex = 26
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(431, 253)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(66, 20)
        Me.TextBox4.TabIndex = 33
        '
        'TextBoxResponse
        '
        Me.TextBoxResponse.AcceptsReturn = True
        Me.TextBoxResponse.Location = New System.Drawing.Point(14, 341)
        Me.TextBoxResponse.MaxLength = 1132767
        Me.TextBoxResponse.Multiline = True
        Me.TextBoxResponse.Name = "TextBoxResponse"
        Me.TextBoxResponse.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxResponse.Size = New System.Drawing.Size(582, 41)
        Me.TextBoxResponse.TabIndex = 37
        '
        'TextBoxNow
        '
        Me.TextBoxNow.Location = New System.Drawing.Point(314, 172)
        Me.TextBoxNow.Name = "TextBoxNow"
        Me.TextBoxNow.ReadOnly = True
        Me.TextBoxNow.Size = New System.Drawing.Size(111, 20)
        Me.TextBoxNow.TabIndex = 38
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "SkytteOnline"
        Me.NotifyIcon1.Visible = True
        '
        'Button_hide
        '
        Me.Button_hide.Location = New System.Drawing.Point(500, 24)
        Me.Button_hide.Name = "Button_hide"
        Me.Button_hide.Size = New System.Drawing.Size(96, 29)
        Me.Button_hide.TabIndex = 42
        Me.Button_hide.Text = "Stäng"
        Me.Button_hide.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Startlist path"
        '
        'TextBoxStartlistPath
        '
        Me.TextBoxStartlistPath.Location = New System.Drawing.Point(92, 73)
        Me.TextBoxStartlistPath.Name = "TextBoxStartlistPath"
        Me.TextBoxStartlistPath.ReadOnly = True
        Me.TextBoxStartlistPath.Size = New System.Drawing.Size(377, 20)
        Me.TextBoxStartlistPath.TabIndex = 44
        '
        'TextBoxPingTime
        '
        Me.TextBoxPingTime.Location = New System.Drawing.Point(431, 172)
        Me.TextBoxPingTime.Name = "TextBoxPingTime"
        Me.TextBoxPingTime.ReadOnly = True
        Me.TextBoxPingTime.Size = New System.Drawing.Size(111, 20)
        Me.TextBoxPingTime.TabIndex = 46
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(71, 289)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(96, 13)
        Me.LinkLabel1.TabIndex = 49
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Open location adm"
        '
        'TextBoxComp
        '
        Me.TextBoxComp.Location = New System.Drawing.Point(93, 149)
        Me.TextBoxComp.Name = "TextBoxComp"
        Me.TextBoxComp.ReadOnly = True
        Me.TextBoxComp.Size = New System.Drawing.Size(35, 20)
        Me.TextBoxComp.TabIndex = 50
        Me.TextBoxComp.Text = "-"
        '
        'TextBoxCompName
        '
        Me.TextBoxCompName.Location = New System.Drawing.Point(134, 149)
        Me.TextBoxCompName.Name = "TextBoxCompName"
        Me.TextBoxCompName.ReadOnly = True
        Me.TextBoxCompName.Size = New System.Drawing.Size(175, 20)
        Me.TextBoxCompName.TabIndex = 51
        '
        'TextBoxCompDate
        '
        Me.TextBoxCompDate.Location = New System.Drawing.Point(93, 175)
        Me.TextBoxCompDate.Name = "TextBoxCompDate"
        Me.TextBoxCompDate.ReadOnly = True
        Me.TextBoxCompDate.Size = New System.Drawing.Size(120, 20)
        Me.TextBoxCompDate.TabIndex = 52
        '
        'TextBoxActive_id
        '
        Me.TextBoxActive_id.Location = New System.Drawing.Point(93, 201)
        Me.TextBoxActive_id.Name = "TextBoxActive_id"
        Me.TextBoxActive_id.ReadOnly = True
        Me.TextBoxActive_id.Size = New System.Drawing.Size(35, 20)
        Me.TextBoxActive_id.TabIndex = 53
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 385)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Version:"
        '
        'TextBoxVersion
        '
        Me.TextBoxVersion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxVersion.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBoxVersion.Location = New System.Drawing.Point(63, 385)
        Me.TextBoxVersion.Name = "TextBoxVersion"
        Me.TextBoxVersion.ReadOnly = True
        Me.TextBoxVersion.Size = New System.Drawing.Size(377, 13)
        Me.TextBoxVersion.TabIndex = 55
        Me.TextBoxVersion.Text = "xxxx"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 153)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "Event"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 176)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "Event date"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 205)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 13)
        Me.Label5.TabIndex = 58
        Me.Label5.Text = "Current relay"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(478, 381)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(51, 23)
        Me.Button1.TabIndex = 59
        Me.Button1.Text = "Export.."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(549, 385)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox1.TabIndex = 60
        Me.CheckBox1.Text = "Reload"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(431, 201)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(66, 20)
        Me.TextBox2.TabIndex = 61
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(431, 227)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(66, 20)
        Me.TextBox3.TabIndex = 62
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(431, 279)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(66, 20)
        Me.TextBox5.TabIndex = 63
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(350, 282)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 13)
        Me.Label8.TabIndex = 64
        Me.Label8.Text = "Shots"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(350, 204)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 65
        Me.Label9.Text = "Relays"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(350, 230)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 13)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "Targets"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(350, 256)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 13)
        Me.Label11.TabIndex = 67
        Me.Label11.Text = "Serie"
        '
        'CheckEventPerRelay
        '
        Me.CheckEventPerRelay.AutoSize = True
        Me.CheckEventPerRelay.Location = New System.Drawing.Point(92, 230)
        Me.CheckEventPerRelay.Name = "CheckEventPerRelay"
        Me.CheckEventPerRelay.Size = New System.Drawing.Size(119, 17)
        Me.CheckEventPerRelay.TabIndex = 68
        Me.CheckEventPerRelay.TabStop = False
        Me.CheckEventPerRelay.Text = "One event per relay"
        Me.CheckEventPerRelay.UseVisualStyleBackColor = True
        Me.CheckEventPerRelay.Visible = False
        '
        'CheckEventPerDay
        '
        Me.CheckEventPerDay.AutoSize = True
        Me.CheckEventPerDay.Location = New System.Drawing.Point(92, 252)
        Me.CheckEventPerDay.Name = "CheckEventPerDay"
        Me.CheckEventPerDay.Size = New System.Drawing.Size(114, 17)
        Me.CheckEventPerDay.TabIndex = 69
        Me.CheckEventPerDay.Text = "One event per day"
        Me.CheckEventPerDay.UseVisualStyleBackColor = True
        Me.CheckEventPerDay.Visible = False
        '
        'HeadForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(613, 407)
        Me.ControlBox = False
        Me.Controls.Add(Me.CheckEventPerDay)
        Me.Controls.Add(Me.CheckEventPerRelay)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxVersion)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxComp)
        Me.Controls.Add(Me.TextBoxPingTime)
        Me.Controls.Add(Me.TextBoxActive_id)
        Me.Controls.Add(Me.TextBoxCompDate)
        Me.Controls.Add(Me.TextBoxCompName)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxStartlistPath)
        Me.Controls.Add(Me.Button_hide)
        Me.Controls.Add(Me.TextBoxNow)
        Me.Controls.Add(Me.TextBoxResponse)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxDatafile)
        Me.Controls.Add(Me.TextBoxURL)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxLocation)
        Me.Controls.Add(Me.Label_DataPath)
        Me.Controls.Add(Me.TextBoxDataPath)
        Me.Controls.Add(Me.Label_Inifile)
        Me.Controls.Add(Me.TextBoxMLLederPath)
        Me.Controls.Add(Me.TextBoxStatusDescription)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HeadForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SkytteOnline"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxStatusDescription As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMLLederPath As System.Windows.Forms.TextBox
    Friend WithEvents Label_Inifile As System.Windows.Forms.Label
    Friend WithEvents TextBoxDataPath As System.Windows.Forms.TextBox
    Friend WithEvents Label_DataPath As System.Windows.Forms.Label
    Friend WithEvents TextBoxLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxURL As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDatafile As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxResponse As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxNow As System.Windows.Forms.TextBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents VisaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AvslutaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button_hide As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxStartlistPath As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CheckOldEventsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBoxPingTime As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents TextBoxComp As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCompName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCompDate As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxActive_id As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxVersion As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CheckEventPerRelay As System.Windows.Forms.CheckBox
    Friend WithEvents CheckEventPerDay As System.Windows.Forms.CheckBox

End Class
