' A plain data holder with public fields for one location row; every value except the integer ID
' and the object Tag is kept as text.
Option Explicit On
Option Strict On
Imports System
Namespace Demo
	Public Class EditRow

#Region "Fields"
		''' <summary>
		''' Untyped slot that can hold any object; nothing in this class reads or sets it.
		''' </summary>
		Public Tag As Object
        Public ID As Int32
        Public Latitude As String
        Public Longitude As String
        Public City As String
        Public ProvState As String
        Public Country As String
        Public NationalFlagImage As String
        Public IsNorthAmerica As String
        Public LastUpdatedDate As String
#End Region

	End Class
End Namespace
