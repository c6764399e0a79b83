' Keeps a Class1 instance and the current user's id as a string.
Imports MessagingToolkit.QRCode.Codec
Imports Barcode
Imports Npgsql

Public Class permissions_class
	Dim obj As New Class1
	''' <summary>
	''' Read once per instance, so later UserId changes aren't seen here.
	''' </summary>
	Dim user As String = CStr(Class_sharedData.UserId)
End Class
