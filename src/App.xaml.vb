Imports System.Windows
Imports System.Windows.Browser

Public Partial Class App
	Inherits Application

	Public Sub New()

		' Standard Silverlight initialization
		InitializeComponent()

	End Sub

	Private Sub Application_Startup(ByVal sender As Object, ByVal e As StartupEventArgs) Handles Me.Startup

		' This code will start the Silverlight plug-in (this client control project)
		' when the HTML (web) page is served to the web browser. You can debug both
		' the client-side and server-side (web) project of this solution.  To do this,
		' set a breakpoint below or in the code called from it. Pressing F5 in Visual
		' Studio will now also attach the server-side to the debugger and break at the
		' breakpoints set below or in the code called from this.  You may need to turn
		' off the popup blocker in your web browser to step-in to the code from here.

		Me.RootVisual = New MainPage()
	End Sub

	Private Sub Application_Exit(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Exit

	End Sub

	Private Sub Application_UnhandledException(ByVal sender As Object, ByVal e As ApplicationUnhandledExceptionEventArgs) Handles Me.UnhandledException
		' If the app is running outside of the debugger then report the exception using
		' the browser's exception mechanism. On IE this will display it a yellow alert 
		' icon in the status bar and Firefox will display a script error.
		If Not System.Diagnostics.Debugger.IsAttached Then

			' NOTE: This will allow the application to continue running after an exception has been thrown
			' but not handled. 
			' For production applications this error handling should be replaced with something that will 
			' report the error to the website and stop the application.
			e.Handled = True
			' BeginInvoke runs the report after this handler returns, so the error is raised in
			' the page once Silverlight has already marked it handled.
			Deployment.Current.Dispatcher.BeginInvoke(Sub() ReportErrorToDOM(e))
		End If
	End Sub
	Private Sub ReportErrorToDOM(ByVal e As ApplicationUnhandledExceptionEventArgs)
		Try
			Dim errorMsg As String = e.ExceptionObject.Message + e.ExceptionObject.StackTrace
			' The text goes inside a double-quoted JavaScript string. Backslashes are doubled
			' first so the "\n" added later stays single, and a CR LF pair is replaced before a
			' lone CR or LF so it becomes one "\n".
			errorMsg = errorMsg.Replace("\", "\\").Replace("""", "'").Replace(ChrW(13) & ChrW(10), "\n").Replace(ChrW(10), "\n").Replace(ChrW(13), "\n")

			' Any failure while reporting is dropped here, so reporting never raises a second
			' error.
			HtmlPage.Window.Eval("throw new Error(""Unhandled Error in Silverlight Application " + errorMsg + """);")
		Catch
		End Try
	End Sub

End Class
