Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' The card kinds' reading settings of a card-authenticating device, as bulk maintenance (004)
    ''' hands them to the card reader: the kinds always present, and the extra card kinds
    ''' (MIFARE E, HID iCLASS E, HID SEOS) only where the device gives them.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CCardAuthAttributeSetting
        Public Property FelicaPrivate() As New CFelicaPrivateAttribute
        Public Property HidIClass() As New CHidIClassAttribute
        Public Property LegicPid() As New CLegicPidAttribute
        Public Property MifarePid() As New CMifarePidAttribute
        Public Property MiFareE() As CMifareEAttribute
        Public Property HidIClassE() As CHidExtraAttribute
        Public Property HidiClassSeos() As CHidExtraAttribute
    End Class

    Public Class CFelicaPrivateAttribute
        Public Property LoadableDriverData() As String = ""
    End Class

    Public Class CHidIClassAttribute
        Public Property IdLength() As String = ""
    End Class

    Public Class CLegicPidAttribute
        Public Property IdStamp() As String = ""
        Public Property PidLength() As String = ""
    End Class

    Public Class CMifarePidAttribute
        Public Property MifareKey1() As String = ""
        Public Property MifareKey2() As String = ""
        Public Property KeyNo() As String = ""
        Public Property BlockNo() As String = ""
    End Class

    Public Class CMifareEAttribute
        Inherits CMifarePidAttribute
        Public Property IdFormat() As String = ""
        Public Property Offset() As String = ""
        Public Property Length() As String = ""
    End Class

    Public Class CHidExtraAttribute
        Public Property IdExtensionFlag() As String = ""
        Public Property IdFormat() As String = ""
        Public Property PacsLengthBit() As String = ""
        Public Property SliceOffsetBit() As String = ""
        Public Property SliceLengthBit() As String = ""
    End Class
End Namespace
