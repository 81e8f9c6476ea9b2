' Holds a user's reference-restriction parameters as plain string-valued objects meant for XML
' serialization: a level setting (an On/Off flag plus a level string) and a group entry (a group
' number plus an On/Off flag). CUserReferLicence combines the level setting with a separate group
' setting. Each class offers Copy for an independent duplicate, a typed Equals that compares field
' by field and stops at the first difference, and SetDefault that resets values in place. The
' Boolean views of the flags are marked XmlIgnore, so only the "On"/"Off" strings are written.
Namespace UserAuth.Parameter

	''' <summary>
	''' 参照権限レベル
	''' </summary>
	<Xml.Serialization.XmlType("ReferLevelSetting")> _
	Public Class CUserReferLevelSetting
        ''' <summary>
        ''' Holds the text form of the flag; IsEnableReferLevel reads and writes it as a Boolean.
        ''' </summary>
        Private myEnableReferLevel As String			''参照レベル利用フラグ
        Private myReferLevel As String				''参照権限レベル

		''' <summary>
		''' 参照レベル利用フラグ
		''' </summary>
		Public Property EnableReferLevel() As String
			Get
				Return myEnableReferLevel
			End Get
			Set(ByVal Value As String)
				myEnableReferLevel = Value
			End Set
		End Property

		''' <summary>
		''' 参照権限レベル
		''' </summary>
		Public Property ReferLevel() As String
			Get
				Return myReferLevel
			End Get
			Set(ByVal Value As String)
				myReferLevel = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' A new instance starts enabled at level "0", whereas SetDefault switches the flag to
			' "Off"; code that expects the reset state after construction must call SetDefault
			' explicitly.
			myEnableReferLevel = "On"
			myReferLevel = "0"
		End Sub

		''' <summary>
		''' コピーを作成する
		''' </summary>
		Public Function Copy() As CUserReferLevelSetting
			Dim tObj As New CUserReferLevelSetting

			With tObj
				' Strings are immutable, so assigning them is enough for an independent copy.
				.EnableReferLevel = Me.EnableReferLevel
				.ReferLevel = Me.ReferLevel
			End With

			Return tObj
		End Function

		''' <summary>
		''' 全てのパラメータが等しいなら"true"を返す
		''' </summary>
		''' <param name="objInfo">比較クラス</param>
		Public Function Equals(ByVal objInfo As CUserReferLevelSetting) As Boolean
			With objInfo
				' String.Equals is an ordinal, case-sensitive comparison; a Nothing objInfo or a
				' Nothing string on this object raises NullReferenceException, while a Nothing
				' string on the other object just gives False.
				If Me.EnableReferLevel.Equals(.EnableReferLevel) = False Then Return False
				If Me.ReferLevel.Equals(.ReferLevel) = False Then Return False

			End With
			Return True
		End Function

		''' <summary>
		''' データを初期値に設定する
		''' </summary>
        Public Sub SetDefault()
            myEnableReferLevel = "Off"
            myReferLevel = "0"
        End Sub

        ''' <summary>
        ''' 参照レベル制限機能に対応しているかどうか
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferLevel() As Boolean
            Get
                ' Only the exact text "Off" means disabled; any other stored value, Nothing
                ' included, reads as True.
                If myEnableReferLevel = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only the two canonical strings, so setting through this property replaces
                ' whatever other text was stored.
                If Value = True Then
                    myEnableReferLevel = "On"
                Else
                    myEnableReferLevel = "Off"
                End If
            End Set
        End Property
	End Class

	''' <summary>
	''' 参照制限情報クラス
	''' </summary>
	Public Class CUserReferLicence
		Private myReferLevelSetting As CUserReferLevelSetting		''参照レベル
		Private myReferGroupSetting As CUserReferGroupSetting		''参照グループ

		''' <summary>
		''' 参照レベル
		''' </summary>
		Public Property ReferLevelSetting() As CUserReferLevelSetting
			Get
				Return myReferLevelSetting
			End Get
			Set(ByVal Value As CUserReferLevelSetting)
				myReferLevelSetting = Value
			End Set
		End Property

		''' <summary>
		''' 参照グループ
		''' </summary>
		Public Property ReferGroupSetting() As CUserReferGroupSetting
			Get
				Return myReferGroupSetting
			End Get
			Set(ByVal Value As CUserReferGroupSetting)
				myReferGroupSetting = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' Both parts are created up front because Copy, Equals and SetDefault call into them
			' without checking for Nothing; assigning Nothing through the setters makes those
			' methods throw.
			myReferLevelSetting = New CUserReferLevelSetting
			myReferGroupSetting = New CUserReferGroupSetting
		End Sub

		''' <summary>
		''' コピーを作成する
		''' </summary>
		Public Function Copy() As CUserReferLicence
			Dim tObj As New CUserReferLicence

			With tObj
				' Each part's own Copy is used, so the result shares no part objects with the
				' source.
				.ReferLevelSetting = Me.ReferLevelSetting.Copy
				.ReferGroupSetting = Me.ReferGroupSetting.Copy
			End With

			Return tObj
		End Function

		''' <summary>
		''' 全てのパラメータが等しいなら"true"を返す
		''' </summary>
		''' <param name="objInfo">比較クラス</param>
		Public Function Equals(ByVal objInfo As CUserReferLicence) As Boolean
			With objInfo
				' Delegates to the parts' typed Equals, level first, and returns False at the
				' first mismatch.
				If Me.ReferLevelSetting.Equals(.ReferLevelSetting) = False Then Return False
				If Me.ReferGroupSetting.Equals(.ReferGroupSetting) = False Then Return False

			End With
			Return True
		End Function

		''' <summary>
		''' データを初期値に設定する
		''' </summary>
		Public Sub SetDefault()
			' Resets the existing part objects in place rather than replacing them, so references
			' held elsewhere see the new values.
			myReferLevelSetting.SetDefault()
			myReferGroupSetting.SetDefault()
		End Sub
	End Class

	''' <summary>
	''' 参照グループ
	''' </summary>
	<Xml.Serialization.XmlType("ReferLicenceGroup")> _
	Public Class CUserReferLicenceGroup
        Private myReferGroupNo As String		''参照グループ番号
		Private myEnable As String			''利用可否

		''' <summary>
		''' 参照グループ番号
		''' </summary>
		Public Property ReferGroupNo() As String
			Get
				Return myReferGroupNo
			End Get
			Set(ByVal Value As String)
				myReferGroupNo = Value
			End Set
		End Property

		''' <summary>
		''' 利用可否
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' The constructor and SetDefault set the same values, group "1" and disabled, unlike
			' the level setting, whose constructor enables it.
			myReferGroupNo = "1"
			myEnable = "Off"
		End Sub

		''' <summary>
		''' コピーを作成する
		''' </summary>
		Public Function Copy() As CUserReferLicenceGroup
			Dim tObj As New CUserReferLicenceGroup

			With tObj
				.ReferGroupNo = Me.ReferGroupNo
				.Enable = Me.Enable
			End With

			Return tObj
		End Function

		''' <summary>
		''' 全てのパラメータが等しいなら"true"を返す
		''' </summary>
		''' <param name="objInfo">比較クラス</param>
		Public Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
			With objInfo
				If Me.ReferGroupNo.Equals(.ReferGroupNo) = False Then Return False
				If Me.Enable.Equals(.Enable) = False Then Return False

			End With
			Return True
		End Function

		''' <summary>
		''' データを初期値に設定する
		''' </summary>
        Public Sub SetDefault()
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub

        ''' <summary>
        ''' 参照グループ利用可否
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' As with the level flag, anything but the exact text "Off" counts as enabled.
                If myEnable = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property
	End Class

End Namespace
