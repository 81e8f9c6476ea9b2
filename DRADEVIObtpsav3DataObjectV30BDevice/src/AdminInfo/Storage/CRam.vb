' Describes one memory area by storage type, size and used amount as strings XmlSerializer can
' carry. CRamList calls this Copy and Equals for every element.
Namespace AdminInfo.Storage
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Storage")> _
Public Class CRam

#Region "Declarations"
	Private myStorageType As String = ""
	Private mySize As String = ""
	Private myUsed As String = ""
#End Region

#Region "Properties"
	Public Property StorageType() As String
		Get
			Return myStorageType
		End Get
		Set(ByVal Value As String)
			myStorageType = Value
		End Set
	End Property

	Public Property Size() As String
		Get
			Return mySize
		End Get
		Set(ByVal Value As String)
			mySize = Value
		End Set
	End Property

	Public Property Used() As String
		Get
			Return myUsed
		End Get
		Set(ByVal Value As String)
			myUsed = Value
		End Set
	End Property
#End Region

#Region "Public Method(s)"
	Public Function Copy() As CRam
		Dim objInfo As New CRam()
		With objInfo
			.StorageType = StorageType
			.Size = Size
			.Used = Used
		End With
		Return objInfo
	End Function

	''' <summary>
	''' Compares ordinally and case-sensitively, stopping at the first difference; a Nothing objInfo
	''' or a Nothing field on this side throws NullReferenceException.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CRam) As Boolean
		With objInfo
			If Not Me.StorageType.Equals(.StorageType) Then Return False
			If Not Me.Size.Equals(.Size) Then Return False
			If Not Me.Used.Equals(.Used) Then Return False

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
