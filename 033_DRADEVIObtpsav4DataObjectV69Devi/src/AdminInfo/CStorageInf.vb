' Holds a device's storage description, a Storage.CStorage, beside its Storage.CHardDiskList, both
' as XML-serialisable read-write properties; Copy and Equals hand each part to that part's own
' Copy or Equals.
Imports System
Imports System.Xml.Serialization
Namespace AdminInfo
	<XmlType(Namespace:="DataObjectV69.Device.AdminInfo")> _
	Public Class CStorageInf

		''' <summary>
		''' ストレージ情報
		''' </summary>
		Private myStorage As New Storage.CStorage
		Public Property Storage() As Storage.CStorage
			Get
				Return myStorage
			End Get
			Set(ByVal Value As Storage.CStorage)
				myStorage = Value
			End Set
		End Property

		Private myHardDiskList As New Storage.CHardDiskList
		Public Property HardDiskList() As Storage.CHardDiskList
			Get
				Return myHardDiskList
			End Get
			Set(ByVal Value As Storage.CHardDiskList)
				myHardDiskList = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
		End Sub


		''' <summary>
		''' コピーを作成する
		''' </summary>
		Public Function Copy() As CStorageInf

			Dim pCloneObj As New CStorageInf

			With pCloneObj
				' Both members must be non-Nothing here; each field of the clone is given what its
				' own Copy returns.
				.Storage = Me.Storage.Copy
				.HardDiskList = Me.HardDiskList.Copy
			End With

			Return pCloneObj
		End Function

		''' <summary>
		''' 同一性検証
		''' </summary>
		Public Function Equals(ByVal objInfo As CStorageInf) As Boolean

			' objInfo must not be Nothing; Storage is compared first, and a mismatch returns False
			' before the disk list is examined.
			Dim pCloneObj As CStorageInf = objInfo

			If Not Me.Storage.Equals(pCloneObj.Storage) Then
				Return False
			End If

			If Not Me.HardDiskList.Equals(pCloneObj.HardDiskList) Then
				Return False
			End If

			Return True 'すべてOK

		End Function

	End Class
End Namespace
