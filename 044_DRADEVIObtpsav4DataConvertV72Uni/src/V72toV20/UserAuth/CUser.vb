' Converts user-authentication user data from the V72 object model to the V20 model by running it
' through the V72toV30, V30toV23 and V23toV20 converters in that order. The application option
' object is passed only to the first stage, and the later stages take no options. Any
' option-dependent decision is therefore made while producing the V30 form. Each method returns
' whatever the last stage returns. Caller-supplied destinations reach only that last stage, while
' earlier stages get Nothing or new collections.
Imports cfs = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V23taV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V72toV20.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection _
        (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
        ByVal oAppOption As cfs.CAppOption) _
        As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection

            ' oAppOption affects only the V72toV30 step; the V30 and V23 collections built along
            ' the way are temporaries that are not returned.
            Return V23taV20.UserAuth.CUser.CreateCollection _
                   (V30toV23.UserAuth.CUser.CreateCollection(V72toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))

        End Function

        Public Shared Function MoveCollection _
        (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
        ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer, _
        ByVal oAppOption As cfs.CAppOption) As Integer

            ' The source is fully converted to V23 before anything is moved; V23toV20
            ' MoveCollection then writes into destList starting at intStartIndex, and its Integer
            ' result is passed back unchanged.
            Return V23taV20.UserAuth.CUser.MoveCollection _
                   (V30toV23.UserAuth.CUser.CreateCollection(V72toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem _
        (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo, _
        ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
        ByVal oAppOption As cfs.CAppOption) _
        As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

            ' Intermediate destinations are Nothing, so the caller's dest object is touched only
            ' by the final V23toV20 conversion, and oAppOption only by the first.
            Return V23taV20.UserAuth.CUser.ConvertItem _
            (V30toV23.UserAuth.CUser.ConvertItem(V72toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)

        End Function

        Public Shared Function ConvertAuthUserSetting _
            (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal oAppOption As cfs.CAppOption) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            Dim src As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting = _
                       source
            Dim dst As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            Dim dstFromV30 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' The V30 result of the first step is consumed immediately by V30toV23; the local dst
            ' is only the starting destination handed to that first step.
            dstFromV30 = V30toV23.UserAuth.CUser.ConvertAuthUserSetting _
                        (V72toV30.UserAuth.CUser.ConvertAuthUserSetting(src, dst, oAppOption), Nothing)

            ' dest is ByRef, so a replacement made by the final stage, if it also takes dest
            ' ByRef, reaches the caller's variable.
            Return V23taV20.UserAuth.CUser.ConvertAuthUserSetting(dstFromV30, dest)

        End Function

        Public Shared Function ConvertTypeCounter _
            (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            Dim src As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter = _
            source
            Dim dst As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            Dim dstFromV30 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' These counter conversions call the CUser stage converters rather than the CTrack
            ' ones and take no application option.
            dstFromV30 = V30toV23.UserAuth.CUser.ConvertTypeCounter(V72toV30.UserAuth.CUser.ConvertTypeCounter(src, dst), Nothing)

            Return V23taV20.UserAuth.CUser.ConvertTypeCounter(dstFromV30, dest)

        End Function


        Public Shared Function ConvertSizeCounter _
            (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim src As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter = _
            source
            Dim dst As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            Dim dstFromV30 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Same three-stage chain for the size counter, with Nothing as the destination of the
            ' V23 step.
            dstFromV30 = V30toV23.UserAuth.CUser.ConvertSizeCounter(V72toV30.UserAuth.CUser.ConvertSizeCounter(src, dst), Nothing)

            Return V23taV20.UserAuth.CUser.ConvertSizeCounter(dstFromV30, dest)

        End Function

    End Class
End Namespace
