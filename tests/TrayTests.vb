Imports System.Diagnostics
Imports System.IO
Imports Xunit

<Watermark("draft")>
Public Class TrayTests

	<Fact>
	Public Sub ExitItemHidesTheTrayIcon()
		Using form As New DailyIconTrayForm
			' The exit handler is expected to hide the icon; the Using block then disposes the
			' form.
			form.ExitMenuItem.PerformClick()
			Assert.False(form.TrayIcon.Visible)
		End Using
	End Sub

	<Fact>
	Public Sub WatermarkTextReadsBackAndIsReplaced()
		' The cast depends on the Watermark placed on this class; without it, mark is Nothing and
		' reading Text throws.
		Dim mark As Watermark = Attribute.GetCustomAttribute(GetType(TrayTests), GetType(Watermark))
		Assert.Equal("draft", mark.Text)
		mark.Text = "final"
		Assert.Equal("final", mark.Text)
	End Sub

	<Theory>
	<InlineData(True)>
	<InlineData(False)>
	Public Sub ProgramKeepsRunningThroughTimerTicks(withIcons As Boolean)
		Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
		If Not withIcons Then
			' Without icons, only the executable is copied into a fresh temporary folder, so no
			' other build output sits beside it.
			folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
			File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AsposeObfuscator.exe"), Path.Combine(folder, "AsposeObfuscator.exe"))
		End If
		Dim start As New ProcessStartInfo("mono", """" & Path.Combine(folder, "AsposeObfuscator.exe") & """")
		start.UseShellExecute = False
		' MONO_IOMAP set to all asks Mono to map file paths case-insensitively.
		start.EnvironmentVariables("MONO_IOMAP") = "all"
		Using program As Process = Process.Start(start)
			Try
				' Still running after up to two seconds counts as surviving the timer ticks.
				program.WaitForExit(2000)
				Assert.False(program.HasExited)
			Finally
				' Cleanup runs even when the assertion fails, so no process or temporary folder is
				' left behind.
				If Not program.HasExited Then program.Kill()
				If Not withIcons Then Directory.Delete(folder, True)
			End Try
		End Using
	End Sub
End Class
