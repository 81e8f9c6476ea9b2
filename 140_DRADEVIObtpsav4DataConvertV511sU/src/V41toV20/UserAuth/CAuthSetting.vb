' Converts V41 authentication settings and Active Directory domain info to the V2 form. Both calls
' are forwarded unchanged to the same-named class in the DataConvertV41 library.
Imports CV2 = DRADEVIO.bt.psa.v2.DataObject
Imports CV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DV2 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DV41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports D41AuthSetting = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports D41Para = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Namespace V41toV20.UserAuth

    Public Class CAuthSetting


        ''' <summary>
        ''' Item 単体を v4 v1 にかえる
        ''' </summary>
        ''' <param name="source">旧Item</param>
        ''' <param name="dest">新Item</param>
        ''' <returns>新Item</returns>
        Public Shared Function ConvertItem(ByVal source As D41AuthSetting.CAuthSetting _
                                        , ByRef dest As DV2.UserAuth.CAuthSetting) As DV2.UserAuth.CAuthSetting

            ' dest is ByRef, so a replacement assigned by the callee reaches the caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Takes one domain-info object and returns its V2 counterpart from the delegated call.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As D41Para.CActiveDirectoryDomainInfo) As DV2.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.UserAuth.CAuthSetting.ConvertList(source)

        End Function


    End Class

End Namespace
