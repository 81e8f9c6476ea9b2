' Holds zoom settings: a magnification type, an auto-detect flag kept as text, and a nested
' CXYZoom with the X and Y factors. The flag is serialized under the element name Auto and is also
' exposed as the Boolean IsAutoInfo, which is hidden from XML and converts with CBool. Copy,
' Equals and SetDefault each pass on to the nested CXYZoom's own Copy, Equals and SetDefault.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType("Zoom")> _
Public Class CZoom

#Region " Field "

    ''XmlElementは順序で指定できない(属性は指定可能)

    ''' <summary>拡大タイプ</summary>
    Private myMagType As String = ""      'String(v4.DataObjectV70.Device.Address.Parameter.CZoom.xsd)
    ''' <summary>オリジナルサイズ自動検知</summary>
    Private myAutoInfo As String = False      'String(v4.DataObjectV70.Device.Address.Parameter.CZoom.xsd)
    ''' <summary>ZoomType(0:http://www.w3.org/2001/XMLSchema:Double)サイズ</summary>
    Private myXYZoom As New CXYZoom

#End Region

#Region " Access Info "

    ''' <summary>拡大タイプ</summary>
    Public Property MagType() As String
        Get
            MagType = myMagType
        End Get
        Set(ByVal Value As String)
            myMagType = Value
        End Set
    End Property
    ''' <summary>オリジナルサイズ自動検知</summary>
    <System.Xml.Serialization.XmlElement(ElementName:="Auto")> _
    Public Property AutoInfo() As String
        Get
            AutoInfo = myAutoInfo
        End Get
        Set(ByVal Value As String)
            myAutoInfo = Value
        End Set
    End Property
    ''' <summary>ZoomType(0:http://www.w3.org/2001/XMLSchema:Double)サイズ</summary>
    Public Property XYZoom() As CXYZoom
        Get
            XYZoom = myXYZoom
        End Get
        Set(ByVal Value As CXYZoom)
            myXYZoom = Value
        End Set
    End Property

#End Region

#Region " Constructor "

    Public Sub New()

    End Sub

#End Region

#Region " Copy Equals "

    ''' <summary>
    ''' コピーを返します。
    ''' </summary>
    ''' <returns>コピー</returns>
    Public Function Copy() As CZoom
        Copy = New CZoom
        Copy.MagType = MagType
        Copy.AutoInfo = AutoInfo
        ' The nested factors are copied, not shared, so editing one object's XYZoom leaves the
        ' other unchanged.
        Copy.XYZoom = XYZoom.Copy()
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>True:等価 / False:不等価</returns>
    Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean
        With objInfo
            If Me.MagType.Equals(.MagType) = False Then Return False       '拡大タイプ
            ' The flag is compared as raw text here, so "False" and "false" differ even though
            ' IsAutoInfo gives the same result for both.
            If Me.AutoInfo.Equals(.AutoInfo) = False Then Return False       'オリジナルサイズ自動検知
            If Me.XYZoom.Equals(.XYZoom) = False Then Return False       'サイズ
        End With
        Return True
    End Function

#End Region

#Region " SetDefault "

    ''' <summary>
    ''' DefaultSetting
    ''' </summary>
    Public Sub SetDefault()
        myMagType = ""       '拡大タイプ
        myAutoInfo = False       'オリジナルサイズ自動検知
        ' Resets the existing nested object in place instead of replacing it, so any other holder
        ' of the same CXYZoom reference also sees its factors go back to "1".
        myXYZoom.SetDefault()       'サイズ
    End Sub

#End Region

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAutoInfo() As Boolean
        Get
            ' CBool accepts "True" or "False" in any case, as well as numeric text; other text
            ' throws InvalidCastException. The setter stores the Boolean as "True" or "False".
            Return CBool(myAutoInfo)
        End Get
        Set(ByVal value As Boolean)
            myAutoInfo = value
        End Set
    End Property

End Class
End Namespace
