' Describes one hard disk by name, size and used amount, kept as uninterpreted strings for
' XmlSerializer. CHardDiskList relies on this Copy and Equals for its element-wise copy and
' comparison.
Namespace AdminInfo.Storage
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Storage")> _
Public Class CHardDisk

#Region "Declarations"
	Private myName As String = ""
	Private mySize As String = ""
	Private myUsed As String = ""
#End Region

#Region "Properties"
	Public Property Name() As String
		Get
			Return myName
		End Get
		Set(ByVal Value As String)
			myName = Value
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
	Public Function Copy() As CHardDisk
		Dim objInfo As New CHardDisk()
		With objInfo
			.Name = Name
			.Size = Size
			.Used = Used
		End With
		Return objInfo
	End Function

	''' <summary>
	''' Ordinal, case-sensitive comparison; a Nothing objInfo or a Nothing field on this side throws
	''' NullReferenceException.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CHardDisk) As Boolean
		With objInfo
			If Not Me.Name.Equals(.Name) Then Return False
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
