' Groups three box-count settings (relay, user and bulletin board), each a
' CBoxConfigurationSetting created when the field is initialised. Copy deep-copies each setting
' through its own Copy, so the result shares no setting object with the source. Equals hands each
' of the three comparisons to CBoxConfigurationSetting.Equals and returns False at the first
' mismatch.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Box

	'*****************************************************************************
	'*　機能：ボックス設定情報
	'*****************************************************************************
	<XmlType(Namespace:="DataObjectV515s.Device.Box")> _
	Public Class CBoxConfiguration

#Region "Field"

		'----------------------------------------------
		' Relay
		'----------------------------------------------
        Private myRelay As New CBoxConfigurationSetting
		''' <summary>
		''' The setter accepts Nothing. If it is set to Nothing, Copy and Equals throw when they
		''' call into this setting.
		''' </summary>
		Public Property Relay() As CBoxConfigurationSetting
			Get
				Return myRelay
			End Get
            Set(ByVal Value As CBoxConfigurationSetting)
				myRelay = Value
			End Set
		End Property

		'----------------------------------------------
		' User
		'----------------------------------------------
        Private myUser As New CBoxConfigurationSetting
		Public Property User() As CBoxConfigurationSetting
			Get
				Return myUser
			End Get
            Set(ByVal Value As CBoxConfigurationSetting)
				myUser = Value
			End Set
		End Property

		'----------------------------------------------
		' BulletinBoard
		'----------------------------------------------
        Private myBulletinBoard As New CBoxConfigurationSetting
		Public Property BulletinBoard() As CBoxConfigurationSetting
			Get
				Return myBulletinBoard
			End Get
            Set(ByVal Value As CBoxConfigurationSetting)
				myBulletinBoard = Value
			End Set
		End Property


#End Region

        '----------------------------------------------
        ' Constructor
        ' Create a new instance
        '----------------------------------------------
        Public Sub New()
            ' BodyAction:
            ' This constructor currently does nothing.
        End Sub

	    '****************************************************************************
	    ' Copy インスタンスのコピーを作成するメソッド
	    '
	    ' In：なし
	    ' Ret：コピーされたインスタンス
	    '****************************************************************************
	    Public Function Copy() As CBoxConfiguration

		    ' CopyTo a new instance 
		    Dim instance As New CBoxConfiguration

		    With instance
                ' The setting is copied rather than assigned. Editing the copy's Relay.NumberOfBox
                ' therefore leaves the original untouched, and the same holds for the next two
                ' lines.
                .Relay = Relay.Copy()
                .User = User.Copy()
                .BulletinBoard = BulletinBoard.Copy()
		    End With

		    ' return new instance
		    Return instance
		    End Function

		''' <summary>
		''' Comparison order is Relay, User, BulletinBoard. A Nothing argument raises
		''' NullReferenceException when .Relay is read.
		''' </summary>
		Public Function Equals(ByVal objInfo As CBoxConfiguration) As Boolean
			With objInfo
				If Not (Me.Relay.Equals(.Relay)) Then
					Return False
				End If
				If Not (Me.User.Equals(.User)) Then
					Return False
				End If
				If Not (Me.BulletinBoard.Equals(.BulletinBoard)) Then
					Return False
				End If
			End With

			Return True
		End Function
	End Class

End Namespace
