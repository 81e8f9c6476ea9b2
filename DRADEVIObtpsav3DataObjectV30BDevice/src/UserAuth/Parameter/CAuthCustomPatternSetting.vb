Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' A device's custom-pattern setting: whether each user has a pattern of their own (On/Off),
    ''' and which of the device's custom copy patterns 1 to 3 are on.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CAuthCustomPatternSetting
        Public Property EveryUserPattern() As String
        Public Property CopyCustomPattern() As New CDeviceCustomPatterns
        Public Property ScanCustomPattern() As New CDeviceCustomPatterns

        <XmlIgnore()> _
        Public Property IsEveryUserPatternEnable() As Boolean
            Get
                Return EveryUserPattern = "On"
            End Get
            Set(ByVal value As Boolean)
                EveryUserPattern = If(value, "On", "Off")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The device's custom patterns 1 to 3 of one function.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CDeviceCustomPatterns
        Public Property Custom1() As New CUserCustomPattern
        Public Property Custom2() As New CUserCustomPattern
        Public Property Custom3() As New CUserCustomPattern
    End Class
End Namespace
