' Converts user-authentication data from V53 to V20 by chaining three existing converters: V53 to
' V30, V30 to V23, then V23 to V20. This covers auth settings, tracking records, user records and
' their parameter and counter objects. Each method passes one stage's result straight into the
' next, so nothing is stored between calls and the classes share no state. The V53-to-V30 and
' V30-to-V23 stages always get Nothing as their destination, and only the caller's destination
' reaches the final V23-to-V20 stage. Options such as IsNeedTrack and oAppOption are passed only
' to the first stage.
Namespace V53toV20.UserAuth
    ''' <summary>
    ''' Groups the auth-setting conversions. Both members are Shared and keep no state.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' The calls run innermost first: V53toV30 with IsNeedTrack and no destination, then
        ''' V30toV23 with no destination, then V23toV20 into dest. The last stage's return value is
        ''' passed back unchanged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting _
                                         , ByRef dest As V2.DataObject.Device.UserAuth.CAuthSetting _
                                         , ByVal IsNeedTrack As Boolean) _
                               As V2.DataObject.Device.UserAuth.CAuthSetting
            ' objSrc has the same declared type as source, so no conversion is needed before the
            ' first stage.
            Dim objSrc As DataObjectV53.Device.UserAuth.CAuthSetting = source
            Return V2.DataConvertV23. _
                    UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem( _
                        V4.DataConvertV611. _
                            UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem( _
                                V4.DataConvertV611.UnityToUnity. _
                                    V53toV30.UserAuth.CAuthSetting.ConvertItem(objSrc, Nothing, IsNeedTrack), _
                                Nothing), _
                                        dest)

        End Function

        ''' <summary>
        ''' Runs the Active Directory domain info through the same three stages. None of them takes
        ''' a destination argument, so the final stage's return value is the only output.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device. _
                                            UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                               As V2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth. _
                        CAuthSetting.ConvertList(V4.DataConvertV611.UnityToUnity.V30toV23.UserAuth. _
                                                             CAuthSetting.ConvertList( _
                                                                 V4.DataConvertV611.UnityToUnity. _
                                                                     V53toV30.UserAuth.CAuthSetting. _
                                                                     ConvertList(source)))
        End Function

    End Class

    ''' <summary>
    ''' Conversions for tracking records, their collections, and the track setting and counter
    ''' parameters.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Each stage builds a whole collection from the previous one. The source list is therefore
        ''' converted in full to V30 and then to V23 before the V20 collection is made.
        ''' </summary>
        Public Shared Function CreateCollection( _
                            ByVal sourceList As DataObjectV53.Device. _
                                                UserAuth.CTrackInfoCollection) _
                        As V2.DataObject.Device.UserAuth.CTrackInfoCollection
            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth. _
                        CTrack.CreateCollection( _
                            V4.DataConvertV611.UnityToUnity.V30toV23.UserAuth. _
                                CTrack.CreateCollection( _
                                    V4.DataConvertV611.UnityToUnity. _
                                        V53toV30.UserAuth.CTrack. _
                                        CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' The V53 items are not moved directly. The source list is first turned into a complete
        ''' V23 collection by the two CreateCollection stages. Only the final V23toV20
        ''' MoveCollection writes into destList, starting at intStartIndex, and its Integer result
        ''' is returned as is.
        ''' </summary>
        Public Shared Function MoveCollection( _
                             ByVal sourceList As DataObjectV53.Device. _
                                                 UserAuth.CTrackInfoCollection _
                            ,ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection _
                            , ByVal intStartIndex As Integer) _
                        As Integer
            Return V2.DataConvertV23. _
                        UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection( _
                            V4.DataConvertV611.UnityToUnity.V30toV23. _
                                UserAuth.CTrack.CreateCollection( _
                                    V4.DataConvertV611.UnityToUnity. _
                                        V53toV30.UserAuth.CTrack. _
                                        CreateCollection(sourceList)), _
                                destList _
                               , intStartIndex)
        End Function

        ''' <summary>
        ''' The two intermediate stages get Nothing as their destination. dest is ByVal, so if the
        ''' final stage replaces it, the caller's variable still holds its old reference; the
        ''' returned object is the result to use.
        ''' </summary>
        Public Shared Function ConvertItem( _
                        ByVal source As DataObjectV53.Device. _
                                        UserAuth.CTrackInfo, ByVal dest As V2.DataObject.Device.UserAuth.CTrackInfo) _
                    As V2.DataObject.Device.UserAuth.CTrackInfo
            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth. _
                        CTrack.ConvertItem( _
                            V4.DataConvertV611.UnityToUnity.V30toV23.UserAuth. _
                                CTrack.ConvertItem( _
                                    V4.DataConvertV611.UnityToUnity. _
                                        V53toV30.UserAuth.CTrack. _
                                        ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' The same three-stage chain, applied to the track setting parameter. The V53toV30 and
        ''' V30toV23 stages each receive Nothing, and only the V23toV20 stage sees the caller's
        ''' ByRef dest.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
                        ByVal source As DataObjectV53.Device. _
                                        UserAuth.Parameter.CTrackSetting _
                    ,ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) _
                As V2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim objSrc As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting = source
            Return V2.DataConvertV23. _
                    UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting( _
                        V4.DataConvertV611. _
                            UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
                                V4.DataConvertV611.UnityToUnity. _
                                    V53toV30.UserAuth.CTrack.ConvertTrackSetting( _
                                        objSrc, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' CUser.ConvertTypeCounter below takes the same parameter types. It calls each stage's
        ''' CUser converter, whereas this method calls each stage's CTrack converter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                        ByVal source As DataObjectV53.Device. _
                                        UserAuth.Parameter.CTypeCounter _
                    ,ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                As V2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim objSrc As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = source
            Return V2.DataConvertV23. _
                    UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter( _
                        V4.DataConvertV611.UnityToUnity. _
                            V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
                                V4.DataConvertV611.UnityToUnity.V53toV30. _
                                    UserAuth.CTrack.ConvertTypeCounter( _
                                        objSrc, Nothing), Nothing), dest)
        End Function
        ''' <summary>
        ''' Mirrors CUser.ConvertSizeCounter in its parameter types, but routes through the CTrack
        ''' converter at every stage. The intermediate destinations are Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                        ByVal source As DataObjectV53.Device. _
                                        UserAuth.Parameter.CSizeCounter _
                    ,ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                As V2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim objSrc As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter = source
            Return V2.DataConvertV23. _
                        UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter( _
                            V4.DataConvertV611.UnityToUnity.V30toV23. _
                                UserAuth.CTrack.ConvertSizeCounter( _
                                    V4.DataConvertV611.UnityToUnity.V53toV30. _
                                        UserAuth.CTrack.ConvertSizeCounter( _
                                            objSrc, Nothing), Nothing), dest)
        End Function

    End Class

    ''' <summary>
    ''' User-record conversions. Unlike CTrack, several members here take oAppOption, which is
    ''' forwarded only to the V53toV30 stage.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' oAppOption reaches only the first stage. The V30toV23 and V23toV20 CreateCollection
        ''' calls take just the collection built by the stage before them.
        ''' </summary>
        Public Shared Function CreateCollection( _
                            ByVal sourceList As DataObjectV53.Device. _
                                                UserAuth.CUserInfoCollection _
                          , ByVal oAppOption As V2.Plugin.InterfaceDefine. _
                                                 AppOption.CAppOption _
                        ) _
                        As V2.DataObject.Device.UserAuth.CUserInfoCollection
            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth. _
                        CUser.CreateCollection( _
                            V4.DataConvertV611.UnityToUnity.V30toV23.UserAuth. _
                                CUser.CreateCollection( _
                                    V4.DataConvertV611.UnityToUnity. _
                                        V53toV30.UserAuth.CUser. _
                                        CreateCollection(sourceList, oAppOption)))
        End Function

        ''' <summary>
        ''' Builds a full V23 collection from sourceList using two CreateCollection stages, the
        ''' first of which gets oAppOption. The V23toV20 MoveCollection then places the items into
        ''' destList from intStartIndex, and its Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection( _
                             ByVal sourceList As DataObjectV53.Device. _
                                                 UserAuth.CUserInfoCollection _
                            ,ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection _
                            , ByVal intStartIndex As Integer _
                          , ByVal oAppOption As V2.Plugin.InterfaceDefine. _
                                                 AppOption.CAppOption _
                        ) _
                        As Integer
            Return V2.DataConvertV23. _
                        UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection( _
                            V4.DataConvertV611.UnityToUnity.V30toV23. _
                                UserAuth.CUser.CreateCollection( _
                                    V4.DataConvertV611.UnityToUnity. _
                                        V53toV30.UserAuth.CUser. _
                                        CreateCollection(sourceList, oAppOption)), destList _
                                                      , intStartIndex)
        End Function

        ''' <summary>
        ''' Both intermediate stages get Nothing as their destination. dest is ByVal, so any
        ''' replacement the final stage makes shows up only in the returned object, not in the
        ''' caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem( _
                        ByVal source As DataObjectV53.Device. _
                                        UserAuth.CUserInfo, ByVal dest As V2.DataObject.Device.UserAuth.CUserInfo _
                     , ByVal oAppOption As V2.Plugin.InterfaceDefine. _
                                          AppOption.CAppOption _
                             ) _
                    As V2.DataObject.Device.UserAuth.CUserInfo
            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser. _
                        ConvertItem( _
                            V4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CUser. _
                                ConvertItem(V4.DataConvertV611.UnityToUnity.V53toV30. _
                                                UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)
        End Function

        ''' <summary>
        ''' oAppOption goes to the V53toV30 stage only. The ByRef dest is passed on only to the
        ''' V23toV20 stage, and the earlier stages receive Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting( _
                        ByVal source As DataObjectV53.Device. _
                                        UserAuth.Parameter.CAuthUserSetting _
                     ,ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
                     , ByVal oAppOption As V2.Plugin.InterfaceDefine. _
                                          AppOption.CAppOption _
                             ) _
                    As V2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objSrc As DataObjectV53.Device.UserAuth.Parameter. _
                            CAuthUserSetting = source
            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser. _
                        ConvertAuthUserSetting( _
                            V4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CUser. _
                            ConvertAuthUserSetting( _
                                V4.DataConvertV611.UnityToUnity.V53toV30.UserAuth.CUser. _
                                ConvertAuthUserSetting(objSrc, Nothing, oAppOption), Nothing), dest)
        End Function

        ''' <summary>
        ''' The same chain as CTrack.ConvertTypeCounter, except that each stage's CUser converter is
        ''' called. No options are needed here.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                        ByVal source As DataObjectV53.Device. _
                                        UserAuth.Parameter.CTypeCounter _
                    ,ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                As V2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim objSrc As DataObjectV53.Device.UserAuth.Parameter. _
                            CTypeCounter = source
            Return V2.DataConvertV23. _
                    UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter( _
                        V4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CUser. _
                            ConvertTypeCounter(V4.DataConvertV611.UnityToUnity.V53toV30. _
                                                    UserAuth.CUser.ConvertTypeCounter(objSrc, Nothing), Nothing), dest)
        End Function
        ''' <summary>
        ''' The same pattern as ConvertTypeCounter above, applied to the size counter. Only the
        ''' final stage receives the caller's dest.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                        ByVal source As DataObjectV53.Device. _
                                        UserAuth.Parameter.CSizeCounter _
                    ,ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                As V2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim objSrc As DataObjectV53.Device.UserAuth.Parameter. _
                            CSizeCounter = source
            Return V2.DataConvertV23. _
                    UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter( _
                        V4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CUser. _
                            ConvertSizeCounter(V4.DataConvertV611.UnityToUnity.V53toV30. _
                                                    UserAuth.CUser.ConvertSizeCounter(objSrc, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
