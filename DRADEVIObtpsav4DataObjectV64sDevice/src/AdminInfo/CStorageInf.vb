' Pairs a storage record with a hard-disk list, both created by field initializers. Copy fills a
' new object with each member's Copy, and Equals compares the storage before the disk list,
' stopping at the first difference.
Imports System.Xml.Serialization

Namespace AdminInfo
	<XmlType(Namespace:="DataObjectV64s.Device.AdminInfo")> Public Class CStorageInf
		Private myStorage As New Storage.CStorage
		Public Property Storage() As Storage.CStorage
			Set(ByVal Value As Storage.CStorage)
				myStorage = Value
			End Set
			Get
				Return myStorage
			End Get
		End Property

		Private myHardDiskList As New Storage.CHardDiskList
		Public Property HardDiskList() As Storage.CHardDiskList
			Set(ByVal Value As Storage.CHardDiskList)
				myHardDiskList = Value
			End Set
			Get
				Return myHardDiskList
			End Get
		End Property

		Public Function Copy() As CStorageInf
			Dim obj As New CStorageInf
			With obj
				.Storage = Me.Storage.Copy()
				.HardDiskList = HardDiskList.Copy()
			End With
			Return obj
		End Function

        Public Function Equals(objInfo As CStorageInf) As Boolean
            ' _This only aliases objInfo, which must be non-Nothing.
            Dim _This As CStorageInf = objInfo
            With _This
                If Not Me.Storage.Equals(.Storage) Then Return False
                If Not HardDiskList.Equals(.HardDiskList) Then Return False
            End With
            Return True
        End Function

	End Class
End Namespace
