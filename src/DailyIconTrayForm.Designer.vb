Partial Class DailyIconTrayForm
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents DayTimer As System.Windows.Forms.Timer
	Friend WithEvents TrayMenu As System.Windows.Forms.ContextMenu
	Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
	Friend WithEvents ExitMenuItem As System.Windows.Forms.MenuItem
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.DayTimer = New System.Windows.Forms.Timer(Me.components)
		Me.TrayMenu = New System.Windows.Forms.ContextMenu
		Me.ExitMenuItem = New System.Windows.Forms.MenuItem
		Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
		'
		'DayTimer
		'
		Me.DayTimer.Enabled = True
		'
		'TrayMenu
		'
		Me.TrayMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ExitMenuItem})
		'
		'ExitMenuItem
		'
		Me.ExitMenuItem.Index = 0
		Me.ExitMenuItem.Text = "Exit"
		'
		'TrayIcon
		'
		Me.TrayIcon.ContextMenu = Me.TrayMenu
		Me.TrayIcon.Text = "NotifyIcon1"
		Me.TrayIcon.Visible = True
		'
		'Form1
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(292, 246)
		Me.Name = "Form1"
		Me.ShowInTaskbar = False
		Me.Text = "Form1"
		Me.WindowState = System.Windows.Forms.FormWindowState.Minimized

	End Sub

End Class
