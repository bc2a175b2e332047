<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents Command_Cancel As System.Windows.Forms.Button
	Public WithEvents Command_RunContFeed As System.Windows.Forms.Button
	Public WithEvents Label_Status As System.Windows.Forms.Label
	Public WithEvents Label_FeedCount As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Command_Cancel = New System.Windows.Forms.Button()
		Me.Command_RunContFeed = New System.Windows.Forms.Button()
		Me.Label_Status = New System.Windows.Forms.Label()
		Me.Label_FeedCount = New System.Windows.Forms.Label()
		Me.BackgroundWorker_ContFeedData = New System.ComponentModel.BackgroundWorker()
		Me.SuspendLayout()
		'
		'Command_Cancel
		'
		Me.Command_Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.Command_Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command_Cancel.Enabled = False
		Me.Command_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command_Cancel.Location = New System.Drawing.Point(160, 8)
		Me.Command_Cancel.Name = "Command_Cancel"
		Me.Command_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command_Cancel.Size = New System.Drawing.Size(81, 33)
		Me.Command_Cancel.TabIndex = 1
		Me.Command_Cancel.Text = "Cancel"
		Me.Command_Cancel.UseVisualStyleBackColor = False
		'
		'Command_RunContFeed
		'
		Me.Command_RunContFeed.BackColor = System.Drawing.SystemColors.Control
		Me.Command_RunContFeed.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command_RunContFeed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command_RunContFeed.Location = New System.Drawing.Point(16, 8)
		Me.Command_RunContFeed.Name = "Command_RunContFeed"
		Me.Command_RunContFeed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command_RunContFeed.Size = New System.Drawing.Size(81, 33)
		Me.Command_RunContFeed.TabIndex = 0
		Me.Command_RunContFeed.Text = "Cont Feed"
		Me.Command_RunContFeed.UseVisualStyleBackColor = False
		'
		'Label_Status
		'
		Me.Label_Status.BackColor = System.Drawing.SystemColors.Control
		Me.Label_Status.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label_Status.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label_Status.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label_Status.Location = New System.Drawing.Point(0, 80)
		Me.Label_Status.Name = "Label_Status"
		Me.Label_Status.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label_Status.Size = New System.Drawing.Size(249, 17)
		Me.Label_Status.TabIndex = 3
		Me.Label_Status.Text = "Status"
		'
		'Label_FeedCount
		'
		Me.Label_FeedCount.BackColor = System.Drawing.SystemColors.Control
		Me.Label_FeedCount.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label_FeedCount.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label_FeedCount.Location = New System.Drawing.Point(160, 56)
		Me.Label_FeedCount.Name = "Label_FeedCount"
		Me.Label_FeedCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label_FeedCount.Size = New System.Drawing.Size(81, 17)
		Me.Label_FeedCount.TabIndex = 2
		Me.Label_FeedCount.Text = "0"
		'
		'BackgroundWorker_ContFeedData
		'
		Me.BackgroundWorker_ContFeedData.WorkerReportsProgress = True
		'
		'Form1
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(252, 98)
		Me.Controls.Add(Me.Command_Cancel)
		Me.Controls.Add(Me.Command_RunContFeed)
		Me.Controls.Add(Me.Label_Status)
		Me.Controls.Add(Me.Label_FeedCount)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 26)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Form1"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "SR-8000HYBRID_Sample"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents BackgroundWorker_ContFeedData As System.ComponentModel.BackgroundWorker
#End Region
End Class
