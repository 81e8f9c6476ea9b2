' Converts V40 user-authentication data (auth settings, track records and user records with their
' counters) to the V20 model without mapping any field itself. Every method nests three existing
' converters, V40 to V30, V30 to V23, then V23 to V20, evaluated innermost first so each stage's
' output is the next stage's input. Only the last stage receives the caller's dest or destList,
' while the earlier stages get Nothing or build fresh collections. Defaults and null handling
' therefore come from those stage converters, and the classes share no state.
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV23
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V40toV20.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' The V40-to-V30 and V30-to-V23 stages get Nothing as their target, so their results are
        ''' fresh intermediates. dest is forwarded only to the V23-to-V20 call, and whatever that
        ''' call returns is returned here.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) As v2.DataObject.Device.UserAuth.CAuthSetting
            Return V23toV20.UserAuth.CAuthSetting.ConvertItem( _
                                V30toV23.UserAuth.CAuthSetting.ConvertItem( _
                                    V40toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing) _
                                    , dest)
        End Function
        ''' <summary>
        ''' This is the same three-stage chain for the domain info object, with no destination
        ''' argument at any stage. The result is whatever the V23-to-V20 ConvertList produces.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return V23toV20.UserAuth.CAuthSetting.ConvertList( _
                    V30toV23.UserAuth.CAuthSetting.ConvertList( _
                        V40toV30.UserAuth.CAuthSetting.ConvertList(source)))
        End Function

    End Class

    Public Class CTrack

#Region "Track"
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Return V23toV20.UserAuth.CTrack.CreateCollection( _
                    V30toV23.UserAuth.CTrack.CreateCollection( _
                        V40toV30.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function
        ''' <summary>
        ''' The whole V40 list is first turned into new V30 and then V23 collections. Only the final
        ''' V23-to-V20 MoveCollection sees destList and intStartIndex, so the start index applies to
        ''' the V20 destination, not to the source. The Integer returned is that call's result.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection _
            , ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection _
            , ByVal intStartIndex As Integer) As Integer
            Return V23toV20.UserAuth.CTrack.MoveCollection( _
                        V30toV23.UserAuth.CTrack.CreateCollection( _
                            V40toV30.UserAuth.CTrack.CreateCollection(sourceList)) _
                        , destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, so if the V23-to-V20 stage replaces its argument, the caller's
        ''' variable is not updated. Callers must use the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
            Return V23toV20.UserAuth.CTrack.ConvertItem( _
                    V30toV23.UserAuth.CTrack.ConvertItem( _
                        V40toV30.UserAuth.CTrack.ConvertItem(source, Nothing) _
                        , Nothing) _
                        , dest)
        End Function
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Return V23toV20.UserAuth.CTrack.ConvertTrackSetting( _
                    V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
                        V40toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing) _
                        , Nothing) _
                        , dest)
        End Function
        ''' <summary>
        ''' CTrack and CUser both expose counter converters with identical parameter types, but each
        ''' routes through its own class at every stage. Changing one chain leaves the other
        ''' untouched.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Return V23toV20.UserAuth.CTrack.ConvertTypeCounter( _
                        V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
                            V40toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing) _
                            , dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return V23toV20.UserAuth.CTrack.ConvertSizeCounter( _
                        V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
                            V40toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing) _
                            , dest)
        End Function
#End Region
    End Class

    Public Class CUser

#Region "User"
        ''' <summary>
        ''' Builds the V20 collection by converting the list to V30, then V23, then V20, with each
        ''' stage producing its own collection.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection) As v2.DataObject.Device.UserAuth.CUserInfoCollection
            Return V23toV20.UserAuth.CUser.CreateCollection( _
                        V30toV23.UserAuth.CUser.CreateCollection( _
                            V40toV30.UserAuth.CUser.CreateCollection(sourceList)))
        End Function
        ''' <summary>
        ''' This works like CTrack.MoveCollection: the source is fully converted to a V23 collection
        ''' first. Only the last stage receives destList and intStartIndex, and that stage supplies
        ''' the returned Integer.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection _
            , ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection _
            , ByVal intStartIndex As Integer) As Integer
            Return V23toV20.UserAuth.CUser.MoveCollection( _
                        V30toV23.UserAuth.CUser.CreateCollection( _
                            V40toV30.UserAuth.CUser.CreateCollection(sourceList)) _
                        , destList, intStartIndex)
        End Function

        ''' <summary>
        ''' As in CTrack.ConvertItem, dest is passed ByVal, so only the returned object reliably
        ''' carries the converted user.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo) As v2.DataObject.Device.UserAuth.CUserInfo
            Return V23toV20.UserAuth.CUser.ConvertItem( _
                    V30toV23.UserAuth.CUser.ConvertItem( _
                        V40toV30.UserAuth.CUser.ConvertItem(source, Nothing) _
                        , Nothing) _
                        , dest)
        End Function

        ''' <summary>
        ''' The intermediate V30 and V23 settings are produced with Nothing targets; the caller's
        ''' dest reaches only the V23-to-V20 conversion.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Return V23toV20.UserAuth.CUser.ConvertAuthUserSetting( _
                    V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                        V40toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing) _
                        , Nothing) _
                        , dest)
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Return V23toV20.UserAuth.CUser.ConvertTypeCounter( _
                        V30toV23.UserAuth.CUser.ConvertTypeCounter( _
                            V40toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing) _
                            , dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return V23toV20.UserAuth.CUser.ConvertSizeCounter( _
                        V30toV23.UserAuth.CUser.ConvertSizeCounter( _
                            V40toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing) _
                            , dest)
        End Function
#End Region
    End Class

End Namespace
