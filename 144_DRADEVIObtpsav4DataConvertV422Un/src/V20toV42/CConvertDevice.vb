' Passes v2.0 device objects, or their device data, to the same-named converters reached by the
' full path DataConvertV42.UnityToUnity.V20toV42 and returns their v4.2 results. No field or state
' is kept, so the shared methods may be called in any order.
#Region " Option & Import "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

Namespace V20toV42
    ''' <summary>
    ''' [ClassName]CConvertDevice
    ''' [ClassOverview]Convert the Device class from v2.0 to v4.2
    ''' [Create Infomation]2009/06/08
    ''' </summary>
    Public Class CConvertDevice

#Region " Public common method "

        ''' <summary>
        ''' [ClassName]CConvertDevice
        ''' [MethodName]DeviceToV42
        ''' [OverView]Convert a deviceobject.
        ''' [Create Infomation]2009/06/08
        ''' </summary>
        Public Overloads Shared Function DeviceToV42(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV42.CDevice
            Dim _DeviceV42 As v4.DataObjectV42.CDevice
            '2009/06/12
            _DeviceV42 = DataConvertV42.UnityToUnity.V20toV42.CConvertDevice.DeviceToV42(_Device)
            Return _DeviceV42
        End Function

        '2009/06/12
        Public Shared Overloads Function DataDataToV42(ByVal source As v2.DataObject.Device.CDeviceData) As v4.DataObjectV42.Device.CDeviceData
            '20090607
            Return DataConvertV42.UnityToUnity.V20toV42.CConvertDevice.DataDataToV42(source)

        End Function

#End Region

    End Class

#Region " COMMON "
    Namespace Common
        Public Class CCommon

            Public Shared Overloads Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag
                Return Nothing
            End Function
        End Class

    End Namespace

#End Region

End Namespace
