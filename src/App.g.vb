' What Silverlight's build would generate from Application.xaml.
Partial Public Class App
	Public Sub InitializeComponent()
		Application.LoadComponent(Me, New Uri("/lookupsample;component/Application.xaml", UriKind.Relative))
	End Sub
End Class
