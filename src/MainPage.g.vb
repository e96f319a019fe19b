' What Silverlight's build would generate from MainPage.xaml.
Partial Public Class MainPage
	Friend WithEvents LayoutRoot As Grid
	Friend WithEvents txtName As TextBox
	Friend WithEvents txtServerName As TextBox
	Friend WithEvents cmdGetData As Button
	Friend WithEvents cmdAddNew As Button
	Friend WithEvents RadGridView1 As Telerik.Windows.Controls.RadGridView

	Public Sub InitializeComponent()
		Application.LoadComponent(Me, New Uri("/lookupsample;component/MainPage.xaml", UriKind.Relative))
		LayoutRoot = FindName("LayoutRoot")
		txtName = FindName("txtName")
		txtServerName = FindName("txtServerName")
		cmdGetData = FindName("cmdGetData")
		cmdAddNew = FindName("cmdAddNew")
		RadGridView1 = FindName("RadGridView1")
	End Sub
End Class
