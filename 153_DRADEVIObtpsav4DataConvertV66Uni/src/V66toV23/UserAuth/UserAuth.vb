' Converts user-authentication data (authentication settings, tracking records, and user records
' with their counters) from the V66 model to the V23 model. Every method makes two hops: a V66 to
' V30 converter from DataConvertV66 produces an intermediate V30 object, and a V30 to V23
' converter from DataConvertV30 turns it into the V23 result. Extra arguments such as IsNeedTrack
' and oAppOption go only to the first hop, and the caller's destination object or list goes only
' to the second. Nothing is cached between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth

Namespace V66toV23.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CAuthSetting, _
            ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV23.Device.UserAuth.CAuthSetting
            ' IsNeedTrack is forwarded only to the V66 to V30 step. The V30 to V23 step takes no
            ' such flag, so the flag can shape the result only through the intermediate V30
            ' object.
            Dim v30 As DataObjectV30.Device.UserAuth.CAuthSetting = _
                DataConvertV66.UnityToUnity.V66toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(v30, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            ) As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The domain info goes from V66 to V30 and then to V23. No destination is taken, so
            ' the caller gets whatever the last step returns.
            Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo =
                DataConvertV66.UnityToUnity.V66toV30.UserAuth.CAuthSetting.ConvertList(source)
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(v30)
        End Function
    End Class

    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CTrackInfoCollection) As DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' The whole collection is converted to V30 in one call before the V23 collection is
            ' built from it.
            Dim v30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV66.UnityToUnity.V66toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v30)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is written only by the V30 to V23 step, which receives intStartIndex
            ' unchanged. The integer that step returns is passed back as is.
            Dim v30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV66.UnityToUnity.V66toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(v30, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Here dest is ByVal, unlike in the ByRef item converters. If the V30 to V23 step replaces
        ''' its reference, the caller's variable stays unchanged, so the return value is the object
        ''' to use.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV23.Device.UserAuth.CTrackInfo) As DataObjectV23.Device.UserAuth.CTrackInfo
            Dim v30 As DataObjectV30.Device.UserAuth.CTrackInfo = DataConvertV66.UnityToUnity.V66toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(v30, dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            ' Nested track settings use the same two hops: Nothing is the V30 destination, and the
            ' caller's ByRef dest goes to the second hop.
            Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = _
                DataConvertV66.UnityToUnity.V66toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(v30, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' CUser below converts the same counter types, but these calls go through the CTrack
            ' converters of each layer rather than the CUser ones.
            Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
                DataConvertV66.UnityToUnity.V66toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(v30, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
                DataConvertV66.UnityToUnity.V66toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(v30, dest)
        End Function
    End Class

    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' oAppOption is needed only to build the V30 user collection. The V30 to V23 step
            ' takes the intermediate collection alone.
            Dim v30 As DataObjectV30.Device.UserAuth.CUserInfoCollection = _
                DataConvertV66.UnityToUnity.V66toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v30)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, _
            ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' Reuses the V66 to V30 CreateCollection, so a complete V30 copy of the source exists
            ' before any entry of destList is written from intStartIndex.
            Dim v30 As DataObjectV30.Device.UserAuth.CUserInfoCollection = _
                DataConvertV66.UnityToUnity.V66toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(v30, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CUserInfo, _
            ByVal dest As DataObjectV23.Device.UserAuth.CUserInfo, _
            ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.UserAuth.CUserInfo
            ' As in CTrack.ConvertItem, dest is ByVal, so the returned object is the one the
            ' caller should keep.
            Dim v30 As DataObjectV30.Device.UserAuth.CUserInfo = _
                DataConvertV66.UnityToUnity.V66toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(v30, dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            ' oAppOption again applies only to the first hop. The second hop receives the caller's
            ' ByRef dest.
            Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV66.UnityToUnity.V66toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v30, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' Routed through the CUser converters of both layers, as is ConvertSizeCounter below,
            ' rather than through the CTrack ones used above.
            Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DataConvertV66.UnityToUnity.V66toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(v30, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DataConvertV66.UnityToUnity.V66toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(v30, dest)
        End Function
    End Class
End Namespace
