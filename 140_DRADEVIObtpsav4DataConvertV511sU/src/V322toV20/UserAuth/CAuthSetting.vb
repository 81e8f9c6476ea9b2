' Forwards authentication setting conversions from the V322 user-auth objects to the v2 ones,
' delegating unchanged to DataConvertV322's UnityToUnity.V322toV20.UserAuth.CAuthSetting.
Namespace V322toV20.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting _
                                        , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting _
                                        ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Converts one CActiveDirectoryDomainInfo object; no destination is passed in, so the
        ''' delegated method's return value is the result.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth.CAuthSetting.ConvertList(source)

        End Function


    End Class

End Namespace
