' Stand-in for Telerik's RadGridView: it draws nothing, and ToString gives what the grid shows, as text.
Namespace Telerik.Windows.Controls
	Public Class RadGridView
		Inherits System.Windows.FrameworkElement
		Public Property ItemsSource As IEnumerable
		Public Property AutoGenerateColumns As Boolean
		Public ReadOnly Property Columns As New GridViewColumnCollection

		' A line of the headers, then a line of cells for each item; tabs between cells, line feeds between lines.
		Public Overrides Function ToString() As String
			Dim lines As New List(Of String) From {String.Join(vbTab, Columns.Select(Function(c) c.Header))}
			If ItemsSource IsNot Nothing Then
				For Each item In ItemsSource
					lines.Add(String.Join(vbTab, Columns.Select(Function(c) c.Cell(item))))
				Next
			End If
			Return String.Join(vbLf, lines)
		End Function
	End Class

	Public Class GridViewColumnCollection
		Inherits List(Of GridViewDataColumn)

		Default Public Overloads ReadOnly Property Item(uniqueName As String) As GridViewDataColumn
			Get
				Return Find(Function(c) c.UniqueName = uniqueName)
			End Get
		End Property
	End Class

	Public Class GridViewDataColumn
		Public Property UniqueName As String
		Public Property Header As String
		Public Property DataMemberBinding As System.Windows.Data.Binding

		Friend Overridable Function Cell(item As Object) As Object
			Return CallByName(item, DataMemberBinding.Path, CallType.Get)
		End Function
	End Class

	' Its cell is the DisplayMemberPath of the entry whose SelectedValueMemberPath equals the item's bound value.
	Public Class GridViewComboBoxColumn
		Inherits GridViewDataColumn
		Public Property ItemsSource As IEnumerable
		Public Property DisplayMemberPath As String
		Public Property SelectedValueMemberPath As String

		Friend Overrides Function Cell(item As Object) As Object
			Dim value = MyBase.Cell(item)
			For Each entry In ItemsSource
				If Equals(CallByName(entry, SelectedValueMemberPath, CallType.Get), value) Then Return CallByName(entry, DisplayMemberPath, CallType.Get)
			Next
			Return Nothing
		End Function
	End Class
End Namespace
