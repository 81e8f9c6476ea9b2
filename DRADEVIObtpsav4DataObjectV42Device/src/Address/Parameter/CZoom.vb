' Holds scaling settings: a MagType string, an AutoInfo string written to XML as the element Auto,
' and a nested CXYZoom owned by the instance. Copy duplicates the nested object through
' CXYZoom.Copy, Equals compares the two strings and then delegates to CXYZoom.Equals, and
' SetDefault resets the nested object in place.
Namespace Address.Parameter
''' <summary>
''' 変倍プロパティ
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="Zoom")> _
Public Class CZoom
    Private myMagType As String
    Private myAutoInfo As String
    Private myXYZoom As CXYZoom

    ''' <summary>
    ''' 倍率選択方法プロパティ
    ''' </summary>
    Public Property MagType() As String
        Get
            MagType = myMagType
        End Get
        Set(ByVal Value As String)
            myMagType = Value
        End Set
    End Property

    ''' <summary>
    ''' 自動プロパティ
    ''' </summary>
    <System.Xml.Serialization.XmlElement(ElementName:="Auto")> _
    Public Property AutoInfo() As String
        Get
            AutoInfo = myAutoInfo
        End Get
        Set(ByVal Value As String)
            myAutoInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' XY変倍プロパティ
    ''' </summary>
    Public Property XYZoom() As CXYZoom
        Get
            XYZoom = myXYZoom
        End Get
        Set(ByVal Value As CXYZoom)
            myXYZoom = Value
        End Set
    End Property

    Public Sub New()
        myMagType = ""
        ' Assigns a Boolean to the String field, so AutoInfo starts as the text "False".
        myAutoInfo = False
        myXYZoom = New CXYZoom
    End Sub

    ''' <summary>
    ''' インスタンスコピー関数
    ''' </summary>
    Public Function Copy() As CZoom
        Dim objNew As New CZoom
        With objNew
            .MagType = MagType
            .AutoInfo = AutoInfo
            ' Copies the nested object instead of sharing the reference.
            .XYZoom = XYZoom.Copy
        End With
        Copy = objNew
    End Function

    ''' <summary>
    ''' インスタンス比較関数
    ''' </summary>
    Public Function Equals(ByVal objInfo As CZoom) As Boolean
        With objInfo
            If Not (MagType.Equals(.MagType)) Then
                Equals = False
                Exit Function
            End If
            ' Compares AutoInfo as text, not through IsAutoInfo, so "False" and "false" count as
            ' different.
            If Not (AutoInfo.Equals(.AutoInfo)) Then
                Equals = False
                Exit Function
            End If
            If Not (XYZoom.Equals(.XYZoom)) Then
                Equals = False
                Exit Function
            End If
        End With
        Equals = True
    End Function

    ''' <summary>
    ''' デフォルト値再設定関数
    ''' </summary>
    Public Sub SetDefault()
        myMagType = ""
        myAutoInfo = False
        ' Resets the existing CXYZoom rather than replacing it, so a caller holding that object
        ' sees the reset.
        myXYZoom.SetDefault()
    End Sub

    ''' <summary>
    ''' 自動設定有りプロパティ
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAutoInfo() As Boolean
        Get
            ' Converts the stored text with VB Boolean conversion; the setter stores "True" or
            ' "False".
            IsAutoInfo = CType(myAutoInfo, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myAutoInfo = Value
        End Set
    End Property

End Class
End Namespace
