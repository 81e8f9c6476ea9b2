' Describes a device's user-authentication capability as XML-serializable string settings plus a
' CAuthData object. The defaults are MaxEntry "0", MiddleServerUse "Off" and DefaultAuthType
' "Device". Copy gives a new instance whose AuthData comes from CAuthData.Copy, while the strings
' are assigned as they are. Equals compares the four settings in turn and stops at the first
' difference. IsMiddleServerUse is a Boolean view over the On/Off string and is left out of XML,
' so only the string form is written.
Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter


Namespace UserAuth
	<XmlType(Namespace:="DataObjectV55.Device.UserAuth")> _
	Public Class CAuthCapability
		Private myMaxEntry As String
		Private myAuthData As CAuthData
		Private myDefaultAuthType As String
		Private myMiddleServerUse As String
		''' <summary>
		''' MiddleServerUse is meant to hold one of these two strings, which IsMiddleServerUse maps
		''' to True and False.
		''' </summary>
		Public Const Const_ON As String = "On" '文字列定数: On 
		Public Const Const_OFF As String = "Off" '文字列定数: Off 

#Region " Const "
		'DefaultAuthTypeパラメタ定数化
		Public Const DefaultAuthType_Device As String = "Device"    '本体での認証 
		Public Const DefaultAuthType_Server As String = "Server"    'サーバでの認証 
#End Region

		''' <summary>
		''' 予約可能な上限数 
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property MaxEntry() As String
			Get
				Return Me.myMaxEntry
			End Get
			Set(ByVal value As String)
				Me.myMaxEntry = value
			End Set
		End Property

		''' <summary>
		''' ログインによる認証時に要求されるデータ内容についての情報 
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AuthData() As CAuthData
			Get
				Return Me.myAuthData
			End Get
			Set(ByVal value As CAuthData)
				Me.myAuthData = value
			End Set
		End Property

		''' <summary>
		''' 初期設定に設定できる値 
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property DefaultAuthType() As String
			Get
				Return Me.myDefaultAuthType
			End Get
			Set(ByVal value As String)
				Me.myDefaultAuthType = value
			End Set
		End Property

		''' <summary>
		''' 中間サーバが使用できるか否かについての情報 
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property MiddleServerUse() As String
			Get
				Return Me.myMiddleServerUse
			End Get
			Set(ByVal value As String)
				Me.myMiddleServerUse = value
			End Set
		End Property

		Public Sub New()
			myMaxEntry = "0"
			myAuthData = New CAuthData()
			myMiddleServerUse = Const_OFF

			'DefaultAuthType初期化
			myDefaultAuthType = DefaultAuthType_Device    '「本体での認証」を設定
		End Sub

		''' <summary>
		''' コピーを生成する
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CAuthCapability
			Dim objCapability As New CAuthCapability()

			With objCapability
				.MaxEntry = Me.MaxEntry
				.AuthData = Me.AuthData.Copy()
				.DefaultAuthType = Me.DefaultAuthType
				.MiddleServerUse = Me.MiddleServerUse
			End With

			Return objCapability
		End Function

		''' <summary>
		'''  等価比較を行う
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>比較結果(true:等価)</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CAuthCapability) As Boolean
			With objInfo
				' objInfo and this object's own string settings must not be Nothing. String.Equals
				' is ordinal and case-sensitive, so "on" does not match "On".
				If Not Me.MaxEntry.Equals(.MaxEntry) Then
					Return False
				End If

				' A Nothing AuthData on the other side gives False instead of being passed to
				' CAuthData.Equals.
				If .AuthData Is Nothing OrElse Not Me.AuthData.Equals(.AuthData) Then
					Return False
				End If

				If Not Me.DefaultAuthType.Equals(.DefaultAuthType) Then
					Return False
				End If

				If Not Me.MiddleServerUse.Equals(.MiddleServerUse) Then
					Return False
				End If
			End With

			'一致した場合
			Return True
		End Function

		''' <summary>
		''' 変換プロパティ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnore()> _
		Public Property IsMiddleServerUse() As Boolean
			Get
				'null はデフォルト値:false に
				If String.IsNullOrEmpty(myMiddleServerUse) Then
					' The normalized value is stored, so merely reading this property turns an
					' empty or Nothing MiddleServerUse into "Off" for any later serialization,
					' Copy or Equals.
					myMiddleServerUse = Const_OFF
				End If

				' Only the exact text "On" reads as True. Any other value, such as "on" or "Yes",
				' reads as False but is left unchanged in the field.
				If (myMiddleServerUse.Equals(Const_ON) = True) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					' The setter writes only the two constants, so after any assignment through
					' this property the field holds exactly "On" or "Off".
					myMiddleServerUse = Const_ON
				Else
					myMiddleServerUse = Const_OFF
				End If
			End Set
		End Property

	End Class

End Namespace
