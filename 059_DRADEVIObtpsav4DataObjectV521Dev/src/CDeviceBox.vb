' Holds a device's box data as four sub-objects: user, relay and bulletin-board box lists plus box
' configuration info. Each is created at construction, so none is Nothing by default. Copy builds
' a new instance from each member's own Copy, and Equals compares the four members in order,
' stopping at the first mismatch. The XmlType attribute places the type in the
' DataObjectV521.Device XML namespace for XmlSerializer.
Option Strict On
Option Explicit On

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device")> Public Class CDeviceBox


#Region "Constructor "
	''' <summary>
	''' XmlSerializer needs this public parameterless constructor to create the object; the fields
	''' are already filled by their declarations.
	''' </summary>
	Public Sub New()

	End Sub
#End Region
	Private myUserBoxList As New Box.CUserBoxList
	Public Property UserBoxList() As Box.CUserBoxList
		Get
			Return myUserBoxList
		End Get
		Set(ByVal Value As Box.CUserBoxList)
			myUserBoxList = Value
		End Set
	End Property


	Private myRelayBoxList As New Box.CRelayBoxList
	Public Property RelayBoxList() As Box.CRelayBoxList
		Get
			Return myRelayBoxList
		End Get
		Set(ByVal Value As Box.CRelayBoxList)
			myRelayBoxList = Value
		End Set
	End Property

	Private myBulletinBoardBoxList As New Box.CBulletinBoardBoxList
	Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList
		Get
			Return myBulletinBoardBoxList
		End Get
		Set(ByVal Value As Box.CBulletinBoardBoxList)
			myBulletinBoardBoxList = Value
		End Set
	End Property

	Private myBoxConfigurationInfo As New Box.CBoxConfigurationInfo
	Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
		Get
			Return myBoxConfigurationInfo
		End Get
		Set(ByVal Value As Box.CBoxConfigurationInfo)
			myBoxConfigurationInfo = Value
		End Set
	End Property

#Region " Function "

#Region " Copy "
	''' <summary>
	''' Each member is assigned from its own Copy rather than by sharing the reference with this
	''' instance.
	''' </summary>
	Public Function Copy() As CDeviceBox
		Dim objInfo As New CDeviceBox
		With objInfo
			.UserBoxList = Me.UserBoxList.Copy
			.RelayBoxList = Me.RelayBoxList.Copy
			.BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy
			.BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy
		End With
		Return objInfo
	End Function
#End Region

#Region " Equals "
	''' <summary>
	''' Declared Overloads rather than Overrides, so code calling Equals(Object), such as collection
	''' lookups, still compares references. objInfo and all four members on both sides must be
	''' non-Nothing, because each is read without a check.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean

		With objInfo

			If Not Me.UserBoxList.Equals(.UserBoxList) Then
				Return False
			End If

			If Not Me.RelayBoxList.Equals(.RelayBoxList) Then
				Return False
			End If

			If Not Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) Then
				Return False
			End If

			If Not Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) Then
				Return False
			End If

		End With
		Return True
	End Function

#End Region

#End Region

End Class
