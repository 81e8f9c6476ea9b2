' Holds a magnification setting: a MagType text, an automatic flag serialized as an Auto element,
' and a nested XY zoom. The flag is stored as text and read as a Boolean through IsAutoInfo, which
' XML skips. Copy duplicates the nested XY zoom through its own Copy. SetDefault resets that
' nested object in place instead of replacing it.
Imports System.Xml.Serialization
Namespace Address.Parameter
    ''' <summary>倍率</summary>
    ''' <remarks></remarks>
    <XmlType("Zoom")> Public Class CZoom
        Private myMagType As String
        ''' <summary>
        ''' Text backing both AutoInfo and IsAutoInfo. Assigning False in the constructor or
        ''' SetDefault stores the text "False".
        ''' </summary>
        Private myAutoInfo As String
        Private myXYZoom As CXYZoom
#Region "プロパティ"
        ''' <summary>文字列項目 </summary>
        ''' <remarks>ComOnOffEnabledXXXX</remarks>
        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal Value As String)
                myMagType = Value
            End Set
        End Property
        ''' <summary>自動 </summary>
        ''' <remarks></remarks>
        <XmlElement("Auto")> Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal Value As String)
                myAutoInfo = Value
            End Set
        End Property
        ''' <summary>XY倍率</summary>
        ''' <remarks></remarks>
        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal Value As CXYZoom)
                myXYZoom = Value
            End Set
        End Property
#End Region
#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            MagType = ""
            AutoInfo = False
            XYZoom = New CXYZoom
        End Sub
#End Region
#Region "基本メソッド"
        ''' <summary>コピーを作成する</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CZoom
            Dim obj As New CZoom

            With obj
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                .XYZoom = Me.XYZoom.Copy
            End With

            Return obj
        End Function

        ''' <summary>値比較</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：値一致　False：値不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean
            With objInfo
                If Me.MagType.Equals(.MagType) = False Then
                    Return False
                End If
                ' The flag is compared as text, so "False" and "false" differ here, although both
                ' convert to the same Boolean.
                If Me.AutoInfo.Equals(.AutoInfo) = False Then
                    Return False
                End If
                If Me.XYZoom.Equals(.XYZoom) = False Then
                    Return False
                End If

                Return True
            End With
        End Function
#End Region
#Region "初期化メソッド"
        ''' <summary>
        ''' 項目に初期値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            MagType = ""
            AutoInfo = False
            ' Resets the existing XYZoom rather than creating a new one. XYZoom must therefore not
            ' be Nothing, and any other holder of that same instance sees the reset too.
            XYZoom.SetDefault()
        End Sub
#End Region
#Region "公開関数"
        ''' <summary>自動 </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsAutoInfo() As Boolean
            Get
                ' Converts the stored text to Boolean, so AutoInfo must hold text such as "True"
                ' or "False" whenever this is read.
                Return myAutoInfo
            End Get
            Set(ByVal Value As Boolean)
                myAutoInfo = Value
            End Set
        End Property
#End Region
    End Class
End Namespace
