Public Class PageTests
	Private Shared Function StartPage() As FrameworkElement
		Dim app As New lookup_sample.App()
		Plugin.Start(app)
		Return app.RootVisual
	End Function

	<Fact>
	Public Sub StartShowsMainPageWithItsColumnsAndNoRows()
		Dim page = StartPage()
		Assert.IsType(Of lookup_sample.MainPage)(page)
		Assert.Equal({"ID", "Name", "Server Name", "Category", "Active", "Line"}, page.FindName("RadGridView1").ToString().Split(vbTab))
	End Sub

	<Fact>
	Public Sub GetDataShowsTenItemsWithTheirLine()
		Dim page = StartPage()
		Plugin.Click(page.FindName("cmdGetData"))
		Dim lines = page.FindName("RadGridView1").ToString().Split(vbLf)
		Assert.Equal(11, lines.Length)
		Assert.Equal({"0", "Item0", "Server0", "c", "True", "line1"}, lines(1).Split(vbTab))
		Assert.Equal({"9", "Item9", "Server9", "c", "True", "line1"}, lines(10).Split(vbTab))
	End Sub

	<Fact>
	Public Sub LineShowsTheEntryWhoseIdIsTheItemsLineId()
		Dim page = StartPage()
		Plugin.Click(page.FindName("cmdGetData"))
		Dim grid As RadGridView = page.FindName("RadGridView1")
		Dim items As List(Of lookup_sample.Item) = grid.ItemsSource
		items(3).REF_Facility_LDS_LineID = 2
		items(4).REF_Facility_LDS_LineID = 5
		Dim lines = grid.ToString().Split(vbLf)
		Assert.EndsWith(vbTab & "line2", lines(4))
		' Line ID 5 matches no entry, so the combo column's cell is Nothing and the line ends with
		' the tab before that empty cell.
		Assert.EndsWith(vbTab, lines(5))
	End Sub

	<Fact>
	Public Sub EscapedErrorIsReportedToThePageWhole()
		Dim page = StartPage()
		Dim button As Button = page.FindName("cmdAddNew")
		AddHandler button.Click, Sub() Throw New Exception("a""b\c" & vbCrLf & "d")
		Dim stderr As New StringWriter
		Console.SetError(stderr)
		Plugin.Click(button)
		Assert.StartsWith("Error: Unhandled Error in Silverlight Application a'b\c" & vbLf & "d", stderr.ToString())
	End Sub
End Class
