' Models Bonjour settings for XML serialization under the type name Bonjour as three strings, each
' stored and returned unchanged. Copy and Equals cover those strings in the order Enable,
' BonjourName, WideAreaBonjourSetting. Equals compares ordinally and stops at the first
' difference. The two Boolean properties are marked XmlIgnore, so only the strings reach the XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
	<XmlType(TypeName:="Bonjour")> _
	Public Class CBonjour

		#Region "Member variant"
		''' <summary>
		''' Enable uses Boolean text rather than On/Off, and its "False" default lets CBool in
		''' IsEnable succeed on a new instance.
		''' </summary>
		Private myEnable As String = "False"
		Private myBonjourName As String = ""
		Private myWideAreaBonjourSetting As String = ""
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

		Public Property BonjourName() As String
			Get
				Return myBonjourName
			End Get
			Set(ByVal value As String)
				myBonjourName = value
			End Set
		End Property

		Public Property WideAreaBonjourSetting() As String
			Get
				Return myWideAreaBonjourSetting
			End Get
			Set(ByVal value As String)
				myWideAreaBonjourSetting = value
			End Set
		End Property

		#End Region

		Public Function Copy() As CBonjour
			Dim objInfo As New CBonjour
			With objInfo
				.Enable = Enable
				.BonjourName = BonjourName
				.WideAreaBonjourSetting = WideAreaBonjourSetting
			End With

			Return objInfo
		End Function

		Public Function Equals(ByVal objInfo As CBonjour) As Boolean
			With objInfo
				If Enable.Equals(.Enable) = False Then
					Return False
				End If
				If BonjourName.Equals(.BonjourName) = False Then
					Return False
				End If
				If WideAreaBonjourSetting.Equals(.WideAreaBonjourSetting) = False Then
					Return False
				End If
			End With
			Return True
		End Function

		#Region "Conversion of member between external and internal values"
		Public Const Common_Off As String = "Off"
		Public Const Common_On As String = "On"

		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' CBool parses case-insensitively, so "TRUE" reads as True here although Equals
				' would treat it as different from "True".
				Return CBool(myEnable)
			End Get
			Set(ByVal value As Boolean)
				myEnable = CStr(value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsWideAreaBonjourSetting() As Boolean
			Get
				' A read with an empty field stores "Off" as a side effect: an instance holding ""
				' is unequal to one holding "Off" until this getter runs, and equal afterwards.
				If String.IsNullOrEmpty(myWideAreaBonjourSetting) Then
					myWideAreaBonjourSetting = Common_Off
				End If
				If myWideAreaBonjourSetting.Equals(Common_On) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				' The setter writes only "On" or "Off", never the empty default.
				If value Then
					myWideAreaBonjourSetting = Common_On
				Else
					myWideAreaBonjourSetting = Common_Off
				End If
			End Set
		End Property

		#End Region

	End Class
End Namespace
