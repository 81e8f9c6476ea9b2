' Converts V5.0 user records, user-auth settings, and type and size counters into V2.0 objects by
' running each through the V50toV30, V30toV23 and V23toV20 converters in that order. The
' application option object is needed only where users or user settings are converted, and it goes
' only to the first stage. The caller's destination, collection or start index goes only to the
' last stage. The two earlier stages receive Nothing or the previous stage's result as their
' target.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Namespace V50toV20.UserAuth
    ''' <summary>Change from V5.0 to V2.0</summary>
    ''' <remarks>Add 2009/05/06</remarks>
    Public Class CUser

        ''' <summary>Convert List From V5.0 to V2.0</summary>
        ''' <param name="sourceList">V5.0</param>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection

            ' oAppOption affects only the V50toV30 step; the V30toV23 and V23toV20 steps take just
            ' the collection.
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Dim dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(v23)
            Return dest
        End Function

        ''' <summary>Convert List From V5.0 to V2.0</summary>
        ''' <param name="sourceList">V5.0</param>
        ''' <param name="destList">V2.0</param>
        ''' <param name="intStartIndex">Index</param>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As CAppOption) As Integer

            ' The whole source list is converted before intStartIndex is used, and only the final
            ' V23toV20 stage receives the index.
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            ' The result comes back unchanged from the V23toV20 MoveCollection; because destList
            ' is ByRef, that call can also swap the caller's collection reference.
            Dim result As Integer = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(v23, destList, intStartIndex)

            Return result

        End Function

        ''' <summary>Convert Item From V5.0 to V2.0</summary>
        ''' <param name="source">V5.0</param>
        ''' <param name="dest">V2.0</param>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV50.Device.UserAuth.CUserInfo, _
            ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
            ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

            ' The V50toV30 stage receives Nothing as its destination plus oAppOption, and its V3.0
            ' result feeds the V30toV23 stage, which also receives Nothing.
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = V30toV23.UserAuth.CUser.ConvertItem(V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)

            ' Because dest is ByVal, the caller sees only changes made to the object itself in the
            ' final stage; a replaced reference comes back only through the return value.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(v23, dest)

        End Function

        ''' <summary>Convert Item From V5.0 to V2.0</summary>
        ''' <param name="source">V5.0</param>
        ''' <param name="dest">V2.0</param>
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal oAppOption As CAppOption _
        ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            Dim v5 As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim v2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' As in the other single-object conversions, the first stage gets no destination, and
            ' oAppOption is the only extra input the chain uses.
            Dim v3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V50toV30.UserAuth.CUser.ConvertAuthUserSetting(v5, Nothing, oAppOption)
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' v23 is Nothing and serves only as the destination argument; the converted V2.3
            ' setting is kept in v2 for the last stage.
            v2 = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v3, v23)

            ' The caller's dest is offered only here, after both earlier conversions have
            ' finished.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(v2, dest)

        End Function


        ''' <summary>Convert Item From V5.0 to V2.0</summary>
        ''' <param name="source">V5.0</param>
        ''' <param name="dest">V2.0</param>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim v5 As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter = source
            Dim v2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Type counters here go through CUser's converters rather than CTrack's, although the
            ' pattern and signatures match those in CTrack.
            Dim v3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V50toV30.UserAuth.CUser.ConvertTypeCounter(v5, Nothing)
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            v2 = V30toV23.UserAuth.CUser.ConvertTypeCounter(v3, v23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(v2, dest)
        End Function


        ''' <summary>Convert Item From V5.0 to V2.0</summary>
        ''' <param name="source">V5.0</param>
        ''' <param name="dest">V2.0</param>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim v5 As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter = source
            Dim v2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Size counters take the same three steps, with no oAppOption involved.
            Dim v3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V50toV30.UserAuth.CUser.ConvertSizeCounter(v5, Nothing)
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            v2 = V30toV23.UserAuth.CUser.ConvertSizeCounter(v3, v23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(v2, dest)
        End Function

    End Class
End Namespace
