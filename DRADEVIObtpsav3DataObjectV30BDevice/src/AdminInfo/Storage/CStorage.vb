' Wraps the RAM list so XmlSerializer can carry it. Copy takes a new list from CRamList.Copy, and
' Equals defers to CRamList.Equals.
Namespace AdminInfo.Storage
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Storage")> _
Public Class CStorage

#Region "Declarations"
	Private myRamList As CRamList = New CRamList()
#End Region

#Region "Properties"
	Public Property RamList() As CRamList
		Get
			Return myRamList
		End Get
		Set(ByVal Value As CRamList)
			myRamList = Value
		End Set
	End Property
#End Region

#Region "Public Method(s)"
	Public Function Copy() As CStorage
		Dim objInfo As New CStorage()
		With objInfo
			.RamList = Me.RamList.Copy()
		End With
		Return objInfo
	End Function

	Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean
		With objInfo
			' A Nothing list on the other side gives False through CRamList.Equals; a Nothing
			' objInfo or a Nothing list here throws NullReferenceException.
			If Not Me.RamList.Equals(.RamList) Then Return False
		End With
		Return True
	End Function
#End Region

#Region "Constructor(s)"
	Public Sub New()

	End Sub
#End Region
End Class
End Namespace
