' Holds an X and a Y scale value as text, each defaulting to "1", serialized under the type name
' XYZoom. Copy, Equals and SetDefault each handle both fields. CZoom owns one of these objects and
' delegates to these methods.
Option Explicit On
Option Strict On


Namespace Address.Parameter
	<System.Xml.Serialization.XmlType("XYZoom")> _
	Public Class CXYZoom
		
		'----------------- 
		' 宣言 
		'----------------- 
		Private myX As String = "1" 'X
		Private myY As String = "1" 'Y

		'----------------- 
		' プロパティ 
		'----------------- 
		Public Property X() As String
			Get
				Return myX
			End Get
			Set(ByVal Value As String)
				myX = Value
			End Set
		End Property 'X
		Public Property Y() As String
			Get
				Return myY
			End Get
			Set(ByVal Value As String)
				myY = Value
			End Set
		End Property 'Y

		''' <summary>
		''' Reassigns the same "1" values the field initializers set, so New and SetDefault leave
		''' the object in the same state.
		''' </summary>
		Public Sub New()
			myX = "1"
			myY = "1"
		End Sub

		'-----------------------------------------------------------------------------
		'　機能：オブジェクトをコピーする
		'　引数：なし
		'　戻値：CXYZoomクラス
		'-----------------------------------------------------------------------------
		Public Function Copy() As CXYZoom
			Dim objInfo As CXYZoom
			Dim retObj As New CXYZoom
			With retObj
				.X = Me.X
				.Y = Me.Y
			End With
			objInfo = retObj
			retObj = Nothing
			Return objInfo
		End Function

		'-----------------------------------------------------------------------------
		'　機能：オブジェクトを比較する
		'　引数：第１引数：[in]比較するCXYZoomオブジェクト
		'　戻値：True：同一　False：相違
		'-----------------------------------------------------------------------------
		Public Function Equals(ByVal objInfo As CXYZoom) As Boolean
			Dim retObj As CXYZoom = objInfo

			' The text comparison is ordinal, so "1" and "1.0" count as different. X is checked
			' before Y.
			If Me.X.Equals(retObj.X) = False Then
				Return False
			End If
			If Me.Y.Equals(retObj.Y) = False Then
				Return False
			End If

			retObj = Nothing
			Return True
		End Function
		'-----------------------------------------------------------------------------
		'　機能：オブジェクトをデフォルトに戻す
		'　引数：なし
		'　戻値：なし
		'-----------------------------------------------------------------------------
        Public Sub SetDefault()
            myX = "1" 'X
            myY = "1" 'Y
        End Sub
	End Class
End Namespace
