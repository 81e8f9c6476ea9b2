' Holds a magnification mode string, an automatic flag kept as text, and a nested CXYZoom. The
' flag is written to XML as the element Auto through AutoInfo, while IsAutoInfo converts it to and
' from Boolean and stays out of XML. Copy makes a separate copy of the nested CXYZoom, and
' SetDefault resets that object in place rather than replacing it.
Imports System.Xml.Serialization
Namespace Address.Parameter


	''' <summary>
	''' 倍率情報を処理するクラス
	''' </summary>
    <XmlType(TypeName:="Zoom")> _
    Public Class CZoom
		''' <summary>
		''' 倍率指定方法
		''' </summary>
        Public Property MagType() As String
			Get
				Return myMagType
			End Get
			Set(ByVal Value As String)
				myMagType = Value
			End Set
		End Property
		Private myMagType As String = ""

		''' <summary>
		''' 自動倍率
		''' ※本プロパティは、XML処理用プロパティです。
		''' </summary>
		<XmlElement(ElementName:="Auto")> _
		Public Property AutoInfo() As String
			Get
				Return myAutoInfo
			End Get
			Set(ByVal Value As String)
				myAutoInfo = Value
			End Set
		End Property
		''' <summary>
		''' Assigning the Boolean False to a String field stores the text "False" through VB's
		''' implicit conversion, so AutoInfo starts as "False".
		''' </summary>
		Private myAutoInfo As String = False

		''' <summary>
		''' ＸＹ倍率情報
		''' </summary>
        Public Property XYZoom() As CXYZoom
			Get
				Return myXYZoom
			End Get
			Set(ByVal Value As CXYZoom)
				myXYZoom = Value
			End Set
		End Property
		Private myXYZoom As New CXYZoom

		Public Sub New()

		End Sub

		Public Function Copy() As CZoom
			Dim ZoomInfo As New CZoom
			With ZoomInfo
				.MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                .XYZoom = Me.XYZoom.Copy
			End With
			Copy = ZoomInfo
		End Function

		''' <summary>
		''' 倍率情報等価比較関数
		''' </summary>
		''' <param name="objInfo">比較対象倍率情報オブジェクト</param>
		''' <returns>True:等価、False:非等価</returns>
        Public Function Equals(ByVal objInfo As CZoom) As Boolean
            With objInfo
                If Me.MagType.Equals(.MagType) = False Then
                    Return False
                End If
                ' Compares the stored text, so "True" and "true" differ here even though
                ' IsAutoInfo reads both as True.
                If Me.AutoInfo.Equals(.AutoInfo) = False Then
                    Return False
                End If
                If Me.XYZoom.Equals(.XYZoom) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            ' プロパティデフォルト値設定
            myMagType = ""
            myAutoInfo = False
            ' Resets the existing CXYZoom to X = "1" and Y = "1". Any caller holding that object
            ' sees the change.
            myXYZoom.SetDefault()
        End Sub

        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and numeric text where nonzero
                ' means True. Other text, such as empty text, throws InvalidCastException.
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal value As Boolean)
                ' Stores the text "True" or "False".
                myAutoInfo = value
            End Set
        End Property
    End Class
End Namespace
