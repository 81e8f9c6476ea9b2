' Groups a CStorage and a CHardDiskList and delegates Copy and Equals to the same-named methods of
' both. A copy therefore shares no CStorage, list or element object with the source.
Namespace AdminInfo.Storage
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Storage")> _
Public Class CStorageInf

#Region "Declarations"
	Private myStorage As CStorage = New CStorage()
	Private myHardDiskList As CHardDiskList = New CHardDiskList()
#End Region

#Region "Properties"
	Public Property Storage() As CStorage
		Get
			Return myStorage
		End Get
		Set(ByVal Value As CStorage)
			myStorage = Value
		End Set
	End Property

	Public Property HardDiskList() As CHardDiskList
		Get
			Return myHardDiskList
		End Get
		Set(ByVal Value As CHardDiskList)
			myHardDiskList = Value
		End Set
	End Property
#End Region

#Region "Public Method(s)"
	Public Function Copy() As CStorageInf
		Dim objInfo As New CStorageInf()
		With objInfo
			.Storage = Me.Storage.Copy()
			.HardDiskList = Me.HardDiskList.Copy()
		End With
		Return objInfo
	End Function

	Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
		With objInfo
			' The storage part is compared first, and the disk list only when it matched; disks
			' must also appear in the same order.
			If Not Me.Storage.Equals(.Storage) Then Return False
			If Not Me.HardDiskList.Equals(.HardDiskList) Then Return False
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
