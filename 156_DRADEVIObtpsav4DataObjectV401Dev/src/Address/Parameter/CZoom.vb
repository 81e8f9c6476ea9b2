' Holds zoom settings: a magnification type, an auto flag and a nested CXYZoom scale. The auto
' flag is stored as the text "True" or "False" and serialized as the element Auto. IsAutoInfo
' converts that text to and from Boolean and is skipped by the serializer. Copy, Equals and
' SetDefault each pass the scale part to the matching CXYZoom method.
Option Explicit On
Option Strict On


Namespace Address.Parameter
	<System.Xml.Serialization.XmlType("Zoom")> _
	Public Class CZoom

	    '----------------- 
	    ' 宣言 
	    '----------------- 

		Private myMagType As String = "" 'マグタイプ
		''' <summary>
		''' CStr(False) is "False", so the flag starts in the same text form that the IsAutoInfo
		''' setter writes.
		''' </summary>
		Private myAutoInfo As String = CStr(False) 'オート
		Private myXYZoom As New DataObjectV401.Device.Address.Parameter.CXYZoom 'スケール

	    '----------------- 
	    ' プロパティ 
	    '----------------- 
		Public Property MagType() As String
			Get
				Return myMagType
			End Get
			Set(ByVal Value As String)
				myMagType = Value
			End Set
		End Property 'マグタイプ
		<System.Xml.Serialization.XmlElement("Auto")> _
		Public Property AutoInfo() As String
			Get
				Return myAutoInfo
			End Get
			Set(ByVal Value As String)
				myAutoInfo = Value
			End Set
		End Property 'オート
		Public Property XYZoom() As DataObjectV401.Device.Address.Parameter.CXYZoom
			Get
				Return myXYZoom
			End Get
			Set(ByVal Value As DataObjectV401.Device.Address.Parameter.CXYZoom)
				myXYZoom = Value
			End Set
		End Property 'スケール

	    Public Sub New()
			myMagType = ""
			myAutoInfo = CStr(False)
		End Sub

	    '-----------------------------------------------------------------------------
	    '　機能：オブジェクトをコピーする
	    '　引数：なし
	    '　戻値：CZoomクラス
	    '-----------------------------------------------------------------------------
	    Public Function Copy() As CZoom
	        Dim objInfo As CZoom
			Dim retObj As New CZoom
	        With retObj
				.MagType = Me.MagType
				.AutoInfo = Me.AutoInfo
				' The scale is copied through CXYZoom.Copy, so the new object gets its own scale
				' instead of sharing this one. A Nothing XYZoom raises NullReferenceException
				' here.
				.XYZoom = Me.XYZoom.Copy()
	        End With
	        objInfo = retObj
			retObj = Nothing
			Return objInfo
	    End Function
	    '-----------------------------------------------------------------------------
	    '　機能：オブジェクトを比較する
	    '　引数：第１引数：[in]比較するCZoomオブジェクト
	    '　戻値：True：同一　False：相違
	    '-----------------------------------------------------------------------------
	    Public Function Equals(ByVal objInfo As CZoom) As Boolean
	        Dim retObj As CZoom = objInfo

			If Me.MagType.Equals(retObj.MagType) = False Then
	            Return False
			End If
			If Me.AutoInfo.Equals(retObj.AutoInfo) = False Then
	            Return False
			End If
			If Me.XYZoom.Equals(retObj.XYZoom) = False Then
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
			myMagType = ""
			myAutoInfo = CStr(False)
			' The scale is reset in place, not replaced, so any other holder of the same CXYZoom
			' reference sees the reset too.
			myXYZoom.SetDefault()
	    End Sub

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		 Public Property IsAutoInfo() As Boolean
			Get
				' CBool on text accepts "True" or "False" in any letter case, and numeric text
				' such as "0" or "1". Any other text raises InvalidCastException.
				Return CBool(myAutoInfo)
			End Get
			Set(ByVal Value As Boolean)
				myAutoInfo = CStr(Value)
			End Set
		End Property
	End Class
End Namespace
