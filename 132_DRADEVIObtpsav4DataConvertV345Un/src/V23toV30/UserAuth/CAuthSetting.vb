Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Namespace V23toV30.UserAuth


    ''' <summary>
    ''' ConverterV30 "V2.3-V3.0 User Authentication Setting"
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' [Static Method] Converter "Convert ItemProperty Member Object"
        ''' </summary>
        ''' <param name="source">Source Unity</param>
        ''' <param name="dest">Destination Unity</param>
        ''' <returns>Destination Unity</returns>
        ''' <remarks>
        ''' The old version is "Device.UserAuth.CAuthSetting"
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DataObjectV30.Device.UserAuth.CAuthSetting) _
                                           As DataObjectV30.Device.UserAuth.CAuthSetting

            ' This class adds no logic of its own. The V2.3 to V3.0 mapping is in the
            ' DataConvertV30 converter, so field mapping changes belong there. This signature has
            ' to keep matching that converter's.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' [Static Method] Converter"Convert ListProperty Member Object"
        ''' </summary>
        ''' <param name="source">Source Unity</param>
        ''' <param name="dest">Destination Unity</param>
        ''' <returns>Destination Unity</returns>
        ''' <remarks>
        ''' The old version is "Device.UserAuth.Parameter.CActiveDirectoryDomainInfo"
        ''' </remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           , ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' This passes the Active Directory domain entry straight through to the V3.0
            ' converter. Callers should keep the returned object rather than relying only on dest.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)
        End Function
    End Class
End Namespace
