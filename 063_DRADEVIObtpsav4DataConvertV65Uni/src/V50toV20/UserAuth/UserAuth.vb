' Converts user-authentication data from the v5.0 object model down to the v2.0 model by chaining
' three converters: v5.0 to v3.0 and v3.0 to v2.3 from DataConvertV65, then v2.3 to v2.0 from
' DataConvertV23. Every method runs the stages in that order, and each stage's output is the next
' stage's input, so a type change in any stage must be mirrored in the intermediate variables
' declared here. Intermediate objects start as Nothing or are passed as Nothing, so only the last
' stage ever sees the caller's dest. CAuthSetting covers the settings object and the domain info,
' CTrack the track records and their counters, and CUser the user records, where a CAppOption is
' passed to the first stage only.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth

Namespace V50toV20.UserAuth
    ''' <summary>
    ''' Converts the authentication settings block; none of its methods keeps any state between
    ''' calls.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' IsNeedTrack is passed only to the v5.0-to-v3.0 stage, because the later stages take no
        ''' such flag. dest is ByRef and goes on to the final stage, so that stage may also replace
        ''' the caller's variable; the returned object is whatever that stage returns.
        ''' </summary>
        Public Shared Function ConvertItem _
                (ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObject.Device.UserAuth.CAuthSetting

            Dim V2Setting As DataObjectV23.Device.UserAuth.CAuthSetting
            Dim V3Setting As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' Starting from Nothing lets the first stage supply its own v3.0 object, and its
            ' return value, not the ByRef variable, is what feeds the next stage.
            V3Setting = DataConvertV65.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertItem(source, V3Setting, IsNeedTrack)

            Dim V23Setting As DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            ' The result is taken from the return value into V2Setting, while V23Setting is only
            ' the Nothing passed as this stage's dest argument.
            V2Setting = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(V3Setting, V23Setting)

            ' Only this last stage receives the caller's dest, so the caller's object reaches no
            ' earlier stage.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(V2Setting, dest)

        End Function

        ''' <summary>
        ''' Converts a single Active Directory domain info object, not a collection, by nesting the
        ''' first two stages inline: the inner v5.0-to-v3.0 call runs first and its result goes
        ''' straight into the v3.0-to-v2.3 conversion.
        ''' </summary>
        Public Shared Function ConvertList _
        ( _
        ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            dest = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DataConvertV65.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertList(source))
            ' No dest is supplied, so the v2.0 object returned is whatever the final stage returns
            ' from the v2.3 object alone.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(dest)

        End Function

    End Class

    ''' <summary>
    ''' Converts track records, whole collections of them, and their setting and counter objects
    ''' through the same three stages.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Builds a v2.0 collection from the whole source collection, with each stage's
        ''' CreateCollection result becoming the next stage's input. The v2.3 collection in dest is
        ''' therefore complete before the final stage runs.
        ''' </summary>
        Public Shared Function CreateCollection _
        ( _
        ByVal sourceList As CTrackInfoCollection _
        ) As DataObject.Device.UserAuth.CTrackInfoCollection

            Dim dest As DataObjectV23.Device.UserAuth.CTrackInfoCollection

            dest = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV65.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(dest)

        End Function

        ''' <summary>
        ''' Converts the whole source list to a v2.3 collection first. It then leaves the placement
        ''' into destList, starting at intStartIndex, to the v2.3-to-v2.0 MoveCollection and returns
        ''' that stage's Integer result unchanged, so the start index is never used on the v5.0
        ''' side.
        ''' </summary>
        Public Shared Function MoveCollection _
        ( _
        ByVal sourceList As CTrackInfoCollection, _
        ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer _
        ) As Integer

            Dim src As DataObjectV23.Device.UserAuth.CTrackInfoCollection
            src = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV65.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(src, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Unlike the settings converters, dest is ByVal here, so the caller's variable is not
        ''' replaced. Both intermediate stages get Nothing as their dest, and the caller's object
        ''' goes only to the last stage.
        ''' </summary>
        Public Shared Function ConvertItem _
        ( _
              ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo _
            , ByVal dest As DataObject.Device.UserAuth.CTrackInfo _
        ) As DataObject.Device.UserAuth.CTrackInfo

            Dim TempV23 As DataObjectV23.Device.UserAuth.CTrackInfo
            TempV23 = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DataConvertV65.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(TempV23, dest)

        End Function

        ''' <summary>
        ''' Runs the track settings through the three stages in order, holding each stage's result
        ''' in a variable typed for that version. The two counter converters below repeat the same
        ''' pattern.
        ''' </summary>
        Public Shared Function ConvertTrackSetting _
        ( _
              ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting _
            , ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting _
        ) As DataObject.Device.UserAuth.Parameter.CTrackSetting

            ' Ver5.0 オブジェクト保持変数
            Dim v50dest As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
            ' v50dest just receives source, and it is what the first stage converts.
            v50dest = source

            ' Ver3.0 オブジェクト保持変数
            Dim v30dest As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' Ver50   ->   Ver3.0にコンバート
            v30dest = DataConvertV65.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTrackSetting(v50dest, v30dest)

            ' Passed as Nothing, so the v3.0-to-v2.3 stage is not given any existing object.
            Dim v23dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' Ver3.0   ->   Ver2.0にコンバート
            v23dest = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(v30dest, v23dest)

            ' The caller's ByRef dest is used only at this last step.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(v23dest, dest)

        End Function

        ''' <summary>
        ''' Converts the per-type counter through the CTrack converter of each stage. CUser has a
        ''' method with the same signature that calls the CUser converters of each stage instead.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' Ver5.0 オブジェクト保持変数
            Dim v50dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            v50dest = source

            ' Ver3.0 オブジェクト保持変数
            Dim v30dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Ver50 -> Ver3.0にコンバート
            v30dest = DataConvertV65.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTypeCounter(v50dest, v30dest)

            Dim v23dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Ver3.0   ->   Ver2.0にコンバート
            v23dest = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(v30dest, v23dest)

            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(v23dest, dest)

        End Function

        ''' <summary>
        ''' Runs the same three-stage chain as ConvertTypeCounter, for the size counter, through the
        ''' CTrack converters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
        ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' Ver5.0 オブジェクト保持変数
            Dim v50dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            v50dest = source

            ' Ver3.0 オブジェクト保持変数
            Dim v30dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Ver50 -> Ver3.0にコンバート
            v30dest = DataConvertV65.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertSizeCounter(v50dest, v30dest)

            Dim v23dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Ver3.0   ->   Ver2.0にコンバート
            v23dest = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(v30dest, v23dest)

            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(v23dest, dest)

        End Function

    End Class

    ''' <summary>
    ''' Converts user records and their settings. Every method here that takes a CAppOption hands it
    ''' only to the v5.0-to-v3.0 stage.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Builds the whole v2.3 user collection first, with the inner v5.0-to-v3.0 call being the
        ''' one that reads oAppOption. It then converts that collection into the returned v2.0
        ''' collection.
        ''' </summary>
        Public Shared Function CreateCollection _
        ( _
        ByVal sourceList As CUserInfoCollection, _
        ByVal oAppOption As CAppOption _
        ) As DataObject.Device.UserAuth.CUserInfoCollection

            Dim dest As DataObjectV23.Device.UserAuth.CUserInfoCollection

            dest = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV65.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(dest)

        End Function

        ''' <summary>
        ''' Works like CTrack.MoveCollection: the full source list is converted to v2.3 up front.
        ''' The v2.3-to-v2.0 stage then places it into destList from intStartIndex, and its Integer
        ''' result is returned as it is.
        ''' </summary>
        Public Shared Function MoveCollection _
        ( _
        ByVal sourceList As CUserInfoCollection, _
        ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer, _
        ByVal oAppOption As CAppOption _
        ) As Integer

            Dim src As DataObjectV23.Device.UserAuth.CUserInfoCollection
            src = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DataConvertV65.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(src, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Both intermediate stages start from Nothing, and oAppOption reaches only the first one.
        ''' dest is ByVal, so only its object, not the caller's variable, goes to the final stage.
        ''' </summary>
        Public Shared Function ConvertItem _
        ( _
              ByVal source As DataObjectV50.Device.UserAuth.CUserInfo _
            , ByVal dest As DataObject.Device.UserAuth.CUserInfo _
            , ByVal oAppOption As CAppOption _
        ) As DataObject.Device.UserAuth.CUserInfo

            Dim TempV23 As DataObjectV23.Device.UserAuth.CUserInfo
            TempV23 = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(DataConvertV65.UnityToUnity.V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)

            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(TempV23, dest)

        End Function

        ''' <summary>
        ''' Converts the user authentication setting. oAppOption goes to the v5.0-to-v3.0 stage
        ''' only, and dest is ByRef, so the final stage may replace the caller's variable.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting _
        ( _
              ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting _
            , ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
            , ByVal oAppOption As CAppOption _
        ) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            ' Ver5.0 オブジェクト保持変数
            Dim v50dest As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            v50dest = source

            ' Ver3.0 オブジェクト保持変数
            Dim v30dest As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            ' Ver5.0   ->   Ver3.0にコンバート
            v30dest = DataConvertV65.UnityToUnity.V50toV30.UserAuth.CUser.ConvertAuthUserSetting(v50dest, v30dest, oAppOption)

            Dim v23dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            ' Ver3.0   ->   Ver2.0にコンバート
            v23dest = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v30dest, v23dest)

            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(v23dest, dest)

        End Function

        ''' <summary>
        ''' Uses the same chain as CTrack.ConvertTypeCounter, but through the CUser converters of
        ''' each stage.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' Ver5.0 オブジェクト保持変数
            Dim v50dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            v50dest = source

            ' Ver3.0 オブジェクト保持変数
            Dim v30dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Ver50 -> Ver3.0にコンバート
            v30dest = DataConvertV65.UnityToUnity.V50toV30.UserAuth.CUser.ConvertTypeCounter(v50dest, v30dest)

            Dim v23dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Ver3.0   ->   Ver2.0にコンバート
            v23dest = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(v30dest, v23dest)

            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(v23dest, dest)

        End Function

        ''' <summary>
        ''' Uses the same chain for the size counter, through the CUser converters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
        ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' Ver5.0 オブジェクト保持変数
            Dim v50dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            v50dest = source

            ' Ver3.0 オブジェクト保持変数
            Dim v30dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Ver50 -> Ver3.0にコンバート
            v30dest = DataConvertV65.UnityToUnity.V50toV30.UserAuth.CUser.ConvertSizeCounter(v50dest, v30dest)

            Dim v23dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Ver3.0   ->   Ver2.0にコンバート
            v23dest = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(v30dest, v23dest)

            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(v23dest, dest)

        End Function

    End Class

End Namespace
