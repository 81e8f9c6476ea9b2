' Holds a magnification setting: a type string, an automatic flag stored as text and written to
' XML as the Auto element, and a nested XY value pair. The constructor builds a fresh nested
' object, while SetDefault resets the existing one in place. Copy deep-copies the nested pair
' through its own Copy. Equals compares the two strings as text and then delegates to the nested
' Equals. IsAutoInfo is a Boolean view over the automatic text that the XML ignores.
Option Strict On
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' 倍率設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="Zoom")> _
    Public Class CZoom


#Region " XMLシリアル化用メンバ "
        ''' <summary>
        ''' 型
        ''' </summary>
        ''' <remarks></remarks>
        Private myMagType As String

        ''' <summary>
        ''' Auto
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutoInfo As String

#End Region

#Region " XMLシリアル化用プロパティ "
        ''' <summary>
        ''' 型
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' Auto
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As String)
                myAutoInfo = value
            End Set
        End Property

        ''' <summary>
        ''' XYZoom
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal value As CXYZoom)
                myXYZoom = value
            End Set
        End Property
        Private myXYZoom As CXYZoom
#End Region

#Region " コンストラクタ "

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' AutoInfo starts as the VB text of False. The nested XY object is always created here
            ' so that Copy, Equals and SetDefault can call into it.
            MyBase.New()
            ' ''デフォルト値をセット
            myMagType = ""
            myAutoInfo = CType(False, String)
            myXYZoom = New CXYZoom()
        End Sub

#End Region

#Region " Copy メソッド "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CZoom
            ' Deep copy: the nested XY pair is duplicated, so editing the copy's zoom values
            ' leaves this instance alone.
            Dim objInfo As New CZoom()
            objInfo.MagType = Me.MagType
            objInfo.AutoInfo = Me.AutoInfo
            objInfo.XYZoom = Me.XYZoom.Copy()
            Return objInfo
        End Function
#End Region

#Region " Equals メソッド "
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>比較結果(True:同一 False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean
            Dim objCompareInfo As CZoom
            objCompareInfo = CType(objInfo, CZoom)

            ' objInfo must not be Nothing. AutoInfo is compared as text rather than through
            ' IsAutoInfo, so False and false count as different here.
            With objCompareInfo
                If Not Me.MagType.Equals(.MagType) Then
                    Return False
                End If
                If Not Me.AutoInfo.Equals(.AutoInfo) Then
                    Return False
                End If
                ' The nested pair is compared by its own Equals, which checks X and Y as exact
                ' text.
                If Not Me.XYZoom.Equals(.XYZoom) Then
                    Return False
                End If
            End With
            objCompareInfo = Nothing
            Return True

        End Function
#End Region

#Region " SetDefault メソッド "
        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = CType(False, String)
            ' Resets the existing nested object instead of replacing it, so references to it held
            ' elsewhere see the reset. This requires XYZoom to be set.
            myXYZoom.SetDefault()
        End Sub
#End Region

#Region " XMLシリアル化用"

        ''' <summary>
        ''' Auto
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' VB string-to-Boolean conversion accepts True or False in any case and also
                ' numeric text; any other text makes the conversion throw InvalidCastException.
                Return CType(myAutoInfo, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores the VB text of the Boolean, True or False.
                myAutoInfo = CType(Value, String)
            End Set
        End Property

#End Region


    End Class

End Namespace
