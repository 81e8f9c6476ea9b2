Namespace Address.Parameter
	''' <summary>オブジェクトの構造および変更の管理</summary>
	<System.Xml.Serialization.XmlType("TintBlockWatermark")> _
	Public Class CTintBlockWatermark
		''' <summary>コンストラクタ</summary>
		Public Sub New()
		End Sub

		''' <summary>このオブジェクトのコピーを作成します</summary>
		''' <returns>新規に作成されたコピー オブジェクト</returns>
		Public Function Copy() As CTintBlockWatermark
			Return New CTintBlockWatermark
		End Function
		''' <summary>
		''' オブジェクトを比較する
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>比較結果を返す</returns>
		Public Overloads Function Equals(ByVal objInfo As CTintBlockWatermark) As Boolean
			' Returns True even when objInfo is Nothing, because the argument is never read.
			Return True
		End Function
	End Class
End Namespace
