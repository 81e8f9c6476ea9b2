Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Namespace V23toV322.UserAuth


    ''' <summary>
    ''' ConverterV2.3
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' [Static Method] Converter "Convert ItemProperty Member Object"
        ''' </summary>
        ''' <param name="source">Source Unity</param>
        ''' <param name="dest">Destination Unity</param>
        ''' <returns>Destination Unity</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV322.Device.UserAuth.CAuthSetting) As DataObjectV322.Device.UserAuth.CAuthSetting

            Dim iu As DataObjectV322.Device.UserAuth.CAuthSetting
            Dim iuv322 As DataObjectV40.Device.UserAuth.CAuthSetting
            ' Passing Nothing as the destination means the intermediate V4.0 settings object comes
            ' only from this stage's return value, not from any caller object.
            iuv322 = DataConvertV345.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            ' Only this second stage sees dest, and its return value is what the caller gets back.
            iu = DataConvertV345.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertItem(iuv322, dest)
            Return iu

        End Function

        ''' <summary>
        ''' [Static Method] Converter"Convert ListProperty Member Object"
        ''' </summary>
        ''' <param name="source">Source Unity</param>
        ''' <param name="dest">Destination Unity</param>
        ''' <returns>Destination Unity</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim iu As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim iuv322 As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Domain information uses the same two steps as ConvertItem, with Nothing for the V4.0
            ' stage and dest only for the V40toV322 stage.
            iuv322 = DataConvertV345.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            iu = DataConvertV345.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertList(iuv322, dest)
            Return iu

        End Function

    End Class
End Namespace
