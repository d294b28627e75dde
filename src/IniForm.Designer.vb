<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IniForm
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxStartlistPath = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxURL = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxLocation = New System.Windows.Forms.TextBox()
        Me.Label_DataPath = New System.Windows.Forms.Label()
        Me.TextBoxDataPath = New System.Windows.Forms.TextBox()
        Me.Label_Inifile = New System.Windows.Forms.Label()
        Me.TextBoxIniFile = New System.Windows.Forms.TextBox()
        Me.OpenFD = New System.Windows.Forms.OpenFileDialog()
        Me.BtnSiusIniFile = New System.Windows.Forms.Button()
        Me.BtnDataPath = New System.Windows.Forms.Button()
        Me.OpenFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.BtnStartListPath = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(425, 310)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(37, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "Startlist path"
        '
        'TextBoxStartlistPath
        '
        Me.TextBoxStartlistPath.Location = New System.Drawing.Point(118, 94)
        Me.TextBoxStartlistPath.Name = "TextBoxStartlistPath"
        Me.TextBoxStartlistPath.ReadOnly = True
        Me.TextBoxStartlistPath.Size = New System.Drawing.Size(377, 20)
        Me.TextBoxStartlistPath.TabIndex = 54
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(37, 148)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 13)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "Server URL"
        '
        'TextBoxURL
        '
        Me.TextBoxURL.Location = New System.Drawing.Point(118, 145)
        Me.TextBoxURL.Name = "TextBoxURL"
        Me.TextBoxURL.Size = New System.Drawing.Size(377, 20)
        Me.TextBoxURL.TabIndex = 52
        Me.TextBoxURL.Text = "http://results.example/pls/shooter/"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(37, 122)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "Location GUID"
        '
        'TextBoxLocation
        '
        Me.TextBoxLocation.Location = New System.Drawing.Point(118, 119)
        Me.TextBoxLocation.Name = "TextBoxLocation"
        Me.TextBoxLocation.Size = New System.Drawing.Size(377, 20)
        Me.TextBoxLocation.TabIndex = 50
        '
        'Label_DataPath
        '
        Me.Label_DataPath.AutoSize = True
        Me.Label_DataPath.Location = New System.Drawing.Point(37, 71)
        Me.Label_DataPath.Name = "Label_DataPath"
        Me.Label_DataPath.Size = New System.Drawing.Size(54, 13)
        Me.Label_DataPath.TabIndex = 49
        Me.Label_DataPath.Text = "Data path"
        '
        'TextBoxDataPath
        '
        Me.TextBoxDataPath.Location = New System.Drawing.Point(118, 68)
        Me.TextBoxDataPath.Name = "TextBoxDataPath"
        Me.TextBoxDataPath.ReadOnly = True
        Me.TextBoxDataPath.Size = New System.Drawing.Size(377, 20)
        Me.TextBoxDataPath.TabIndex = 48
        '
        'Label_Inifile
        '
        Me.Label_Inifile.AutoSize = True
        Me.Label_Inifile.Location = New System.Drawing.Point(37, 45)
        Me.Label_Inifile.Name = "Label_Inifile"
        Me.Label_Inifile.Size = New System.Drawing.Size(73, 13)
        Me.Label_Inifile.TabIndex = 47
        Me.Label_Inifile.Text = "Orion INI path"
        '
        'TextBoxIniFile
        '
        Me.TextBoxIniFile.Location = New System.Drawing.Point(118, 42)
        Me.TextBoxIniFile.Name = "TextBoxIniFile"
        Me.TextBoxIniFile.ReadOnly = True
        Me.TextBoxIniFile.Size = New System.Drawing.Size(377, 20)
        Me.TextBoxIniFile.TabIndex = 46
        '
        'OpenFD
        '
        Me.OpenFD.Filter = "Sius Ini file|SiusData.ini"
        '
        'BtnSiusIniFile
        '
        Me.BtnSiusIniFile.Location = New System.Drawing.Point(501, 42)
        Me.BtnSiusIniFile.Name = "BtnSiusIniFile"
        Me.BtnSiusIniFile.Size = New System.Drawing.Size(28, 19)
        Me.BtnSiusIniFile.TabIndex = 56
        Me.BtnSiusIniFile.Text = "..."
        Me.BtnSiusIniFile.UseVisualStyleBackColor = True
        '
        'BtnDataPath
        '
        Me.BtnDataPath.Location = New System.Drawing.Point(501, 68)
        Me.BtnDataPath.Name = "BtnDataPath"
        Me.BtnDataPath.Size = New System.Drawing.Size(28, 19)
        Me.BtnDataPath.TabIndex = 57
        Me.BtnDataPath.Text = "..."
        Me.BtnDataPath.UseVisualStyleBackColor = True
        '
        'BtnStartListPath
        '
        Me.BtnStartListPath.Location = New System.Drawing.Point(501, 97)
        Me.BtnStartListPath.Name = "BtnStartListPath"
        Me.BtnStartListPath.Size = New System.Drawing.Size(28, 19)
        Me.BtnStartListPath.TabIndex = 58
        Me.BtnStartListPath.Text = "..."
        Me.BtnStartListPath.UseVisualStyleBackColor = True
        '
        'IniForm
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(583, 351)
        Me.Controls.Add(Me.BtnStartListPath)
        Me.Controls.Add(Me.BtnDataPath)
        Me.Controls.Add(Me.BtnSiusIniFile)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxStartlistPath)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxURL)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxLocation)
        Me.Controls.Add(Me.Label_DataPath)
        Me.Controls.Add(Me.TextBoxDataPath)
        Me.Controls.Add(Me.Label_Inifile)
        Me.Controls.Add(Me.TextBoxIniFile)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IniForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IniForm"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxStartlistPath As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxURL As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label_DataPath As System.Windows.Forms.Label
    Friend WithEvents TextBoxDataPath As System.Windows.Forms.TextBox
    Friend WithEvents Label_Inifile As System.Windows.Forms.Label
    Friend WithEvents TextBoxIniFile As System.Windows.Forms.TextBox
    Friend WithEvents OpenFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BtnSiusIniFile As System.Windows.Forms.Button
    Friend WithEvents BtnDataPath As System.Windows.Forms.Button
    Friend WithEvents OpenFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents BtnStartListPath As System.Windows.Forms.Button

End Class
