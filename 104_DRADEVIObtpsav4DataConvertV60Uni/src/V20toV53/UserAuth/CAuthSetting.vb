' Converts V2.0 user-authentication settings and Active Directory domain info to V5.3 by chaining
' existing converters: V2.0 to V2.3, V2.3 to V3.0, then V3.0 to V5.3. Only the last stage sees the
' caller's working destination. The two earlier stages are given Nothing as their destination in
' every call here.
Option Explicit On
Option Strict On

Imports DRADEVIO.BT.PSA.v4

Namespace V20toV53.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As BT.PSA.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As BT.PSA.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                            ByVal IsMonochrome As Boolean) As BT.PSA.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.UserAuth.CAuthSetting

            ' The inner call runs first, and its V2.3 result feeds the V2.3-to-V3.0 step, so
            ' v3_data is the source carried up to V3.0.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)

            ' IsMonochrome reaches only this final stage; the earlier stages receive no such flag.
            Return DataConvertV60.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(v3_data, dest, IsMonochrome)
        End Function


        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V5.3.
        ''' </summary>
        ''' <param name="source">Source data.</param>
        ''' <param name="dest">Working Destination data.</param>
        ''' <returns>Destination data.</returns>
        Public Shared Function ConvertList(ByVal source As BT.PSA.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                            ByRef dest As BT.PSA.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                         As BT.PSA.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Same three-stage chain as ConvertItem, but no monochrome flag is passed at any
            ' stage.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing)

            Return DataConvertV60.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(v3_data, dest)
        End Function
    End Class
End Namespace
