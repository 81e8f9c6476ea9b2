' Converts v2 user-auth settings to their v30 form by chaining two existing converters. The
' v2-to-v23 step runs first with Nothing as its second argument, and its result feeds the
' v23-to-v30 step. The methods keep no state.
Option Strict Off
Option Explicit On

Namespace V20toV30.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' The caller's dest goes only to the v23-to-v30 step, and that step's return value is
        ''' returned unchanged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ''クラス変換
            Return DataConvertV71.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Despite the name, this takes and returns one domain-info object rather than a
        ''' collection. It uses the same two-step chain as ConvertItem.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ''クラス変換
            Return DataConvertV71.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
        End Function

    End Class

End Namespace
