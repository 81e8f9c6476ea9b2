' Groups the HTTP enable flag with a port list and a WebDAV server settings object. Copy
' duplicates them member by member, and Equals compares them in the same order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	<XmlType(TypeName:="Http")> _
	Public Class CHttp

		#Region "Member variant"
		''' <summary>
		''' Kept as "True"/"False" text; this class offers no Boolean view of it.
		''' </summary>
		Private myEnable As String = "False"
		Private myPortList As New CPortList
		Private myWebDavServerSetting As New CWebDavServerSetting
		#End Region

		#Region "Properties"
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property

		Public Property PortList() As CPortList
			Get
				Return myPortList
			End Get
			Set(ByVal value As CPortList)
				myPortList = value
			End Set
		End Property

		Public Property WebDavServerSetting() As CWebDavServerSetting
			Get
				Return myWebDavServerSetting
			End Get
			Set(ByVal value As CWebDavServerSetting)
				myWebDavServerSetting = value
			End Set
		End Property

		#End Region

		Public Function Copy() As CHttp
			Dim objInfo As New CHttp
			With objInfo
				.Enable = Enable
				' Both nested objects are taken from their own Copy methods instead of being
				' assigned by reference.
				.PortList = PortList.Copy()
				.WebDavServerSetting = WebDavServerSetting.Copy()
			End With

			Return objInfo
		End Function

		''' <summary>
		''' Short-circuits at the first mismatch; Enable is compared as case-sensitive text, so
		''' "True" and "true" differ.
		''' </summary>
		Public Function Equals(ByVal objInfo As CHttp) As Boolean
			With objInfo
				If Enable.Equals(.Enable) = False Then
					Return False
				End If
				If PortList.Equals(.PortList) = False Then
					Return False
				End If
				If WebDavServerSetting.Equals(.WebDavServerSetting) = False Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class
End Namespace
