' Stores a reference-level restriction as two XML-serialized strings: an On/Off usage flag and a
' level number kept as text. IsEnableReferLevel gives a Boolean view of the flag that the
' serializer skips. A new instance has the flag "On", SetDefault sets it to "Off", and both set
' the level to "0".
Namespace UserAuth.Parameter
	''' <summary>
	''' 参照権限レベル
	''' </summary>
	<Xml.Serialization.XmlType("ReferLevelSetting")> _
	Public Class CUserReferLevelSetting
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
			myEnableReferLevel = "On"
			myReferLevel = "0"
		End Sub

		''' <summary>
		''' コピーを作成する
		''' </summary>
		Public Function Copy() As CUserReferLevelSetting
			Dim tObj As New CUserReferLevelSetting

			With tObj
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
				' Both strings are compared with String.Equals and the first mismatch returns
				' False. objInfo and this instance's two strings must be non-Nothing, or the call
				' throws.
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
                ' Only a value equal to "Off" reads as False. "On", an empty string, Nothing or
                ' any other text reads as True. The setter below writes only "On" or "Off".
                If myEnableReferLevel = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnableReferLevel = "On"
                Else
                    myEnableReferLevel = "Off"
                End If
            End Set
        End Property
	End Class
End Namespace

