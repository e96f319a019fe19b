' Fills a RadGridView with ten generated Item rows when cmdGetData_Click runs, then gives the
' grid's combo column a two-entry REF_Facility_LDS_Line list as its choices.
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class MainPage
	Inherits UserControl

	Public Sub New()
		InitializeComponent()

	End Sub


	Private Sub cmdGetData_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
		Dim ItemList As New List(Of Item)
		' The range 0 To 9 is inclusive, so ten rows are made, e.g. i = 3 gives Name "Item3" and
		' ServerName "Server3".
		For i As Integer = 0 To 9
			ItemList.Add(New Item() With {
							.ID =i,	
							.Active =true,
							.Category ="c",
							.Name ="Item"& CStr(i),
							.REF_Facility_LDS_LineID =1,
							.ServerName ="Server"&i
					})
		Next
		RadGridView1.ItemsSource = ItemList
		' The cast throws unless the column keyed "MyComboColumn" is a GridViewComboBoxColumn.
		CType(RadGridView1.Columns("MyComboColumn"), Telerik.Windows.Controls.GridViewComboBoxColumn).ItemsSource = GetSourceForComboColumn()
	End Sub

	Private Function GetSourceForComboColumn() As List(Of REF_Facility_LDS_Line)
		Dim LookupList As New List(Of REF_Facility_LDS_Line)
		LookupList.Add(New REF_Facility_LDS_Line() With {
			.ID =1,	
			.Line ="line1"
						})
		LookupList.Add(New REF_Facility_LDS_Line() With {
			.ID =2,	
			.Line ="line2"	})
		Return LookupList
	End Function

End Class
