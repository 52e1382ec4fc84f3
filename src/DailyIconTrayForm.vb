''' <summary>
''' Shows a tray icon whose picture matches the current day of the month, loading it from an Icons
''' folder next to the executable. On load it checks whether another process with the same name is
''' running, warns and asks the application to exit if so, then loads the file for today, such as
''' Icon14a.ico on the 14th, and makes the tray icon visible. Timer ticks repeat the same
''' day-to-file choice through Form_Current_Day, which also disposes the icon it replaces. The exit
''' menu item hides the tray icon before ending the application.
''' </summary>
Public Class DailyIconTrayForm

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	''' <summary>
	''' Windows Forms needs a single-threaded apartment on the UI thread, and Application.Run keeps
	''' the message loop going until the application exits.
	''' </summary>
	<STAThread()> Public Shared Sub Main()
		Application.Run(New DailyIconTrayForm)
	End Sub

	''' <summary>
	''' Field initializers run when the form instance is built, so this holds the executable's
	''' folder before any handler uses it; for day 7 the path becomes that folder plus
	''' "\Icons\Icon7a.ico".
	''' </summary>
	Dim startupPath As String = Application.StartupPath

	Private Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' From here any failing statement is skipped, so a missing icon file leaves TrayIcon.Icon
		' as it was and execution still reaches the lines that make the icon visible.
		On Error Resume Next
		' The returned array includes this process, so a lone instance gives one element and
		' UBound 0; a second running copy gives two elements and UBound 1, which passes the test.
		If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
			MsgBox("This program is already running !", MsgBoxStyle.Critical, "Fallout[Tray Date]")
			Application.Exit()
		End If
		' DateTime.Day always lies in 1 to 31, so every possible value has a case and no Case Else
		' is needed.
		Select Case DateTime.Now.Day()
			Case 1 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon1a.ico")
			Case 2 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon2a.ico")
			Case 3 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon3a.ico")
			Case 4 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon4a.ico")
			Case 5 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon5a.ico")
			Case 6 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon6a.ico")
			Case 7 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon7a.ico")
			Case 8 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon8a.ico")
			Case 9 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon9a.ico")
			Case 10 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon10a.ico")
			Case 11 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon11a.ico")
			Case 12 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon12a.ico")
			Case 13 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon13a.ico")
			Case 14 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon14a.ico")
			Case 15 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon15a.ico")
			Case 16 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon16a.ico")
			Case 17 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon17a.ico")
			Case 18 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon18a.ico")
			Case 19 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon19a.ico")
			Case 20 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon20a.ico")
			Case 21 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon21a.ico")
			Case 22 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon22a.ico")
			Case 23 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon23a.ico")
			Case 24 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon24a.ico")
			Case 25 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon25a.ico")
			Case 26 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon26a.ico")
			Case 27 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon27a.ico")
			Case 28 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon28a.ico")
			Case 29 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon29a.ico")
			Case 30 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon30a.ico")
			Case 31 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon31a.ico")
		End Select
		' Visibility is set only after the icon is assigned, so the tray entry first appears with
		' today's picture.
		If TrayIcon.Visible = True Then Exit Sub
		TrayIcon.Visible = True
	End Sub

	'" M E T H O D S "
	Private Sub Form_Current_Day()
		' If an icon file is missing or unreadable, the failing statement is skipped and the tray
		' keeps its previous icon; an icon that is replaced is disposed.
		On Error Resume Next
		' The current icon is kept so it can be released after a new one replaces it.
		Dim previous As Icon = TrayIcon.Icon
		Select Case DateTime.Now.Day()
			Case 1 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon1a.ico")
			Case 2 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon2a.ico")
			Case 3 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon3a.ico")
			Case 4 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon4a.ico")
			Case 5 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon5a.ico")
			Case 6 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon6a.ico")
			Case 7 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon7a.ico")
			Case 8 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon8a.ico")
			Case 9 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon9a.ico")
			Case 10 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon10a.ico")
			Case 11 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon11a.ico")
			Case 12 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon12a.ico")
			Case 13 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon13a.ico")
			Case 14 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon14a.ico")
			Case 15 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon15a.ico")
			Case 16 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon16a.ico")
			Case 17 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon17a.ico")
			Case 18 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon18a.ico")
			Case 19 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon19a.ico")
			Case 20 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon20a.ico")
			Case 21 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon21a.ico")
			Case 22 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon22a.ico")
			Case 23 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon23a.ico")
			Case 24 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon24a.ico")
			Case 25 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon25a.ico")
			Case 26 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon26a.ico")
			Case 27 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon27a.ico")
			Case 28 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon28a.ico")
			Case 29 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon29a.ico")
			Case 30 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon30a.ico")
			Case 31 : TrayIcon.Icon = New Icon(startupPath + "\Icons\Icon31a.ico")
		End Select
		' The references are compared, not the images, so the comparison only fails when a new
		' Icon object was actually assigned; on a first call with no icon yet, the
		' null-conditional call skips Dispose.
		If previous IsNot TrayIcon.Icon Then previous?.Dispose()
	End Sub

	''' <summary>
	''' Each tick reloads the icon even when the day has not changed; after midnight the picture
	''' changes at the next tick, and until then it still shows the previous day.
	''' </summary>
	Private Sub DayTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DayTimer.Tick
		Form_Current_Day()
	End Sub

	Private Sub ExitMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitMenuItem.Click
		' Hiding the NotifyIcon first removes it from the tray right away, rather than leaving a
		' stale icon behind after the process ends.
		TrayIcon.Visible = False
		Application.Exit()
	End Sub

	Private Sub TrayMenu_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrayMenu.Popup

	End Sub
End Class
