' Converts version 6.1 user authentication data (the authentication setting, track records and
' user records, with their settings and counters) into version 2.3 objects. Every method runs two
' converters in a fixed order: the v4 V61toV30 converter, then the v3 V30toV23 converter. The
' first stage never receives the caller's dest or destList; single-object methods pass it Nothing.
' Extra inputs such as IsNeedTrack and oAppOption are passed only to the first stage.
Namespace V61toV23.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Convert DataObjectV61-DataObjectV30-DataObjectV23
        ''' </summary>
        Public Shared Function ConvertItem( _
            ByVal source As v4.DataObjectV61.Device.UserAuth.CAuthSetting, _
            ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
            ByVal IsNeedTrack As Boolean _
        ) As v2.DataObjectV23.Device.UserAuth.CAuthSetting

            ' IsNeedTrack is handed only to the V61toV30 call; the V30toV23 call receives that
            ' version 3.0 result together with the caller's dest.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), dest)

        End Function
        ''' <summary>
        ''' ConvertList
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Despite its name, this converts one Active Directory domain info object, not a list,
            ' through the same two stages with no destination argument.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(v4.DataConvertV61.UnityToUnity.V61toV30.UserAuth.CAuthSetting.ConvertList(source))
        End Function
    End Class
    ''' <summary>
    ''' Converts track records and their setting and counter parts; both collection methods start
    ''' from a version 3.0 collection built by CreateCollection.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Convert DataObjectV61-DataObjectV30-DataObjectV23-Collection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection) As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.UserAuth.CTrack.CreateCollection(sourceList))

        End Function

        ''' <summary>
        ''' Convert DataObjectV61-DataObjectV30-DataObjectV23-Collection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection,
                                              ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection,
                                              ByVal intStartIndex As Integer) As Integer

            ' Only the V30toV23 stage moves items into destList from intStartIndex, and its
            ' Integer result is returned unchanged; the V61toV30 stage first builds the whole
            ' collection.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.UserAuth.CTrack.CreateCollection(sourceList), _
                    destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert DataObjectV61-DataObjectV30-DataObjectV23
        ''' </summary>
        Public Shared Function ConvertItem( _
                ByVal source As v4.DataObjectV61.Device.UserAuth.CTrackInfo, _
                ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo

            ' dest is ByVal here, unlike in the setting and counter methods, so if the V30toV23
            ' step replaces it the caller's variable is not updated; a replaced object is visible
            ' only through the return value.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' Convert DataObjectV61-DataObjectV30-DataObjectV23
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
                ByVal source As v4.DataObjectV61.Device.UserAuth.Parameter.CTrackSetting, _
                ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            ' The setting and counter methods below all follow one pattern: convert source to 3.0
            ' with Nothing as the destination, then convert that into the caller's dest.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing),
                dest)

        End Function

        ''' <summary>
        ''' Convert DataObjectV61-DataObjectV30-DataObjectV23
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                ByVal source As v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter, _
                ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing),
                dest)

        End Function

        ''' <summary>
        ''' Convert DataObjectV61-DataObjectV30-DataObjectV23
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing),
                dest)

        End Function

    End Class

    ''' <summary>
    ''' Converts user records with their settings and counters; methods that take oAppOption pass it
    ''' only to the V61toV30 stage, and the counter conversions take no option.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Convert DataObjectV61-DataObjectV30-DataObjectV23-Collection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV61.Device.UserAuth.CUserInfoCollection,
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

        End Function

        ''' <summary>
        ''' Convert DataObjectV61-DataObjectV30-DataObjectV23-Collection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV61.Device.UserAuth.CUserInfoCollection,
           ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection,
           ByVal intStartIndex As Integer,
           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' Has the same shape as CTrack.MoveCollection, except that oAppOption reaches
            ' CreateCollection at the V61toV30 stage.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), _
                    destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert DataObjectV61-DataObjectV30-DataObjectV23
        ''' </summary>
        Public Shared Function ConvertItem( _
            ByVal source As v4.DataObjectV61.Device.UserAuth.CUserInfo, _
            ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfo

            ' As in CTrack.ConvertItem, dest is ByVal, so a replacement object can be seen only
            ' through the return value.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), dest)

        End Function

        ''' <summary>
        ''' Convert DataObjectV61-DataObjectV30-DataObjectV23
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            ' oAppOption goes to the V61toV30 call together with Nothing as the destination; dest
            ' is used only at the V30toV23 stage.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), dest)

        End Function

        ''' <summary>
        ''' Convert DataObjectV61-DataObjectV30-DataObjectV23
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
            ) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' Both stages call CUser's converters, not CTrack's, even though the parameter types
            ' are the same as in CTrack.ConvertTypeCounter.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' Convert DataObjectV61-DataObjectV30-DataObjectV23
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
            ) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' Follows the same two-stage path as ConvertTypeCounter, through CUser's size counter
            ' converters.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)

        End Function
    End Class

End Namespace
