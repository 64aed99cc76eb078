' Starts an external program with no window and collects its standard output and error line by
' line through asynchronous event handlers into two StringBuilders. It returns the exit code, or
' -1 if the timeout passes. The builders belong to the instance and are cleared at the start of
' each run, so all calls on one instance share them.
Imports System
Imports System.Diagnostics
Imports System.Text

Namespace Compiler
	Public Class ExternalCommandRunner

		Private stdOutBuilder As New StringBuilder
		Private stdErrBuilder As New StringBuilder

		Private Sub stdOutHandler(ByVal sendingProcess As Object, ByVal outLine As DataReceivedEventArgs)
			' Null or empty lines are skipped. Null Data marks the end of the stream, so nothing
			' is added for it.
			If Not String.IsNullOrEmpty(outLine.Data) Then
				stdOutBuilder.AppendLine(outLine.Data)
			End If
		End Sub

		Private Sub stdErrHandler(ByVal sendingProcess As Object, ByVal outLine As DataReceivedEventArgs)
			If Not String.IsNullOrEmpty(outLine.Data) Then
				stdErrBuilder.AppendLine(outLine.Data)
			End If
		End Sub

		Friend Function RunCommand( _
		ByVal Filename As String, _
		ByVal Arguments As String, _
		ByRef Stdout As String, _
		ByRef StdErr As String, _
		Optional ByVal WorkingDirectory As String = "", _
		Optional ByVal Timeout As Integer = 10000 _
			) As Integer

			stdOutBuilder.Clear()
			stdErrBuilder.Clear()
			Using myProcess As New System.Diagnostics.Process

				' An empty string leaves the process's default working directory unchanged.
				If WorkingDirectory <> "" Then
					myProcess.StartInfo.WorkingDirectory = WorkingDirectory
				End If
				myProcess.StartInfo.FileName = Filename
				myProcess.StartInfo.Arguments = Arguments
				myProcess.StartInfo.UseShellExecute = False
				myProcess.StartInfo.CreateNoWindow = True
				myProcess.StartInfo.RedirectStandardOutput = True
				myProcess.StartInfo.RedirectStandardError = True

				AddHandler myProcess.OutputDataReceived, AddressOf stdOutHandler
				AddHandler myProcess.ErrorDataReceived, AddressOf stdErrHandler

				myProcess.Start()

				myProcess.BeginOutputReadLine()
				myProcess.BeginErrorReadLine()

				' On timeout the process is killed and -1 is returned before Stdout and StdErr are
				' assigned, so the caller's variables keep whatever they held.
				If Not myProcess.WaitForExit(Timeout) Then
					myProcess.Kill()
					Return -1
				End If
				' Waits until the asynchronous readers have taken the last lines of the exited process.
				myProcess.WaitForExit()

				Stdout = stdOutBuilder.ToString
				StdErr = stdErrBuilder.ToString

				' The exit code is read inside the Using block, while the process object has not
				' yet been disposed.
				Return myProcess.ExitCode
			End Using

		End Function
	End Class
End Namespace
