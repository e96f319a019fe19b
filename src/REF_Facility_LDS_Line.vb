''' <summary>
''' Lookup entry pairing an ID with display text; MainPage supplies IDs 1 and 2.
''' </summary>
Public Class REF_Facility_LDS_Line
	Public Property ID As Integer
	Public Property Line As String
End Class
