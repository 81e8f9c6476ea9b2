' Holds account authentication capability values: a maximum entry count, a nested CAuthData, a
' default authentication type and a middle-server flag, all serialized under the UserAuth XML
' namespace. The flag is stored as the text On or Off and exposed a second time as a Boolean
' through IsMiddleServerUse, which XmlSerializer skips, so only the string reaches the XML. Copy
' and Equals walk the same four members in the same order, and the nested AuthData is duplicated
' through its own Copy.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter

Namespace UserAuth
	''' <summary>
	'''認証Capabilityクラス
	''' </summary>
	<XmlType(Namespace:="DataObjectV521.Device.UserAuth")> _
	Public Class CAuthCapability

		Public Const Const_ON As String = "On"
		Public Const Const_OFF As String = "Off"
		Public Const DefaultAuthType_Device As String = "Device"
		Public Const DefaultAuthType_Server As String = "Server"

#Region "プロパティ定義"
		''' <summary>
		'''アカウントの登録最大数
		''' </summary>
		Private myMaxEntry As String = "0"
		''' <summary>
		''' Kept as text with a default of "0"; nothing here parses or range-checks it, and Equals
		''' compares it as an ordinal string, so "0" and "00" count as different.
		''' </summary>
		Public Property MaxEntry() As String
			Get
				Return myMaxEntry
			End Get
			Set(ByVal value As String)
				myMaxEntry = value
			End Set
		End Property

		''' <summary>
		'''各種機能の対応操作
		''' </summary>
		Private myAuthData As New CAuthData
		Public Property AuthData() As CAuthData
			Get
				Return myAuthData
			End Get
			Set(ByVal value As CAuthData)
				myAuthData = value
			End Set
		End Property

		''' <summary>
		'''認証デフォルト種類
		''' </summary>
		Private myDefaultAuthType As String = DefaultAuthType_Device
		''' <summary>
		''' Defaults to the Device constant; the setter accepts any string, not only Device or
		''' Server.
		''' </summary>
		Public Property DefaultAuthType() As String
			Get
				Return myDefaultAuthType
			End Get
			Set(ByVal value As String)
				myDefaultAuthType = value
			End Set
		End Property

		''' <summary>
		'''ミドルウェア認証使用
		''' </summary>
		Private myMiddleServerUse As String = Const_OFF
		Public Property MiddleServerUse() As String
			Get
				Return myMiddleServerUse
			End Get
			Set(ByVal value As String)
				myMiddleServerUse = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsMiddleServerUse() As Boolean
			Get
				' A null or empty flag is normalized to Off inside the getter, so reading this
				' property can change MiddleServerUse as a side effect.
				If String.IsNullOrEmpty(myMiddleServerUse) Then
					myMiddleServerUse = Const_OFF
				End If
				' The comparison is case-sensitive, so stored text "on" or "ON" reads as False.
				If myMiddleServerUse.Equals(Const_ON) Then Return True Else Return False
			End Get
			Set(ByVal value As Boolean)
				If value Then
					myMiddleServerUse = Const_ON
				Else
					myMiddleServerUse = Const_OFF
				End If
			End Set
		End Property
#End Region

#Region "Shared/New"
		''' <summary>
		'''初期構築
		''' </summary>
		Public Sub New()

		End Sub
#End Region 'Shared/New

		''' <summary>
		''' 値のコピー
		''' </summary>
		Public Function Copy() As CAuthCapability
			Dim Result As New CAuthCapability
			With DirectCast(Result, CAuthCapability)
				.MaxEntry = Me.MaxEntry
				.AuthData = Me.AuthData.Copy
				.DefaultAuthType = Me.DefaultAuthType
				.MiddleServerUse = Me.MiddleServerUse
			End With

			Return Result
		End Function

		''' <summary>
		''' 2つのリストの内容を比較します
		''' </summary>
		''' <param name="objInfo">比較対象のリスト</param>
		''' <returns>True：同じ内容, False：異なる内容</returns>
		Public Function Equals(ByVal objInfo As CAuthCapability) As Boolean
			With DirectCast(objInfo, CAuthCapability)
				If Not Me.MaxEntry.Equals(.MaxEntry) Then Return False

				If Not Me.AuthData.Equals(.AuthData) Then Return False

				If Not Me.DefaultAuthType.Equals(.DefaultAuthType) Then Return False

				If Not Me.MiddleServerUse.Equals(.MiddleServerUse) Then Return False

			End With

			Return True
		End Function

	End Class
End Namespace
