' Starts the page as the plug-in would, clicks each button named on the command line, then prints the grid.
Module Program
	Sub Main(args As String())
		Dim app As New lookup_sample.App()
		Plugin.Start(app)
		Dim page As FrameworkElement = app.RootVisual
		For Each name In args
			Plugin.Click(page.FindName(name))
		Next
		Console.WriteLine(page.FindName("RadGridView1"))
	End Sub
End Module
