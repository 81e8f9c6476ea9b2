Imports V3030 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V2020 = DRADEVIO.bt.psa.v2.DataObject
Imports V3130 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Namespace V20toV30.UserAuth

''' <summary>
''' Converts user authentication settings from V2.0 to V3.0 through V2.3, passing Nothing as the
''' V2.3 target so no earlier intermediate object is reused. ConvertList takes and returns a single
''' CActiveDirectoryDomainInfo object, not a collection. In both methods the ByRef dest is handed
''' only to the V2.3-to-V3.0 hop, which decides whether it is filled or a new object is created.
''' </summary>
Public Class CAuthSetting
    ''' <summary>
    ''' Convert op UserAuth and return to dest <br/>
    ''' </summary>
    ''' <param name="source">Source of UserAuth property</param>
    ''' <param name="dest">Destination op UserAuth</param>
    ''' <returns>return dest value when dest is not nothing, if dest is nothing create new object </returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V2020.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As V30.Device.UserAuth.CAuthSetting) As V30.Device.UserAuth.CAuthSetting
        '------Create V23 object
        Dim _v23Device As V23.Device.UserAuth.CAuthSetting = Nothing
        '------Convert from v2.0 to V23
        _v23Device = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, _v23Device)
        '------ Convert V23 to V30 and return
        Return DataConvertV31.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(_v23Device, dest)
    End Function

    ''' <summary>
    ''' Convert list item from v20 object to v3 object <br/>
    ''' </summary>
    ''' <param name="source">List source </param>
    ''' <param name="dest">List destination</param>
    ''' <returns>dest value if dest wasnt nothing, else create new object when dest is nothing</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As V2020.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        '----- Create V23 object
        Dim _v23Device As V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        '----- Convert V20 to V23 object
        _v23Device = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, _v23Device)
        '----- Convert CActiveDirectory V23 object to V3
        Return DataConvertV31.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(_v23Device, dest)
    End Function
End Class
End Namespace
