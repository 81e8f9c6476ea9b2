' Holds two deletion flags as strings, DeleteAll and DeleteNo, and offers a copy and an ordinal
' comparison of them. Both fields start empty, so a new instance equals another new instance.
Namespace Common
	''' <summary>削除フラグ</summary>
	Public Class CCommonDeleteFlg
#Region "メンバー変数"
		''' <summary>全体</summary>
		Private myDeleteAll As String
		''' <summary>個体</summary>
		Private myDeleteNo As String

#End Region

#Region "コンストラクタ"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			'初期化
			myDeleteAll = ""
			myDeleteNo = ""
		End Sub 'New
#End Region

		''' <summary>オブジェクトのディープコピーの作成</summary>
		''' <returns>コピーされたオブジェクト</returns>
		Public Function Copy() As CCommonDeleteFlg
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonDeleteFlg()

			' Plain reference assignment is enough here because strings are immutable.
			With objResult
				.DeleteAll = Me.DeleteAll
				.DeleteNo = Me.DeleteNo
			End With

			'戻り値
			Copy = objResult
		End Function 'Copy

		''' <summary>オブジェクトの等価比較</summary>
		''' <param name="objInfo">比較したいオブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
			With objInfo
				' Returns False at the first differing flag, and objInfo must be non-Nothing.
				' Example: DeleteAll "1" against "1" with DeleteNo "" against "3" gives False at
				' the second test.
				If Me.DeleteAll.Equals(.DeleteAll) = False Then
					Return False
				ElseIf Me.DeleteNo.Equals(.DeleteNo) = False Then
					Return False
				End If
			End With

			'戻り値
			Equals = True
		End Function 'Equals


#Region "プロパティ"
		''' <summary>全体</summary>
		Public Property DeleteAll() As String
			Get
				Return myDeleteAll
			End Get
			Set(ByVal value As String)
				myDeleteAll = value
			End Set
		End Property
		''' <summary>個体</summary>
		Public Property DeleteNo() As String
			Get
				Return myDeleteNo
			End Get
			Set(ByVal value As String)
				myDeleteNo = value
			End Set
		End Property

#End Region

	End Class 'CCommonDeleteFlg
End Namespace
