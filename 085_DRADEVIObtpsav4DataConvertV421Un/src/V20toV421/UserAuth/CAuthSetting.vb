' Converts V2 authentication settings and the Active Directory domain info parameter to V4.2.1.
' Data goes through the V2.3 and V3.0 converters and then the V4.2.1 converter. Both methods pass
' Nothing as the destination to the intermediate stages and give only the final stage the caller's
' ByRef dest.
Option Strict On

Imports V4DataObjectV421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V2DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23


Imports V3DataObject = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V20toV421.UserAuth
    ''' <summary>
    ''' V2のCAuthSetting構造体をV4.2.1へ変換します
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As V2DataObject.Device.UserAuth.CAuthSetting, _
                                     ByRef dest As V4DataObjectV421.Device.UserAuth.CAuthSetting) _
                                     As V4DataObjectV421.Device.UserAuth.CAuthSetting

            Dim v2Obj As V2DataObject.Device.UserAuth.CAuthSetting = source
            Dim v3Obj As V3DataObject.Device.UserAuth.CAuthSetting
            ' V20toV23 runs first, and its output is the input to V23toV30.
            v3Obj = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(v2Obj, Nothing), Nothing)
            Return V30toV421.UserAuth.CAuthSetting.ConvertItem(v3Obj, dest)

        End Function


        Public Shared Function ConvertList(ByVal source As V2DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                     ByRef dest As V4DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                     ) As V4DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim v2Obj As V2DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim v3Obj As V3DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Although named ConvertList, this method takes and returns a single
            ' CActiveDirectoryDomainInfo object with a ByRef destination. It follows the same
            ' chain as ConvertItem.
            v3Obj = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(v2Obj, Nothing), Nothing)

            ' The final stage is reached through its full DataConvertV421.UnityToUnity.V30toV421
            ' path. Its result is returned unchanged, and a rebinding of dest it makes reaches the
            ' caller.
            Return DataConvertV421.UnityToUnity.V30toV421.UserAuth.CAuthSetting.ConvertList(v3Obj, dest)

        End Function


    End Class

End Namespace
