' Holds zoom settings: a zoom type string, an automatic-zoom flag kept as the text of a Boolean,
' and a nested CXYZoom with X and Y factors. The flag is serialized through the string property
' under the element name "Auto". IsAutoInfo, excluded from XML, converts that text to and from
' Boolean. Copy and SetDefault both reach into the nested CXYZoom, and Equals compares the three
' members in order.
Option Strict On
Option Explicit On 

Namespace Address.Parameter

    ''' <summary>
    ''' ズーム設定情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("Zoom")> _
Public Class CZoom

        ''' <summary>ズーム種類</summary>
        Private myMagType As String = ""
        ''' <summary>凡用拡大</summary>
        Private myAutoInfo As String = CStr(False)
        ''' <summary>XY個別拡大</summary>
        Private myXYZoom As New CXYZoom

        ''' <summary>ズーム種類</summary>
        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal Value As String)
                myMagType = Value
            End Set
        End Property

        ''' <summary>凡用拡大</summary>
        <System.Xml.Serialization.XmlElement("Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal Value As String)
                ' Text read from XML lands here unchecked; IsAutoInfo is what later has to convert
                ' it.
                myAutoInfo = Value
            End Set
        End Property


        ''' <summary>XYズーム</summary>
        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal Value As CXYZoom)
                myXYZoom = Value
            End Set
        End Property

        ''' <summary>
        ''' 凡用拡大選択
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' CBool accepts "True", "False" and numeric text such as "0" or "1". Text it
                ' cannot convert, including an empty string, makes this getter throw
                ' InvalidCastException.
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False", the same form as the initial value.
                myAutoInfo = CStr(Value)
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CZoom

            Dim objInstanceData As New CZoom        'コピー先インスタンス
            Dim objOriginal As CZoom = Me      '自インスタンス

            With objInstanceData            'コピー処理実行
                .MagType = objOriginal.MagType()
                .AutoInfo = objOriginal.AutoInfo()
                ' The nested XY object is taken from its own Copy, so the copy does not share that
                ' reference with this instance.
                .XYZoom = objOriginal.XYZoom.Copy()
            End With

            Return objInstanceData
        End Function

        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価, False：非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean
            ' objInfo must not be Nothing, and no member on either side may be Nothing.
            Dim thisTarget As CZoom = objInfo          '比較対象

            '等価比較
            If Not Me.MagType.Equals(thisTarget.MagType()) Then Return (False)
            ' This compares text, so "True" and "true" are unequal even though IsAutoInfo returns
            ' True for both.
            If Not Me.AutoInfo.Equals(thisTarget.AutoInfo()) Then Return (False)
            If Not Me.XYZoom.Equals(thisTarget.XYZoom()) Then Return (False)
            Return (True)

        End Function

        ''' <summary>
        ''' 初期データセット
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            Me.myMagType = ""
            Me.myAutoInfo = CStr(False)
            ' The nested object is reset in place, not replaced, so any other holder of the same
            ' CXYZoom reference sees the reset too.
            Me.myXYZoom.SetDefault()
        End Sub

    End Class
End Namespace
