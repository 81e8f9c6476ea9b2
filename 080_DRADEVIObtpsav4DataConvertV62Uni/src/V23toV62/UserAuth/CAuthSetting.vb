' Converts user-authentication settings and Active Directory domain information from V23 to V62.
' Both methods run the V23-to-V30 converter with no destination, then the V30-to-V62 converter
' with the caller's ByRef destination. No state is kept between calls.
Imports System
Namespace V23toV62.UserAuth
    '/*----------------------------------------------------------------------------*/
    '/* CAuthSetting                                                               */
    '/*                                                               .NET 2010/12/7*/
    '/*  変 更  履 歴                                                              */
    '/*   2010/12/07   ObjectVersionの予約語を削除                                */
    '/*----------------------------------------------------------------------------*/
    Public Class CAuthSetting
        ''' <summary>
        ''' IsMonochrom is not used by the V23-to-V30 step; it reaches only the V30-to-V62
        ''' converter, which may therefore give a different result for the same source.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting,
                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting,
                             ByVal IsMonochrom As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting

            Dim _v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting

            _v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV62.UserAuth.CAuthSetting.ConvertItem(_v30, dest, IsMonochrom)

        End Function


        ''' <summary>
        ''' Despite the name, it converts a single CActiveDirectoryDomainInfo object. dest reaches
        ''' only the second stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,
                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim _v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The V30 stage is given Nothing as its destination, so the caller's dest is never
            ' passed to it.
            _v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV62.UserAuth.CAuthSetting.ConvertList(_v30, dest)

        End Function

    End Class

End Namespace
