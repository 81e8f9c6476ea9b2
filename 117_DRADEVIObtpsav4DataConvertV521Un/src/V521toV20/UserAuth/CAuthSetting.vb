' Converts authentication settings and the Active Directory domain list from the 5.2.1 model to
' the 2.0 model. Each is passed through the 5.2.1 to 3.0, 3.0 to 2.3 and 2.3 to 2.0 converters in
' turn, and every stage consumes the output of the one before.
Option Strict On
Imports D30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports PV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports PV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V521toV20.UserAuth
    ''' <summary>
    ''' Holds only shared methods and no fields, so calls can be made in any order.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' convert CAuthSetting from V5.2.1 to V2.0
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV521.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v2.DataObject.Device.UserAuth.CAuthSetting
            ' This is still Nothing when handed to the 3.0 to 2.3 stage, so that stage has no
            ' target to fill and its return value alone carries the data on. IsNeedTrack is used
            ' only by the first stage.
            Dim item23 As DV23.CAuthSetting = Nothing

            '' 5.2.1 -> 3.0 
            Dim item30 As D30.CAuthSetting = bt.psa.v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)

            '' 3.0 -> 2.3
            item23 = bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(item30, item23)

            '' 2.3 -> 2.0 
            Dim item20 As DV20.CAuthSetting = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(item23, dest)

            ' dest goes to the last stage untouched and is never checked or created in this
            ' method. What happens when it is Nothing is therefore decided by the 2.3 to 2.0
            ' converter.
            Return item20
        End Function

        ''' <summary>
        ''' convert List Active Directory Domains from V5.2.1 to V2.0
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ''  5.2.1 -> 3.0
            Dim ItemV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CAuthSetting.ConvertList(source)
            ''  3.0 -> 2.3
            Dim ItemV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(ItemV30)

            ''  2.3 -> 2.0
            Dim ItemV20 As PV20.CActiveDirectoryDomainInfo = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(ItemV23)

            '' return converted obj.
            Return ItemV20

        End Function
    End Class
End Namespace
