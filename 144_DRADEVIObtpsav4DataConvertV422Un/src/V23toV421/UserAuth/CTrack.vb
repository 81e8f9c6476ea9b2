' Upgrades V2.3 track and user authentication data to the V4.2.1 data objects by chaining two
' converters. Each method first hands its V2.3 input to the matching V23toV30 converter, then
' passes the resulting V3.0 object to the matching V30toV421 converter and returns that result.
' CTrack covers track collections, single tracks, track settings and type and size counters.
' CUser, further down, repeats the same shape for users and authentication user settings. Neither
' class keeps state, so the methods can be called in any order, and the V3.0 objects live only as
' locals between the two stages.
Namespace V23toV421.UserAuth
''' 
''' <summary> 
''' UnityV23のトラック情報クラスからUnityV4.21トラック情報クラスへのデータ変換を管理するクラス
''' </summary>
''' <remarks></remarks>
Public Class CTrack

    ''' <summary>
    '''UnityV23のトラックコレクションクラスからUnityV4.21トラックコレクション生成後、
    '''UnityV23のトラックデータコレクションからUnityV4.21のトラックデータリストに詰め替える
    ''' </summary>
    ''' <param name="sourceList">変換元のUnityV2.3トラックコレクションクラス</param>
    ''' <returns>作成したUnityV4.21トラックコレクションクラス</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As V4.DataObjectV421.Device.UserAuth.CTrackInfoCollection

        ' Holds the V3.0 collection built from sourceList by the first stage; it is never
        ' returned, only handed to the second stage.
        Dim tempV30 As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        ' Receives the second stage's result unchanged, so whatever V30toV421 CreateCollection
        ' yields for an empty or Nothing source is also what callers of this method get.
        Dim tempV421 As V4.DataObjectV421.Device.UserAuth.CTrackInfoCollection

        'V2.3 to V3.0
        tempV30 = V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

        'V3.0 to V4.2.1
        tempV421 = V4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CTrack.CreateCollection(tempV30)
        ' The returned collection is created by the V30toV421 stage, not here, so any default
        ' values or item order in it come from that converter. MoveCollection below differs: it
        ' fills a caller-supplied destList and returns a count instead of a new collection.
        Return tempV421

    End Function
    ''' <summary>
    '''UnityV23のトラックコレクションクラスからUnityV4.21トラックコレクション生成後、
    '''UnityV23のトラックデータコレクションからUnityV4.21のトラックデータリストに詰め替える
    ''' </summary>
    ''' <param name="sourceList">変換元のUnityV2.3トラックコレクションクラス</param>
    ''' <param name="destList">変換先のUnityV4.21トラックコレクションクラス</param>
    ''' <param name="intStartIndex">checkBox項目の数</param>
    ''' <returns>トラックコレクションの数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As V4.DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        ' V2.3 to V3.0 で中間インスタンスを生成
        Dim tempV30 As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

        'V2.3 to V3.0
        tempV30 = V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

        'V3.0 to V4.2.1
        Return V4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CTrack.MoveCollection(tempV30, destList, intStartIndex)

    End Function

    ''' <summary>
    '''UnityV23の１トラック情報からUnityV4.21の１トラック情報にデータ変換を行う
    ''' </summary>
    ''' <param name="source">UnityV23のトラックインターフェース</param>
    ''' <param name="dest">UnityV4.21のトラックオブジェクト</param>
    ''' <returns>UnityV4.21のトラックオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As V4.DataObjectV421.Device.UserAuth.CTrackInfo) As V4.DataObjectV421.Device.UserAuth.CTrackInfo

        ' Stage one is called with Nothing as its destination, so it gets no existing V3.0 track
        ' to fill. The caller's dest is given only to stage two, and the object stage two returns
        ' becomes the result.
        Dim tempV30 As V3.DataObjectV30.Device.UserAuth.CTrackInfo

        'V2.3 to V3.0
        tempV30 = V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

        'V3.0 to V4.2.1
        Return V4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CTrack.ConvertItem(tempV30, dest)

    End Function

    ''' <summary>
    '''CTrackSettingをUnityV23からUnityV4.21にデータ変換を行う
    ''' </summary>
    ''' <param name="source">UnityV23のトラック設定インターフェース</param>
    ''' <param name="dest">UnityV4.21のトラック設定クラス</param>
    ''' <returns>UnityV4.21のトラック設定クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                 ByRef dest As V4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting) As V4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting

        ' Intermediate V3.0 track setting: produced by stage one from source and consumed by stage
        ' two.
        Dim objCTrackSetting As V3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        ' Despite its prefix, intDef is a V3.0 CTrackSetting reference that starts as Nothing and
        ' is passed as stage one's destination. The lowercase v3 in the call below resolves to the
        ' same V3 namespace, since Visual Basic identifiers are case-insensitive.
        Dim intDef As V3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

        'V23toV30
        objCTrackSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, intDef)

        'V30toV421
        Return V4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CTrack.ConvertTrackSetting(objCTrackSetting, dest)

    End Function

    ''' <summary>
    '''CTypeCounterをUnityV23からUnityV4.21にデータ変換を行う
    ''' </summary>
    ''' <param name="source">UnityV23のタイプカウンタ</param>
    ''' <param name="dest">UnityV4.21のタイプカウンタ</param>
    ''' <returns>UnityV4.21のタイプカウンタ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                 ByRef dest As V4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) As V4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter

        ' Same two-stage path as ConvertTrackSetting, applied to the type counter; dest is
        ' forwarded to stage two as the caller passed it.
        Dim objCTypeCounter As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' Nothing-valued V3.0 counter passed as stage one's destination, so stage one receives no
        ' existing object.
        Dim intDef As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

        'V23toV30
        objCTypeCounter = V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, intDef)

        'V30toV421
        Return V4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CTrack.ConvertTypeCounter(objCTypeCounter, dest)

    End Function
    ''' <summary>
    '''CSizeCounterをUnityV23からUnityV4.21にデータ変換を行う
    ''' </summary>
    ''' <param name="source">UnityV23のサイズカウンタ</param>
    ''' <param name="dest">UnityV4.21のサイズカウンタ</param>
    ''' <returns>UnityV4.21のサイズカウンタ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                 ByRef dest As V4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) As V4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter

        ' Intermediate V3.0 size counter; its only use is as the input to the V30toV421 stage.
        Dim objCSizeCounter As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ' Typed V3.0 placeholder set to Nothing, passed instead of an existing object to stage
        ' one.
        Dim intDef As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

        'V23toV30
        objCSizeCounter = V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, intDef)

        'V30toV421
        Return V4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CTrack.ConvertSizeCounter(objCSizeCounter, dest)
    End Function
End Class
End Namespace

Namespace V23toV421.UserAuth
    ''' <summary>
    ''' UnityV23のユーザ情報クラスからUnityV4.21ユーザ情報クラスへのデータ変換を管理するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        '''UnityV23のユーザコレクションクラスからUnityV4.21ユーザコレクション生成後、
        '''UnityV23のユーザデータコレクションからUnityV4.21のユーザデータリストに詰め替える
        ''' </summary>
        ''' <param name="sourceList">変換元のUnityV23ユーザコレクションクラス</param>
        ''' <returns>作成したUnityV4.21ユーザコレクションクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As V4.DataObjectV421.Device.UserAuth.CUserInfoCollection
            ' CUser follows the same two-stage path as CTrack but through the CUser converters of
            ' both stages; this local carries the V3.0 user collection between them.
            Dim tempV30 As V3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' Result of the V30toV421 user collection conversion, returned without further
            ' changes.
            Dim tempV421 As V4.DataObjectV421.Device.UserAuth.CUserInfoCollection

            '23toV30
            tempV30 = V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            '30toV421
            tempV421 = V4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CUser.CreateCollection(tempV30)
            ' Only the V30toV421 stage decides how the V4.2.1 collection is filled, so a change to
            ' user collection contents belongs there rather than here.
            Return tempV421
        End Function

        ''' <summary>
        '''UnityV23のユーザコレクションクラスからUnityV4.21ユーザコレクション生成後、
        '''UnityV23のユーザデータコレクションからUnityV4.21のユーザデータリストに詰め替える
        ''' </summary>
        ''' <param name="sourceList">変換元のUnityV2.3ユーザコレクションクラス</param>
        ''' <param name="destList">変換先のUnityV4.21ユーザコレクションクラス</param>
        ''' <param name="intStartIndex">checkBox項目の数</param>
        ''' <returns>変換後のユーザコレクションの数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
        ByRef destList As V4.DataObjectV421.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer) As Integer

            ' V2.3 to V3.0 で中間インスタンスを生成
            Dim tempV30 As V3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            '23toV30
            tempV30 = V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            '30toV421
            Return V4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CUser.MoveCollection(tempV30, destList, intStartIndex)
        End Function

        ''' <summary>
        '''UnityV23の１ユーザ情報からUnityV4.21の１ユーザ情報にデータ変換を行う
        ''' </summary>
        ''' <param name="source">UnityV23のユーザインターフェース</param>
        ''' <param name="dest">UnityV4.21のユーザオブジェクト</param>
        ''' <returns>UnityV4.21のユーザオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.UserAuth.CUserInfo, _
        ByVal dest As V4.DataObjectV421.Device.UserAuth.CUserInfo) As V4.DataObjectV421.Device.UserAuth.CUserInfo

            ' Stage one gets Nothing as its destination and produces a fresh V3.0 user. Only stage
            ' two sees the caller's dest, and its return value is what the caller receives.
            Dim tempV30 As V3.DataObjectV30.Device.UserAuth.CUserInfo

            '23toV30
            tempV30 = V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            '30toV421
            Return V4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CUser.ConvertItem(tempV30, dest)
        End Function

        ''' <summary>
        '''CAuthUserSettingをUnityV23からUnityV4.21にデータ変換を行う
        ''' </summary>
        ''' <param name="source">UnityV23のユーザ認証インターフェース</param>
        ''' <param name="dest">UnityV4.21のユーザ設定クラス</param>
        ''' <returns>UnityV4.21のユーザ設定クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                     ByRef dest As V4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting) _
                                     As V4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
            ' Intermediate V3.0 authentication user setting passed from stage one to stage two.
            Dim objCAuthUserSetting As V3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' Nothing-valued V3.0 setting handed to stage one as its destination; the lowercase v3
            ' in the call resolves to the same V3 namespace.
            Dim intDef As V3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            'V23toV30
            objCAuthUserSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, intDef)

            'V30toV421
            Return V4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CUser.ConvertAuthUserSetting(objCAuthUserSetting, dest)

        End Function
        ''' <summary>
        '''CTypeCounterをUnityV23からUnityV4.21にデータ変換を行う
        ''' </summary>
        ''' <param name="source">UnityV23のタイプカウンタ</param>
        ''' <param name="dest">UnityV4.21のタイプカウンタ</param>
        ''' <returns>UnityV4.21のタイプカウンタ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                     ByRef dest As V4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) As V4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter

            ' The counter types match those in CTrack.ConvertTypeCounter, but this path goes
            ' through the CUser stage converters, so a change to the CTrack stage converters does
            ' not affect user counters.
            Dim objCTypeCounter As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Nothing-valued V3.0 counter given to stage one as its destination.
            Dim intDef As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            'V23toV30
            objCTypeCounter = V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, intDef)

            'V30toV421
            Return V4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CUser.ConvertTypeCounter(objCTypeCounter, dest)

        End Function
        ''' <summary>
        '''CSizeCounterをUnityV23からUnityV4.21にデータ変換を行う
        ''' </summary>
        ''' <param name="source">UnityV23のサイズカウンタ</param>
        ''' <param name="dest">UnityV4.21のサイズカウンタ</param>
        ''' <returns>UnityV4.21のサイズカウンタ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                     ByRef dest As V4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) As V4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter

            ' Intermediate V3.0 size counter produced by the CUser stage-one converter and passed
            ' on to the CUser stage-two converter.
            Dim objCSizeCounter As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Typed Nothing placeholder used as stage one's destination, as in the other parameter
            ' converters.
            Dim intDef As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            'V23toV30
            objCSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, intDef)

            'V30toV421
            Return V4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CUser.ConvertSizeCounter(objCSizeCounter, dest)

        End Function
    End Class
End Namespace
