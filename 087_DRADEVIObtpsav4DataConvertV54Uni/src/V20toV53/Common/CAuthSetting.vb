' Converts v2 user-authentication settings to the V53 model by running them through three stage
' converters in turn: V20toV23, then V23toV30, then V30toV53. Each stage takes the previous
' stage's result, and the innermost call runs first. The two intermediate stages are given Nothing
' as their destination. Only the final stage receives the caller's dest, and the monochrome flag
' where there is one.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Namespace V20toV53.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
        End Function
    End Class
End Namespace

Namespace V20toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' IsMonochrome is handed only to the V30toV53 stage, so the earlier stages cannot depend
        ''' on it. Whatever the final stage returns is passed back unchanged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrome As Boolean _
                                           ) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
            Return v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem( _
                                       source, Nothing _
                                     ), _
                                     Nothing _
                                   ), _
                                    dest, _
                                    IsMonochrome _
                   )
        End Function

        ''' <summary>
        ''' This is the same three-stage chain for the domain info, with no monochrome flag at any
        ''' stage. dest again reaches only the last converter.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList( _
                                       source, Nothing _
                                     ), _
                                      Nothing _
                                     ), _
                                    dest _
                    )
        End Function
    End Class
End Namespace
