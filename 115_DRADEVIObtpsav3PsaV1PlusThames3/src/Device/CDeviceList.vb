' A typed list of CDeviceThm3 built on CollectionBase. Add, Insert and the indexer wrap the base
' List and cast its items back to CDeviceThm3. HaveIP scans the items for one whose IPAddress
' matches.
Option Explicit On 
Option Strict On

Namespace Device
Public Class CDeviceList
	Inherits System.Collections.CollectionBase

	''' <summary>
	''' 追加
	''' </summary>
	Public Sub Add(ByVal objSendDevice As CDeviceThm3)
		MyBase.List.Add(objSendDevice)
	End Sub

	''' <summary>
	''' 挿入
	''' </summary>
	Public Sub Insert(ByVal index As Integer, ByVal objSendDevice As CDeviceThm3)
		MyBase.List.Insert(index, objSendDevice)
	End Sub

	''' <summary>
	''' アクセス
	''' </summary>
	Default Public ReadOnly Property Item(ByVal intIndex As Integer) As CDeviceThm3
		Get
			Dim objSendDevice As CDeviceThm3
			' An index outside 0 to Count-1 makes the base List throw. It does not return Nothing.
			objSendDevice = CType(MyBase.List.Item(intIndex), CDeviceThm3)
			Return objSendDevice
		End Get
	End Property

	Public Function HaveIP(ByVal _IPAddress As String) As Boolean
		Dim i As Integer
		' This is a linear scan that returns on the first match. An empty list returns False.
		For i = 0 To List.Count - 1
			' VB string equality treats Nothing as "". So a device with no IPAddress matches a
			' search for "", and a Nothing search matches it too.
			If _IPAddress = CType(List(i), CDeviceThm3).IPAddress Then
				Return True
			End If
		Next
		Return False
	End Function
End Class
End Namespace
