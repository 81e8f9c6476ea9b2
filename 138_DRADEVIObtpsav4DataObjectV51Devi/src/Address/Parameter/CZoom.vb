' Holds a zoom setting that serializes under the XML type name Zoom. It has a magnification type
' string, an automatic-setting flag stored as text in an element named Auto, and a nested XYZoom
' ratio pair. IsAutoInfo exposes the flag as a Boolean. Copy duplicates the strings and copies the
' nested ratios, Equals compares all three in turn, and SetDefault resets the nested ratios in
' place.
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(TypeName:="Zoom")> _
    Public Class CZoom
        Private myMagType As String
        Private myAutoInfo As String
        Private myXYZoom As CXYZoom

#Region "プロパティ"
        ' 原稿倍率の設定
        Public Overloads Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal Value As String)
                myMagType = Value
            End Set
        End Property
        ' 自動設定
        <XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal Value As String)
                myAutoInfo = Value
            End Set
        End Property
        ' XY変倍
        Public Overloads Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal Value As CXYZoom)
                myXYZoom = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            myMagType = ""
            ' Assigning the Boolean False stores the string "False".
            myAutoInfo = False
            myXYZoom = New CXYZoom
        End Sub

        ''' <summary>
        ''' インスタンスコピー
        ''' </summary>
        Public Function Copy() As CZoom
            Dim myZoom As New CZoom

            With myZoom
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                ' Uses XYZoom.Copy, so the new instance gets its own ratio pair in place of the
                ' one its constructor made.
                .XYZoom = Me.XYZoom.Copy
            End With

            Return myZoom
        End Function

        ''' <summary>
        ''' 内容比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean

            With objInfo

                If Not Me.MagType.Equals(.MagType) Then
                    Return False
                End If

                ' The flag is compared as text, so "True" and "true" differ here even though
                ' IsAutoInfo reads both as True.
                If Not Me.AutoInfo.Equals(.AutoInfo) Then
                    Return False
                End If

                If Not Me.XYZoom.Equals(.XYZoom) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' デフォルト値設定
        ''' </summary>
        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = False
            ' Resets the existing ratio object rather than creating a new one. Anyone holding that
            ' XYZoom instance sees it return to "1" and "1".
            myXYZoom.SetDefault()
        End Sub

#Region "プロパティ"
        ' 自動設定の有無取得
        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' Text that does not convert to Boolean makes this getter throw
                ' InvalidCastException.
                Return CType(Me.myAutoInfo, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myAutoInfo = CStr(Value)
            End Set
        End Property
#End Region
#End Region
    End Class
End Namespace
