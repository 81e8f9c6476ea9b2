' Describes a zoom setting: a magnification key, an auto flag and a nested CXYZoom holding the X
' and Y factors. It is serialized to XML as the Zoom type. The auto flag is stored as the text
' CStr gives for a Boolean and is written as an element named Auto; IsAutoInfo converts it back
' and is left out of XML. Copy gives the copy its own CXYZoom. SetDefault resets the nested object
' in place instead of replacing it.
Imports System.Xml.Serialization
Namespace Address.Parameter
    ''' <summary>
    ''' 拡大率
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Zoom")> _
    Public Class CZoom
        Private myMagType As String = ""
        ''' <summary>
        ''' CStr(False) gives "False", so the flag starts as that text. The IsAutoInfo setter writes
        ''' "True" or "False" the same way.
        ''' </summary>
        Private myAutoInfo As String = CStr(False)
        ''' <summary>
        ''' Created when the object is built, so XYZoom is never Nothing on a new instance. Copy,
        ''' Equals and SetDefault call into it without a check.
        ''' </summary>
        Private myXYZoom As CXYZoom = New CXYZoom()
        ''' <summary>
        ''' 変倍率キー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MagType() As String
            Set(ByVal value As String)
                myMagType = value
            End Set
            Get
                Return myMagType
            End Get
        End Property

        ''' <summary>
        ''' Autoキー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>XMLにはAuto要素としてシリアライズされる</remarks>
        <XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Set(ByVal value As String)
                myAutoInfo = value
            End Set
            Get
                Return myAutoInfo
            End Get
        End Property
        ''' <summary>
        ''' 拡大率のValue
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property XYZoom() As CXYZoom
            Set(ByVal value As CXYZoom)
                myXYZoom = value
            End Set
            Get
                Return myXYZoom
            End Get
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CZoom
            Dim wTarget As CZoom = New CZoom()

            With wTarget
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                ' CXYZoom.Copy gives the copy its own nested object, so later changes to one
                ' side's factors do not show in the other.
                .XYZoom = Me.XYZoom.Copy()
            End With

            Return wTarget
        End Function
        ''' <summary>
        ''' 等しいかチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean
            ' objInfo must not be Nothing. The strings are compared ordinally, so an AutoInfo of
            ' "true" differs from "True" even though IsAutoInfo reads both as True. The nested
            ' factors are compared last, through CXYZoom.Equals.
            Dim wOtherPart As CZoom = objInfo

            If Not (Me.MagType.Equals(wOtherPart.MagType)) Then
                Return (False)
            End If
            If Not (Me.AutoInfo.Equals(wOtherPart.AutoInfo)) Then
                Return (False)
            End If
            If Not (Me.XYZoom.Equals(wOtherPart.XYZoom)) Then
                Return (False)
            End If

            wOtherPart = Nothing

            Return (True)
        End Function
        ''' <summary>
        ''' 規定値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = CStr(False)
            ' Resets the existing nested object, so any outside reference to it also sees both
            ' factors go back to "1".
            myXYZoom.SetDefault()
        End Sub
        ''' <summary>
        ''' 確認
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' CBool parses the stored text. It accepts "True" or "False" in any letter case,
                ' or a number, where zero is False and any other value is True. Text that is
                ' neither raises InvalidCastException.
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal value As Boolean)
                myAutoInfo = CStr(value)
            End Set
        End Property

    End Class
End Namespace
