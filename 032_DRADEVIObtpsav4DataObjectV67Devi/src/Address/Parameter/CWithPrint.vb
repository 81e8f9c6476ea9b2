' Stores one on/off switch as the text "On" or "Off" for XML serialization under the type name
' WithPrint. IsEnable is a Boolean view over that text and is not serialized.
Option Strict On

Namespace Address.Parameter
	<System.Xml.Serialization.XmlType(TypeName:="WithPrint")> _
	Public Class CWithPrint

#Region "Constants"
		Public Const ComOnOffEnabledOff As String = "Off"
		Public Const ComOnOffEnabledOn As String = "On"
#End Region

#Region "Properties"
		'Enable
		Private myEnable As String = ComOnOffEnabledOff
		''' <summary>
		''' Starts as "Off", the same value SetDefault restores.
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

#End Region

#Region "New"
		Public Sub New()

		End Sub
#End Region

#Region "Copy"
		Public Function Copy() As CWithPrint
			Dim CopyObj As New CWithPrint
			With CopyObj
				.Enable = Me.Enable
			End With
			Return CopyObj
		End Function
#End Region

#Region "Equals"
		''' <summary>
		''' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, so "on" and
		''' "On" differ.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
			End With
			Return True
		End Function
#End Region

#Region "SetDefault"
		Public Sub SetDefault()
			myEnable = ComOnOffEnabledOff
		End Sub
#End Region

#Region "IsEnable"
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Only the exact text "On" reads as True; anything else, including "on", reads as
				' False. Setting IsEnable always stores one of the two constants.
				If myEnable = ComOnOffEnabledOn Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					myEnable = ComOnOffEnabledOn
				Else
					myEnable = ComOnOffEnabledOff
				End If
			End Set
		End Property
#End Region

	End Class
End Namespace
