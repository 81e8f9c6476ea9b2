' Holds two text flags for box creation, AutoInfo and OverWrite, with a copy and a field-wise
' comparison. Both start as empty strings, so two fresh instances compare equal.
Namespace Common
	''' <summary>生成ボックス条件(生成条件)情報</summary>
	Public Class CCommonCreateCondition
		''' <summary>自動生成</summary>
		Private myAuto As String
		''' <summary>上書き</summary>
		Private myOverWrite As String
#Region "コンストラクタ"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			'初期化
			myAuto = ""	'＊
			myOverWrite = ""	'＊
		End Sub 'New
#End Region

		''' <summary>オブジェクトのディープコピーの作成</summary>
		''' <returns>コピーされたオブジェクト</returns>
		Public Function Copy() As CCommonCreateCondition
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonCreateCondition()

			With objResult
				' AutoInfo is the property over the myAuto field, and Copy and Equals both go
				' through the property rather than the field.
				.AutoInfo = Me.AutoInfo
				.OverWrite = Me.OverWrite
			End With

			'戻り値
			Copy = objResult
		End Function 'Copy

		''' <summary>オブジェクトの等価比較</summary>
		''' <param name="objInfo">比較したいオブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
			With objInfo
				' Uses ordinal, case-sensitive comparison. OverWrite is checked only after
				' AutoInfo matches, and objInfo must not be Nothing.
				If Me.AutoInfo.Equals(.AutoInfo) = False Then
					Return False
				ElseIf Me.OverWrite.Equals(.OverWrite) = False Then
					Return False
				End If
			End With

			'戻り値
			Equals = True
		End Function 'Equals

		''' <summary>自動生成</summary>
		Public Property AutoInfo() As String
			Get
				Return myAuto
			End Get
			Set(ByVal value As String)
				myAuto = value
			End Set
		End Property
		''' <summary>上書き</summary>
		Public Property OverWrite() As String
			Get
				Return myOverWrite
			End Get
			Set(ByVal value As String)
				myOverWrite = value
			End Set
		End Property
	End Class 'CCommonCreateCondition
End Namespace
