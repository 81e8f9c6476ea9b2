' Converts version 3.0 user-authentication data down to version 2.0 in two stages. Each method
' first runs the matching V30-to-V23 converter into a fresh intermediate, then passes that V23
' result to the V23-to-V20 converter of the same name. No mapping happens in this class. Field
' rules, null handling and return values all come from those two converters, so a change in either
' stage changes what these methods return.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V30toV20.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection) As DataObjectV20.Device.UserAuth.CUserInfoCollection
            Dim _srcBuff As DataObjectV23.Device.UserAuth.CUserInfoCollection

            ' Stage one builds a whole new V23 collection from sourceList, and the V20 collection
            ' is then built from that intermediate.
            _srcBuff = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(_srcBuff)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV20.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim _destBuff As DataObjectV23.Device.UserAuth.CUserInfoCollection

            ' All of sourceList is converted to V23 before the move. intStartIndex and the
            ' returned count therefore apply only inside the V23-to-V20 MoveCollection, which is
            ' the step that writes into destList.
            _destBuff = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(_destBuff, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV20.Device.UserAuth.CUserInfo) As DataObjectV20.Device.UserAuth.CUserInfo
            Dim _srcBuff As DataObjectV23.Device.UserAuth.CUserInfo


            ' Passing Nothing as the V23 target makes stage one create the intermediate; dest
            ' reaches only stage two.
            _srcBuff = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(_srcBuff, dest)
        End Function


        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV20.Device.UserAuth.Parameter.CAuthUserSetting
            Dim _srcBuff As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            ' The authentication settings follow the same two-stage route. dest is passed on
            ' ByRef, so whether the caller's variable gets replaced depends on the V23-to-V20
            ' step.
            _srcBuff = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(_srcBuff, dest)
        End Function

        ''' <summary>
        ''' Counters go the same way: stage one builds a fresh V23 counter, which is then handed,
        ''' together with dest, to the V23-to-V20 converter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter
            Dim _srcBuff As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            _srcBuff = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(_srcBuff, dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter
            Dim _srcBuff As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            _srcBuff = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(_srcBuff, dest)
        End Function
    End Class
End Namespace
