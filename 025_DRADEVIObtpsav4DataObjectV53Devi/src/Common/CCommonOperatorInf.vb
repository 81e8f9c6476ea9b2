' Holds an operator's UserType, UserName and Password as strings, with a copy and a comparison.
' The password is kept and copied as plain given text. Equals treats it like any other field, so
' two instances that differ only in password are unequal.
Namespace Common
	''' <summary>操作ユーザ情報</summary>
	Public Class CCommonOperatorInf
#Region "メンバー変数"
		''' <summary>操作ユーザタイプ</summary>
		Private myUserType As String
		''' <summary>操作ユーザ名称</summary>
		Private myUserName As String
		''' <summary>操作ユーザパスワード</summary>
		Private myPassword As String

#End Region

#Region "コンストラクタ"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			'初期化
			myUserType = ""
			myUserName = ""
			myPassword = ""
		End Sub 'New
#End Region

		''' <summary>オブジェクトのディープコピーの作成</summary>
		''' <returns>コピーされたオブジェクト</returns>
		Public Function Copy() As CCommonOperatorInf
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonOperatorInf()

			With objResult
				.UserType = Me.UserType
				.UserName = Me.UserName
				' The password is carried into the new instance along with the other two fields.
				.Password = Me.Password
			End With

			'戻り値
			Copy = objResult
		End Function 'Copy

		''' <summary>オブジェクトの等価比較</summary>
		''' <param name="objInfo">比較したいオブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonOperatorInf) As Boolean
			With objInfo
				' Runs ordinal, case-sensitive checks in the order UserType, UserName, Password,
				' and objInfo must be non-Nothing. Example: user names "Admin" and "admin" make
				' Equals return False.
				If Me.UserType.Equals(.UserType) = False Then
					Return False
				ElseIf Me.UserName.Equals(.UserName) = False Then
					Return False
				ElseIf Me.Password.Equals(.Password) = False Then
					Return False
				End If
			End With

			'戻り値
			Equals = True
		End Function 'Equals


		''' <summary>操作ユーザタイプ</summary>
		Public Property UserType() As String
			Get
				Return myUserType
			End Get
			Set(ByVal value As String)
				myUserType = value
			End Set
		End Property
		''' <summary>操作ユーザ名称</summary>
		Public Property UserName() As String
			Get
				Return myUserName
			End Get
			Set(ByVal value As String)
				myUserName = value
			End Set
		End Property
		''' <summary>操作ユーザパスワード</summary>
		Public Property Password() As String
			Get
				Return myPassword
			End Get
			Set(ByVal value As String)
				myPassword = value
			End Set
		End Property

	End Class 'CCommonOperatorInf
End Namespace
