' Holds the automatic-print setting as the text "On" or "Off", defaulting to "Off". IsEnable gives
' a Boolean view of it that XmlSerializer skips. Copy, Equals and SetDefault all work on that one
' string.
Imports System.Xml.Serialization

Namespace Address.Parameter

	''' <summary>
	''' 自動印刷クラス
	''' </summary>
    <XmlType(TypeName:="WithPrint")> _
    Public Class CWithPrint
		Public Const ComOnOffEnabledOff As String = "Off"		'ON/OFF Off
		Public Const ComOnOffEnabledOn As String = "On"			'ON/OFF On

		''' <summary>
		''' 自動印刷
		''' </summary>
        Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		Private myEnable As String = ComOnOffEnabledOff

		Public Sub New()

		End Sub
		''' <summary>
		''' コピー関数
		''' </summary>
		Public Function Copy() As CWithPrint
			Dim WithPrintInfo As New CWithPrint
			With WithPrintInfo
				.Enable = Me.Enable
			End With
			Copy = WithPrintInfo
		End Function

		''' <summary>
		''' 等価比較関数
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>True:等価、False:非等価</returns>
		Public Function Equals(ByVal objInfo As CWithPrint) As Boolean
			With objInfo
				' Uses an ordinal comparison. objInfo must be non-Nothing, and Enable on this
				' instance must not be Nothing.
				If Me.Enable.Equals(.Enable) = False Then
					Return False
				End If
			End With
			Return True
		End Function
		Public Sub SetDefault()
			' プロパティデフォルト値設定
			myEnable = ComOnOffEnabledOff
		End Sub

		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Only the text "On" gives True. Any other value set through Enable, such as empty
				' text, reads as False.
				If myEnable = CWithPrint.ComOnOffEnabledOn Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					myEnable = CWithPrint.ComOnOffEnabledOn
				Else
					myEnable = CWithPrint.ComOnOffEnabledOff
				End If
			End Set
		End Property
	End Class
End Namespace
