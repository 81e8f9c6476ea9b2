' Holds a transmission mode as two free-form strings, Enable and Mode, both starting empty. The
' constructor, Copy, Equals and SetDefault each handle exactly these two fields, so a new field
' has to be added to all four. The XmlType attribute sets only the XML namespace, so the
' serialized type name stays CTxMode.
Namespace Address.Parameter
	''' <summary>オブジェクトの構造および変更の管理</summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Address.Parameter")> _
	Public Class CTxMode
#Region "宣言"
		Private myEnable As String
		Private myMode As String
#End Region

#Region "Public Property"
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		Public Property Mode() As String
			Get
				Return myMode
			End Get
			Set(ByVal Value As String)
				myMode = Value
			End Set
		End Property
#End Region

#Region "Public Method"
		''' <summary>コンストラクタ</summary>
		Public Sub New()
			myEnable = ""
			myMode = ""
		End Sub
		''' <summary>このオブジェクトのコピーを作成します</summary>
		''' <returns>新規に作成されたコピー オブジェクト</returns>
		Public Function Copy() As CTxMode
			Dim objInfo As New CTxMode
			objInfo.Enable = Me.Enable
			objInfo.Mode = Me.Mode
			Return (objInfo)
		End Function
		''' <summary>
		''' オブジェクトを比較する
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>比較結果を返す</returns>
		Public Overloads Function Equals(ByVal objInfo As CTxMode) As Boolean
			' objInfo must not be Nothing. Both fields are compared with String.Equals, which is
			' ordinal, so "on" and "On" differ, and a Nothing Enable or Mode on this instance
			' throws NullReferenceException.
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.Mode.Equals(.Mode) = False Then Return False
			End With
			Return True
		End Function

		''' <summary>デフォルト値をセットする</summary>
		Public Sub SetDefault()
			myEnable = ""
			myMode = ""
		End Sub
#End Region
	End Class
End Namespace
