Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' 3.5.8.3　SipFax 【注意】サーバーアドレスは使わないため削除
	''' </summary>
	''' <remarks></remarks>
	Public Class CSipFax

#Region "定数定義"
		Public Const AdapterIPAddress_Default As String = "127.0.0.1"
		''' <summary>
		''' The port is kept as text and never parsed here, so 0 and 00 compare unequal in Equals.
		''' </summary>
		Public Const AdapterPortNo_Default As String = "0"
#End Region

#Region "プロパティ"
		''' <summary>
		''' XmlElement changes the serialized element name from the property name to IpAddress.
		''' </summary>
		<XmlElement(ElementName:="IpAddress")> _
		Public Property AdapterIPAddress() As String
			Get
				Return Me.myAdapterIPAddress
			End Get
			Set(ByVal Value As String)
				Me.myAdapterIPAddress = Value
			End Set
		End Property
		Private myAdapterIPAddress As String

		<XmlElement(ElementName:="PortNo")> _
		Public Property AdapterPortNo() As String
			Get
				Return Me.myAdapterPortNo
			End Get
			Set(ByVal Value As String)
				Me.myAdapterPortNo = Value
			End Set
		End Property
		Private myAdapterPortNo As String

#End Region

#Region "Constractor"
		Public Sub New()
			Me.myAdapterIPAddress = AdapterIPAddress_Default
			Me.myAdapterPortNo = AdapterPortNo_Default
		End Sub
#End Region

#Region "メソッド"

		Public Function Copy() As CSipFax
			Dim retVal As New CSipFax
			With retVal
                .AdapterIPAddress = Me.AdapterIPAddress
                .AdapterPortNo = Me.AdapterPortNo
			End With
			Return retVal
		End Function

		Public Overloads Function Equals(ByVal objInfo As CSipFax) As Boolean
			With objInfo
				' This is an ordinal, case-sensitive comparison of the raw strings; an argument of
				' Nothing throws.
				If Not Me.AdapterIPAddress.Equals(.AdapterIPAddress) Then Return False
                If Not Me.AdapterPortNo.Equals(.AdapterPortNo) Then Return False
			End With

			Return True
		End Function

#End Region

	End Class
End Namespace
