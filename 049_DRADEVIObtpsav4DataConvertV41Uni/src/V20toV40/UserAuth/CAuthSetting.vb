' Upgrades user-authentication settings from the 2.0 data model to 4.0 by chaining three
' single-step converters: 2.0 to 2.3, then 2.3 to 3.0, then 3.0 to 4.0. Each method nests the
' calls so the innermost step runs first and its result becomes the source of the next. Only the
' caller's dest reaches the final step, while the 2.3 and 3.0 objects exist only inside one call.
Imports DataConvertV23=DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV40=DRADEVIO.bt.psa.v4.DataConvertV40
Imports DataConvertV41=DRADEVIO.bt.psa.v4.DataConvertV41
Imports DataObjectV20=DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV40=DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V20toV40.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' CAuthSettingデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のデータ</param>
        ''' <param name="dest">変換先のデータ(なしの時は新規作成)</param>
        ''' <returns>変換先のデータ</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting) As DataObjectV40.Device.UserAuth.CAuthSetting


            ' Both intermediate destinations start as Nothing on every call, so nothing from an
            ' earlier conversion is carried into this one.
            Dim V23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim V30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing


            ' The 2.3-to-3.0 step here comes from the DataConvertV41 library, not from
            ' DataConvertV30 as in the V20toV41 converters.
            Return DataConvertV41.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertItem( _
                            DataConvertV41.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem( _
                                        source, V23Dest), V30Dest), _
                            dest)
        End Function
        ''' <summary>
        ''' CActiveDirectoryDomainInfoのコレクションデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のコレクション</param>
        ''' <param name="dest">変換先のコレクション(なしの時は新規作成)</param>
        ''' <returns>変換先のデータ</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                            ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim V23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim V30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            ' Despite its name, this converts one domain-info object rather than a list, passing
            ' the 2.0 value through 2.3 and 3.0 before writing the 4.0 result to dest.
            Return DataConvertV41.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList( _
                            DataConvertV41.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList( _
                                        source, V23Dest), V30Dest), _
                            dest)
        End Function
    End Class
End Namespace
