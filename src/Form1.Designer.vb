<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents List1 As System.Windows.Forms.ListBox
    Public WithEvents StopBtn As System.Windows.Forms.Button
    Public WithEvents StartBtn As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.List1 = New System.Windows.Forms.ListBox
		Me.StopBtn = New System.Windows.Forms.Button
		Me.StartBtn = New System.Windows.Forms.Button
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'Text1
		'
		Me.Text1.AcceptsReturn = True
		Me.Text1.BackColor = System.Drawing.SystemColors.Window
		Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text1.Location = New System.Drawing.Point(96, 192)
		Me.Text1.MaxLength = 0
		Me.Text1.Name = "Text1"
		Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text1.Size = New System.Drawing.Size(129, 20)
		Me.Text1.TabIndex = 4
		'
		'List1
		'
		Me.List1.BackColor = System.Drawing.SystemColors.Window
		Me.List1.Cursor = System.Windows.Forms.Cursors.Default
		Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.List1.Location = New System.Drawing.Point(8, 24)
		Me.List1.Name = "List1"
		Me.List1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.List1.Size = New System.Drawing.Size(305, 147)
		Me.List1.TabIndex = 2
		'
		'StopBtn
		'
		Me.StopBtn.BackColor = System.Drawing.SystemColors.Control
		Me.StopBtn.Cursor = System.Windows.Forms.Cursors.Default
		Me.StopBtn.Enabled = False
		Me.StopBtn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.StopBtn.Location = New System.Drawing.Point(240, 189)
		Me.StopBtn.Name = "StopBtn"
		Me.StopBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StopBtn.Size = New System.Drawing.Size(73, 25)
		Me.StopBtn.TabIndex = 1
		Me.StopBtn.Text = "&Stop"
		Me.StopBtn.UseVisualStyleBackColor = False
		'
		'StartBtn
		'
		Me.StartBtn.BackColor = System.Drawing.SystemColors.Control
		Me.StartBtn.Cursor = System.Windows.Forms.Cursors.Default
		Me.StartBtn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.StartBtn.Location = New System.Drawing.Point(8, 189)
		Me.StartBtn.Name = "StartBtn"
		Me.StartBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartBtn.Size = New System.Drawing.Size(73, 25)
		Me.StartBtn.TabIndex = 0
		Me.StartBtn.Text = "&Start"
		Me.StartBtn.UseVisualStyleBackColor = False
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(96, 176)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(138, 17)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "No. of unread Fifo values:"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(281, 17)
		Me.Label1.TabIndex = 3
		'
		'Form1
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(321, 220)
		Me.Controls.Add(Me.Text1)
		Me.Controls.Add(Me.List1)
		Me.Controls.Add(Me.StopBtn)
		Me.Controls.Add(Me.StartBtn)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(243, 137)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Form1"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "ADwin Fifo to PC Transfer Example"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
