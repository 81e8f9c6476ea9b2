' Groups watermark settings: three text fields for enable, type and density, plus a nested
' CPositionAdjust object. Copy duplicates the text fields and asks the nested object for its own
' copy. Equals compares the three strings before handing over to the nested object's Equals. There
' is no SetDefault in this class.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType("Watermark")> _
Public Class CWatermark

#Region " Field "

    ''XmlElementは順序で指定できない(属性は指定可能)

    ''' <summary>有効設定</summary>
    Private myEnable As String = ""  'String(v4.DataObjectV70.Device.Address.Parameter.CWatermark.xsd)
    ''' <summary>種類</summary>
    Private myType As String = ""  'String(v4.DataObjectV70.Device.Address.Parameter.CWatermark.xsd)
    ''' <summary>濃度</summary>
    Private myDensity As String = ""  'String(v4.DataObjectV70.Device.Address.Parameter.CWatermark.xsd)
    ''' <summary>位置調整</summary>
    Private myPositionAdjust As New CPositionAdjust

#End Region

#Region " Access Info "

    ''' <summary>有効設定</summary>
    Public Property Enable() As String
        Get
            Enable = myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property
    ''' <summary>種類</summary>
    Public Property Type() As String
        Get
            Type = myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property
    ''' <summary>濃度</summary>
    Public Property Density() As String
        Get
            Density = myDensity
        End Get
        Set(ByVal Value As String)
            myDensity = Value
        End Set
    End Property
    ''' <summary>位置調整</summary>
    Public Property PositionAdjust() As CPositionAdjust
        Get
            PositionAdjust = myPositionAdjust
        End Get
        Set(ByVal Value As CPositionAdjust)
            myPositionAdjust = Value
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
    Public Function Copy() As CWatermark
        Copy = New CWatermark
        Copy.Enable = Enable
        Copy.Type = Type
        Copy.Density = Density
        ' The nested object is copied rather than shared, so changing the copy's position
        ' adjustment leaves this instance unchanged. If PositionAdjust was set to Nothing, this
        ' call throws.
        Copy.PositionAdjust = PositionAdjust.Copy()
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>True:等価 / False:不等価</returns>
    Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean
        With objInfo
            ' The checks stop at the first difference. The strings are compared ordinally and
            ' case-sensitively, and a Nothing argument throws NullReferenceException.
            If Me.Enable.Equals(.Enable) = False Then Return False       '有効設定
            If Me.Type.Equals(.Type) = False Then Return False       '種類
            If Me.Density.Equals(.Density) = False Then Return False       '濃度
            ' The nested comparison is reached only when all three strings already match.
            If Me.PositionAdjust.Equals(.PositionAdjust) = False Then Return False       '位置調整
        End With
        Return True
    End Function

#End Region

End Class
End Namespace
