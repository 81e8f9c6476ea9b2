' Wraps a single Enable string for the UserTrackName XML element; it starts empty, and Copy and
' Equals read only that field.
Namespace Address.Parameter
	''' <summary>オブジェクトの構造および変更の管理</summary>
	<System.Xml.Serialization.XmlType("UserTrackName")> _
	Public Class CUserTrackName
#Region "宣言"
		Private myEnable As String
#End Region
#Region "Public Property"
		''' <summary>有効</summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
#End Region
#Region "Public Method"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			' Empty rather than Nothing, so Equals can call Enable.Equals without a null check.
			myEnable = ""
		End Sub
		''' <summary>このオブジェクトのコピーを作成します</summary>
		''' <returns>新規に作成されたコピー オブジェクト</returns>
		Public Function Copy() As CUserTrackName
			Dim objInfo As New CUserTrackName
			objInfo.Enable = Me.Enable
			Return (objInfo)
		End Function
		''' <summary>
		''' オブジェクトを比較する
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>比較結果を返す</returns>
		Public Overloads Function Equals(ByVal objInfo As CUserTrackName) As Boolean
			' Needs a non-Nothing objInfo. The comparison is ordinal, so "True" and "true" are
			' unequal.
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
			End With
			Return True
		End Function
#End Region
	End Class
End Namespace
