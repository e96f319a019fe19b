''' <summary>
''' Grid row record; MainPage fills ten, each with REF_Facility_LDS_LineID 1, equal to lookup entry
''' ID 1.
''' </summary>
Public Class Item
	Public Property ID As Integer
	Public Property Name As String
	Public Property ServerName As String
	Public Property Category As Char
	Public Property Active As Boolean
	Public Property REF_Facility_LDS_LineID As Integer
End Class
