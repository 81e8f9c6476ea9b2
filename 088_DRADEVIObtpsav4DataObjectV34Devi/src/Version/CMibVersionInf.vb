' Carries a device's version, implementation version and supported-version list, serialized to XML
' in the DataObjectV34.Device.Version namespace. Copy and Equals each work member by member
' through the matching method of that member's type.
Option Strict On
Option Explicit On

Namespace Version
	''' <summary>
	''' CMIBobject
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.Version")> _
	Public Class CMibVersionInf
		''' <summary>
		''' These are initialized at declaration, so every instance, including the one Copy creates,
		''' starts with all three members set.
		''' </summary>
		Private myVersion As New Common.CCommonVersion
		Private myImplementVersion As New Common.CCommonImplementVersion
		Private mySupportVersion As New Common.CCommonSupportVersionList

		'--------------------------------------------------------------
		' プロパティ
		'--------------------------------------------------------------
		Public Property Version() As Common.CCommonVersion
			Get
				Return myVersion
			End Get

			Set(ByVal value As Common.CCommonVersion)
				myVersion = value
			End Set
		End Property

		Public Property ImplementVersion() As Common.CCommonImplementVersion
			Get
				Return myImplementVersion
			End Get

			Set(ByVal value As Common.CCommonImplementVersion)
				myImplementVersion = value
			End Set
		End Property

		Public Property SupportVersion() As Common.CCommonSupportVersionList
			Get
				Return mySupportVersion
			End Get
			Set(ByVal Value As Common.CCommonSupportVersionList)
				mySupportVersion = Value
			End Set
		End Property

		Public Function Copy() As CMibVersionInf
			' The new instance's initial members are then replaced by copies of this instance's
			' members.
			Dim newObject As New CMibVersionInf
			With newObject
				.Version = Version.Copy
				.ImplementVersion = ImplementVersion.Copy
				.SupportVersion = SupportVersion.Copy
			End With
			Return newObject
		End Function

		Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
			With objInfo
				' The checks run in the order Version, ImplementVersion, SupportVersion, and the
				' first mismatch returns False.
				If Not Version.Equals(.Version) Then
					Return False
				ElseIf Not ImplementVersion.Equals(.ImplementVersion) Then
					Return False
				ElseIf Not SupportVersion.Equals(.SupportVersion) Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class
End Namespace
