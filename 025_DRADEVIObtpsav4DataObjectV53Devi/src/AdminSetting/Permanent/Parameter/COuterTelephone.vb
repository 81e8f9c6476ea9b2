Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' 外部電話設定クラスです.
	''' 
	''' 
	''' </summary>
	''' <remarks></remarks>
	Public Class COuterTelephone
		''' <summary>
		''' 呼び出し音 設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Sound() As String
			Get
				Return mySound
			End Get
			Set(ByVal value As String)
				mySound = value
			End Set
		End Property
		''' <summary>
		''' Boolean False converts to the text "False". Sound therefore holds "True"/"False" text,
		''' not the "On"/"Off" used by other settings.
		''' </summary>
		Private mySound As String = False

		''' <summary>
		''' 呼び出し時間(秒) 設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		''' <list type="table">
		'''	<listheader>
		''' 範囲/選択リスト値
		''' </listheader>
		'''	<item>_5sec</item>
		'''	<item>_10sec</item>
		'''	<item>_15sec</item>
		'''	<item>_20sec(初期値)</item>
		'''	<item>_25sec</item>
		'''	<item>_30sec</item>
		'''	<item>_60sec</item>
		'''	<item>_90sec</item>
		'''	<item>_120sec</item>
		'''	<item>_150sec</item>
		'''	<item>_180sec</item>
		'''	<item>_210sec</item>
		'''	<item>_240sec</item>
		''' </list>
		Public Property CallTime() As String
			Get
				Return myCallTime
			End Get
			Set(ByVal value As String)
				myCallTime = value
			End Set
		End Property
		''' <summary>
		''' Defaults to "20" seconds. CallTime holds seconds as decimal text, and the setter does
		''' not check it against the listed constants.
		''' </summary>
		Private myCallTime As String = CallTime_20sec

		''' <summary>
		''' オブジェクトの内容をコピーするメソッド
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As COuterTelephone
			Dim obj As New COuterTelephone

			With obj
				.Sound = Me.Sound
				.CallTime = Me.CallTime
			End With

			Return obj
		End Function

		''' <summary>
		''' オブジェクトの内容を比較するメソッド
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As COuterTelephone) As Boolean
			' objInfo must not be Nothing. The text comparison is ordinal, so "20" and "020" are
			' unequal although they mean the same time.
			With objInfo
				If Not Me.Sound.Equals(.Sound) Then
					Return False
				End If

				If Not Me.CallTime.Equals(.CallTime) Then
					Return False
				End If
			End With
			Return True
		End Function

		''' <summary>
		''' 表示状態を設定するプロパティ(Sound) 設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
		Public Property IsSound() As Boolean
			Get
				' Uses VB Boolean conversion of the text. "True"/"False" in any case work, while
				' text that is neither Boolean nor numeric, such as "On" or empty, throws
				' InvalidCastException.
				Return mySound
			End Get
			Set(ByVal value As Boolean)
				' Stores "True" or "False". IsSound is XmlIgnore, so the value reaches the XML
				' only through Sound.
				mySound = value
			End Set
		End Property

		''' <summary>
		''' 呼び出し時間(秒)状態を設定する定数(CallTime_5sec) 設定/取得で使用します.
		''' </summary>
		''' <remarks></remarks>
		Public Const CallTime_5sec As String = "5"
		''' <summary>
		''' 呼び出し時間(秒)状態を設定する定数(CallTime_10sec) 設定/取得で使用します.
		''' </summary>
		''' <remarks></remarks>
		Public Const CallTime_10sec As String = "10"
		''' <summary>
		''' 呼び出し時間(秒)状態を設定する定数(CallTime_15sec) 設定/取得で使用します.
		''' </summary>
		''' <remarks></remarks>
		Public Const CallTime_15sec As String = "15"
		''' <summary>
		''' 呼び出し時間(秒)状態を設定する定数(CallTime_20sec) 設定/取得で使用します.
		''' </summary>
		''' <remarks></remarks>
		Public Const CallTime_20sec As String = "20"
		''' <summary>
		''' 呼び出し時間(秒)状態を設定する定数(CallTime_25sec) 設定/取得で使用します.
		''' </summary>
		''' <remarks></remarks>
		Public Const CallTime_25sec As String = "25"
		''' <summary>
		''' 呼び出し時間(秒)状態を設定する定数(CallTime_30sec) 設定/取得で使用します.
		''' </summary>
		''' <remarks></remarks>
		Public Const CallTime_30sec As String = "30"
		''' <summary>
		''' 呼び出し時間(秒)状態を設定する定数(CallTime_60sec) 設定/取得で使用します.
		''' </summary>
		''' <remarks></remarks>
		Public Const CallTime_60sec As String = "60"
		''' <summary>
		''' 呼び出し時間(秒)状態を設定する定数(CallTime_90sec) 設定/取得で使用します.
		''' </summary>
		''' <remarks></remarks>
		Public Const CallTime_90sec As String = "90"
		''' <summary>
		''' 呼び出し時間(秒)状態を設定する定数(CallTime_120sec) 設定/取得で使用します.
		''' </summary>
		''' <remarks></remarks>
		Public Const CallTime_120sec As String = "120"
		''' <summary>
		''' 呼び出し時間(秒)状態を設定する定数(CallTime_150sec) 設定/取得で使用します.
		''' </summary>
		''' <remarks></remarks>
		Public Const CallTime_150sec As String = "150"
		''' <summary>
		''' 呼び出し時間(秒)状態を設定する定数(CallTime_180sec) 設定/取得で使用します.
		''' </summary>
		''' <remarks></remarks>
		Public Const CallTime_180sec As String = "180"
		''' <summary>
		''' 呼び出し時間(秒)状態を設定する定数(CallTime_210sec) 設定/取得で使用します.
		''' </summary>
		''' <remarks></remarks>
		Public Const CallTime_210sec As String = "210"
		''' <summary>
		''' 呼び出し時間(秒)状態を設定する定数(CallTime_240sec) 設定/取得で使用します.
		''' </summary>
		''' <remarks></remarks>
		Public Const CallTime_240sec As String = "240"
	End Class
End Namespace
