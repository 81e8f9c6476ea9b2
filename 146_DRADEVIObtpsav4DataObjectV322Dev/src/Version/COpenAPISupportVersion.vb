' Pairs an implement version with a protocol version as one supported-version entry, serialized in
' the DataObjectV322.Device.Version namespace. COpenAPISupportVersionList holds these entries and
' calls their Copy and Equals item by item.
Option Strict On
Option Explicit On

Namespace Version
	''' <summary>
	''' COpenAPISupport
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.Version")> _
	Public Class COpenAPISupportVersion
		''' <summary>
		''' Both fields start as new objects, so Copy and Equals can use them without a Nothing
		''' check.
		''' </summary>
		Private myImplementVersion As New Common.CCommonImplementVersion
		Private myProtocolVersion As New Common.CCommonVersion


		'--------------------------------------------------------------
		' プロパティ
		'--------------------------------------------------------------
		Public Property ImplementVersion() As Common.CCommonImplementVersion
			Get
				Return myImplementVersion
			End Get

			Set(ByVal value As Common.CCommonImplementVersion)
				myImplementVersion = value
			End Set
		End Property

		Public Property ProtocolVersion() As Common.CCommonVersion
			Get
				Return myProtocolVersion
			End Get

			Set(ByVal value As Common.CCommonVersion)
				myProtocolVersion = value
			End Set
		End Property

		Public Function Copy() As COpenAPISupportVersion
			Dim newObject As New COpenAPISupportVersion
			With newObject
				' Each part is duplicated through its own Copy.
				.ImplementVersion = ImplementVersion.Copy
				.ProtocolVersion = ProtocolVersion.Copy
			End With
			Return newObject
		End Function

		Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
			With objInfo
				' ImplementVersion is compared first, then ProtocolVersion. Either mismatch
				' returns False, and objInfo must not be Nothing.
				If Not ImplementVersion.Equals(.ImplementVersion) Then
					Return False
				ElseIf Not ProtocolVersion.Equals(.ProtocolVersion) Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class
End Namespace
