Imports System.Diagnostics
Imports System.IO
Imports Xunit

<Watermark("draft")>
Public Class TrayTests

	<Fact>
	Public Sub ExitItemHidesTheTrayIcon()
		Using form As New DailyIconTrayForm
			form.ExitMenuItem.PerformClick()
			Assert.False(form.TrayIcon.Visible)
		End Using
	End Sub

	<Fact>
	Public Sub WatermarkTextReadsBackAndIsReplaced()
		Dim mark As Watermark = Attribute.GetCustomAttribute(GetType(TrayTests), GetType(Watermark))
		Assert.Equal("draft", mark.Text)
		mark.Text = "final"
		Assert.Equal("final", mark.Text)
	End Sub

	<Fact>
	Public Sub ProgramKeepsRunningThroughTimerTicks()
		Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AsposeObfuscator.exe") & """")
		start.UseShellExecute = False
		start.EnvironmentVariables("MONO_IOMAP") = "all"
		Using program As Process = Process.Start(start)
			Try
				program.WaitForExit(2000)
				Assert.False(program.HasExited)
			Finally
				If Not program.HasExited Then program.Kill()
			End Try
		End Using
	End Sub
End Class
