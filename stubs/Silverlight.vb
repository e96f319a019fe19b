' Stand-in for the Silverlight run-time and plug-in: a plain one that draws nothing.

Namespace System.Windows
	Public Class Application
		Public Shared Property Current As Application
		Public Property RootVisual As UIElement
		Public Event Startup(sender As Object, e As StartupEventArgs)
		Public Event [Exit](sender As Object, e As EventArgs)
		Public Event UnhandledException(sender As Object, e As ApplicationUnhandledExceptionEventArgs)

		Public Sub New()
			Current = Me
		End Sub

		Friend Sub Start()
			RaiseEvent Startup(Me, New StartupEventArgs)
		End Sub

		Friend Sub Report(e As ApplicationUnhandledExceptionEventArgs)
			RaiseEvent UnhandledException(Me, e)
		End Sub

		' Builds the embedded XAML that the Uri names onto the component.
		Public Shared Sub LoadComponent(component As Object, resourceLocator As Uri)
			' Only the Uri's last path segment is used, as a manifest resource name in the
			' component's own assembly, so the assembly named in the Uri is ignored here, whereas
			' Silverlight loads the resource from the named assembly.
			Using s = component.GetType().Assembly.GetManifestResourceStream(resourceLocator.OriginalString.Split("/"c).Last())
				Build(component, XElement.Load(s), component)
			End Using
		End Sub

		Private Shared ReadOnly Namespaces As New Dictionary(Of String, String) From {
			{"http://schemas.microsoft.com/winfx/2006/xaml/presentation", "System.Windows.Controls."},
			{"http://schemas.telerik.com/2008/xaml/presentation", "Telerik.Windows.Controls."}}

		Private Shared Sub Build(obj As Object, el As XElement, root As Object)
			' An attribute that matches no property or event is skipped silently here, whereas
			' Silverlight's XAML parser rejects it with an error.
			For Each a In el.Attributes().Where(Function(x) Not x.IsNamespaceDeclaration)
				Dim name = a.Name.LocalName
				Dim ev = obj.GetType().GetEvent(name)
				Dim p = obj.GetType().GetProperty(name)
				If name = "Name" Then
					DirectCast(root, FrameworkElement).Names(a.Value) = obj
				ElseIf ev IsNot Nothing Then
					ev.AddEventHandler(obj, [Delegate].CreateDelegate(ev.EventHandlerType, root, a.Value))
				ElseIf a.Value.StartsWith("{Binding ") Then
					p.SetValue(obj, New Data.Binding With {.Path = a.Value.Substring(9).TrimEnd("}"c)})
				ElseIf p IsNot Nothing Then
					p.SetValue(obj, Convert.ChangeType(a.Value, p.PropertyType))
				End If
			Next
			For Each child In el.Elements()
				Dim parts = child.Name.LocalName.Split("."c)
				If parts.Length = 1 Then
					Dim made = Create(child, root)
					If TypeOf obj Is Controls.Panel Then obj.Children.Add(made) Else obj.Content = made
				ElseIf obj.GetType().GetProperty(parts(1)) IsNot Nothing Then
					For Each item In child.Elements()
						CallByName(obj, parts(1), CallType.Get).Add(Create(item, root))
					Next
				End If
			Next
		End Sub

		Private Shared Function Create(el As XElement, root As Object) As Object
			Dim obj = Activator.CreateInstance(GetType(Application).Assembly.GetType(Namespaces(el.Name.NamespaceName) & el.Name.LocalName))
			Build(obj, el, root)
			Return obj
		End Function
	End Class

	Public Class StartupEventArgs
		Inherits EventArgs
	End Class

	Public Class ApplicationUnhandledExceptionEventArgs
		Inherits EventArgs
		Public Property ExceptionObject As Exception
		Public Property Handled As Boolean
	End Class

	Public Class RoutedEventArgs
		Inherits EventArgs
	End Class

	Public Class Deployment
		Public Shared ReadOnly Property Current As New Deployment
		Public ReadOnly Property Dispatcher As New Threading.Dispatcher
	End Class

	Public Class UIElement
	End Class

	Public Class FrameworkElement
		Inherits UIElement
		Friend ReadOnly Names As New Dictionary(Of String, Object)

		Public Function FindName(name As String) As Object
			' Names are recorded only on the root that the XAML was loaded onto, so FindName on
			' any other element finds nothing here, unlike Silverlight, which searches that
			' element's name scope.
			Return Names.GetValueOrDefault(name)
		End Function
	End Class

	' The plug-in's part: it starts an application and delivers clicks, reports what escapes them,
	' then runs the work queued with Dispatcher.BeginInvoke.
	Public NotInheritable Class Plugin
		Public Shared Sub Start(app As Application)
			Run(AddressOf app.Start)
		End Sub

		Public Shared Sub Click(button As Controls.Button)
			Run(AddressOf button.OnClick)
		End Sub

		Private Shared Sub Run(work As Action)
			Try
				work()
			Catch ex As Exception
				Dim e As New ApplicationUnhandledExceptionEventArgs With {.ExceptionObject = ex}
				Application.Current.Report(e)
				If Not e.Handled Then Throw
			End Try
			Deployment.Current.Dispatcher.Run()
		End Sub
	End Class
End Namespace

Namespace System.Windows.Threading
	Public Class Dispatcher
		Private ReadOnly Queued As New Queue(Of Action)

		Public Sub BeginInvoke(a As Action)
			Queued.Enqueue(a)
		End Sub

		Friend Sub Run()
			Do While Queued.Count > 0
				Queued.Dequeue()()
			Loop
		End Sub
	End Class
End Namespace

Namespace System.Windows.Controls
	Public Class UserControl
		Inherits FrameworkElement
		Public Property Content As UIElement
	End Class

	Public Class Panel
		Inherits FrameworkElement
		Public ReadOnly Property Children As New List(Of UIElement)
	End Class

	Public Class Grid
		Inherits Panel
	End Class

	Public Class StackPanel
		Inherits Panel
	End Class

	Public Class TextBox
		Inherits FrameworkElement
	End Class

	Public Class Button
		Inherits FrameworkElement
		Public Event Click(sender As Object, e As RoutedEventArgs)

		Friend Sub OnClick()
			RaiseEvent Click(Me, New RoutedEventArgs)
		End Sub
	End Class
End Namespace

Namespace System.Windows.Data
	Public Class Binding
		Public Property Path As String
	End Class
End Namespace

Namespace System.Windows.Browser
	Public NotInheritable Class HtmlPage
		Public Shared ReadOnly Property Window As New HtmlWindow
	End Class

	' Runs the page's script with Jint, standing in for the browser's script engine.
	Public Class HtmlWindow
		Public Function Eval(code As String) As Object
			Try
				Return New Jint.Engine().Evaluate(code).ToObject()
			Catch ex As Jint.Runtime.JavaScriptException
				Console.Error.WriteLine("Error: " & ex.Message)
				Return Nothing
			End Try
		End Function
	End Class
End Namespace
