' Holds one zoom setting that the XML serializer reads and writes as type Zoom: a magnification
' value, an automatic-reduction flag stored as text, and a nested XY zoom object. The constructor
' and SetDefault give the same starting state, Copy clones all three parts, and Equals compares
' them in order. AutoInfo maps the flag to the XML element Auto, and IsAutoInfo shows the same
' field as a Boolean that the serializer skips.
Namespace Address.Parameter

    ''' <summary>
    ''' Zoom設定│ データクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("Zoom")> _
    Public Class CZoom

        ''' <summary>
        ''' 縮小拡大の値
        ''' </summary>
        ''' <remarks></remarks>
        Private myMagType As String

        ''' <summary>
        ''' 自動縮小計算有無
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutoInfo As String

        ''' <summary>
        ''' XY縮小拡大設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myXYZoom As Address.Parameter.CXYZoom

        ''' <summary>
        ''' 縮小拡大の値
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal value As String)
                myMagType = value
            End Set
        End Property

        ''' <summary>
        ''' 自動縮小計算有無
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As String)
                myAutoInfo = value
            End Set
        End Property

        ''' <summary>
        ''' XY縮小拡大設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property XYZoom() As Address.Parameter.CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal value As Address.Parameter.CXYZoom)
                myXYZoom = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myMagType = ""
            ' The Boolean False is implicitly converted to text, so the string field starts as
            ' "False".
            myAutoInfo = False
            ' Created here so that Copy, Equals and SetDefault can call into XYZoom without a
            ' Nothing check.
            myXYZoom = New Address.Parameter.CXYZoom

        End Sub

        ''' <summary>
        ''' クラス内容 コピー機能
        ''' </summary>
        ''' <returns>コピー内容 クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CZoom

            Dim sTemp As New CZoom
            With sTemp
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                ' Uses the nested object's Copy so the clone does not share its XYZoom with this
                ' instance.
                .XYZoom = Me.XYZoom.Copy
            End With
            Return sTemp
        End Function

        ''' <summary>
        ''' クラス比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CZoom) As Boolean
            ' A Nothing argument raises NullReferenceException here; the checks stop at the first
            ' part that differs and return False.
            With objInfo

                ' String.Equals is ordinal and case-sensitive, so values that differ only in
                ' letter case count as different.
                If Me.MagType.Equals(.MagType) = False Then
                    Return False
                End If
                If Me.AutoInfo.Equals(.AutoInfo) = False Then
                    Return False
                End If
                If Me.XYZoom.Equals(.XYZoom) = False Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' Resets in place to the constructor's values, keeping the same XYZoom object rather than
        ''' creating a new one.
        ''' </summary>
        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = False
            myXYZoom.SetDefault()
        End Sub

#Region "xml使用無しメソッド"
        ''' <summary>
        ''' Converts on each access: setting True stores "True" in myAutoInfo, and reading converts
        ''' that text back to True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAutoInfo() As Boolean
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As Boolean)
                myAutoInfo = value
            End Set
        End Property


#End Region

    End Class

End Namespace
