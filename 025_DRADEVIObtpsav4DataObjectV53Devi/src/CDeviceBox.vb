' Holds a device's box data as four child objects: user boxes, relay boxes, bulletin board boxes
' and box configuration. The constructor fills every slot. Copy and Equals then walk the four
' children in the same fixed order and hand each step to that child's own Copy or Equals. The
' XmlType attribute places the type in the DataObjectV53.Device XML namespace under XmlSerializer.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box

''' <summary>デバイスボックス情報</summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device")> _
Public Class CDeviceBox
#Region "メンバー変数"
	''' <summary>ボックス情報</summary>
	Private myUserBoxList As CUserBoxList
	Private myRelayBoxList As CRelayBoxList
	Private myBulletinBoardBoxList As CBulletinBoardBoxList
	Private myBoxConfigurationInfo As CBoxConfigurationInfo
#End Region

#Region "コンストラクタ"
	'''' <summary>コンストラクタ</summary>
	Public Sub New()
		' All four children are allocated here, so Copy and Equals can dereference every property
		' without checks unless a caller later sets one to Nothing.
		myUserBoxList = New CUserBoxList
		myRelayBoxList = New CRelayBoxList
		myBulletinBoardBoxList = New CBulletinBoardBoxList
		myBoxConfigurationInfo = New CBoxConfigurationInfo
	End Sub 'New
#End Region

	'''' <summary>オブジェクトのディープコピーの作成</summary>
	'''' <returns>コピーされたオブジェクト</returns>
	Public Function Copy() As CDeviceBox
		'非SerializeなのでDeepCopy 
		Dim objResult As New CDeviceBox

		With objResult
			' The children built by the new instance's constructor are replaced by each child's
			' own Copy result, so how deep the copy goes is decided by the child classes.
			.UserBoxList = Me.UserBoxList.Copy
			.RelayBoxList = Me.RelayBoxList.Copy
			.BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy
			.BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy
		End With

		'戻り値
		Copy = objResult
	End Function 'Copy


	'''' <summary>オブジェクトの等価比較</summary>
	'''' <param name="objInfo">比較したいオブジェクト</param>
	'''' <returns>比較結果</returns>
	Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
		' objInfo must not be Nothing, since the With block reads its members directly. This is
		' Overloads, not Overrides, so a call made through an Object-typed reference still reaches
		' Object.Equals.
		With objInfo
			'Boxグループ情報
			If Me.UserBoxList.Equals(.UserBoxList) = False Then
				Return False
			End If
			If Me.RelayBoxList.Equals(.RelayBoxList) = False Then
				Return False
			End If
			If Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then
				Return False
			End If
			If Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then
				Return False
			End If
		End With

		'戻り値
		Equals = True
	End Function 'Equals

#Region "プロパティ"
	'''' <summary>ユーザボックス情報</summary>
	Public Property UserBoxList() As CUserBoxList
		Get
			Return myUserBoxList
		End Get
		Set(ByVal value As CUserBoxList)
			myUserBoxList = value
		End Set
	End Property
	'''' <summary>リレーボックス情報</summary>
	Public Property RelayBoxList() As CRelayBoxList
		Get
			Return myRelayBoxList
		End Get
		Set(ByVal value As CRelayBoxList)
			myRelayBoxList = value
		End Set
	End Property
	'''' <summary>掲示板ボックス情報</summary>
	Public Property BulletinBoardBoxList() As CBulletinBoardBoxList
		Get
			Return myBulletinBoardBoxList
		End Get
		Set(ByVal value As CBulletinBoardBoxList)
			myBulletinBoardBoxList = value
		End Set
	End Property
	''' <summary>ボックス機能設定情報</summary>
	Public Property BoxConfigurationInfo() As CBoxConfigurationInfo
		Get
			Return myBoxConfigurationInfo
		End Get
		Set(ByVal value As CBoxConfigurationInfo)
			myBoxConfigurationInfo = value
		End Set
	End Property
#End Region

End Class 'CDeviceBox
