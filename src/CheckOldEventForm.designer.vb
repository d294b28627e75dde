<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckOldEventForm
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
        Me.TextBoxCheckFromDate = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListViewFiles = New System.Windows.Forms.ListView()
        Me.BtnCkeckFiles = New System.Windows.Forms.Button()
        Me.CheckBoxViewAll = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBoxStatus = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextBoxCheckFromDate
        '
        Me.TextBoxCheckFromDate.Location = New System.Drawing.Point(115, 32)
        Me.TextBoxCheckFromDate.Name = "TextBoxCheckFromDate"
        Me.TextBoxCheckFromDate.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxCheckFromDate.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Check from date"
        '
        'ListViewFiles
        '
        Me.ListViewFiles.Location = New System.Drawing.Point(12, 82)
        Me.ListViewFiles.Name = "ListViewFiles"
        Me.ListViewFiles.Size = New System.Drawing.Size(379, 241)
        Me.ListViewFiles.TabIndex = 5
        Me.ListViewFiles.UseCompatibleStateImageBehavior = False
        '
        'BtnCkeckFiles
        '
        Me.BtnCkeckFiles.Location = New System.Drawing.Point(253, 30)
        Me.BtnCkeckFiles.Name = "BtnCkeckFiles"
        Me.BtnCkeckFiles.Size = New System.Drawing.Size(75, 23)
        Me.BtnCkeckFiles.TabIndex = 6
        Me.BtnCkeckFiles.Text = "Check"
        Me.BtnCkeckFiles.UseVisualStyleBackColor = True
        '
        'CheckBoxViewAll
        '
        Me.CheckBoxViewAll.AutoSize = True
        Me.CheckBoxViewAll.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBoxViewAll.Location = New System.Drawing.Point(67, 59)
        Me.CheckBoxViewAll.Name = "CheckBoxViewAll"
        Me.CheckBoxViewAll.Size = New System.Drawing.Size(62, 17)
        Me.CheckBoxViewAll.TabIndex = 7
        Me.CheckBoxViewAll.Text = "View all"
        Me.CheckBoxViewAll.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(316, 329)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "Upload files"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBoxStatus
        '
        Me.TextBoxStatus.Location = New System.Drawing.Point(12, 332)
        Me.TextBoxStatus.Name = "TextBoxStatus"
        Me.TextBoxStatus.Size = New System.Drawing.Size(289, 20)
        Me.TextBoxStatus.TabIndex = 9
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(317, 367)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "Exit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CheckOldEventForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 398)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBoxStatus)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CheckBoxViewAll)
        Me.Controls.Add(Me.BtnCkeckFiles)
        Me.Controls.Add(Me.ListViewFiles)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxCheckFromDate)
        Me.Name = "CheckOldEventForm"
        Me.Text = "CheckOldEventForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBoxCheckFromDate As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListViewFiles As System.Windows.Forms.ListView
    Friend WithEvents BtnCkeckFiles As System.Windows.Forms.Button
    Friend WithEvents CheckBoxViewAll As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBoxStatus As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
