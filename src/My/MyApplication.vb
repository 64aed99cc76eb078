' Handles two application events: at startup it sets US English as the main thread's culture, and
' on an unhandled exception it logs the error and tells the user where the log file is.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' Only the current thread's culture changes here, so number and date formatting on
            ' this thread follows US English rules.
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("EN-US")
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' The logged message joins the local time, the full exception text and a "---"
            ' separator, so entries in the log can be told apart.
            My.Application.Log.WriteException(e.Exception, TraceEventType.Critical, My.Computer.Clock.LocalTime.ToString() & vbCrLf & e.Exception.ToString() & vbCrLf & "---")
            ' The path shown is that of the default file log writer.
            MessageBox.Show("The application will be closed due to an unhandled exception occurred." & vbCrLf & vbCrLf & "All information about the exception was stored in the log-file:" & vbCrLf & vbCrLf & My.Application.Log.DefaultFileLogWriter.FullLogFileName & vbCrLf & vbCrLf, "ADtest - Unhandled Exception", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Sub

    End Class

End Namespace
