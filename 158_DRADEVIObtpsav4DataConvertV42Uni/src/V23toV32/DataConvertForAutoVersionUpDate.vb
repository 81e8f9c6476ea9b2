Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
'Ver3.1
#Region "CConvertDevice"
Namespace V23toV32
    ''' <summary>
    ''' Whole-device entry points: each method passes its V2.3 argument directly to the same-named
    ''' converter in the V3.2 library and returns that result untouched, with no intermediate
    ''' version, so all handling of empty or Nothing input is whatever that converter does.
    ''' </summary>
    Public Class CConvertDevice
        '*---------------------------------------------------------------------
        '* メソッド名   :DeviceToV32(CDevice)
        '* 機能         :各機種への設定の上位から下位への
        '                 カプセル化を行う(SingleModel用)
        '* 機能説明     :各機種に必ず存在する一意の設定である
        '                 CStorageList
        '* 備考         :
        '* 戻り値       :データオブジェクト
        '*---------------------------------------------------------------------
        Public Shared Function DeviceToV32(ByVal _Device As psa.v2.DataObjectV23.CDevice) As v3.DataObjectV32.CDevice
            'V3.2コンバーター呼び出し
            Return v3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DeviceToV32(_Device)
        End Function

        '*---------------------------------------------------------------------
        '* メソッド名   :DataDataToV32(CDeviceData)
        '* 機能         :各機種への設定の上位から下位への
        '                 カプセル化を行う(UnitManager用)
        '* 機能説明     :各機種に必ず存在する一意の設定である
        '                 CStorageList
        '* 備考         :
        '* 戻り値       :
        '*---------------------------------------------------------------------
        Public Shared Function DataDataToV32(ByVal source As psa.v2.DataObjectV23.Device.CDeviceData) As v3.DataObjectV32.Device.CDeviceData
            'V3.2コンバーター呼び出し
            Return v3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DataDataToV32(source)
        End Function
    End Class
End Namespace

#End Region

#Region "CCommon"
Namespace V23toV32.Common
    ''' <summary>
    ''' Stateless helpers shared by the conversions; neither method touches any object other than
    ''' its argument.
    ''' </summary>
    Public Class CCommon

        '*-----------------------------------------------------------------------*
        '* メソッド名   :ChengeBoolean(String)
        '* 機能         :Stringのブール値をBoolean型に変換する
        '* 備考         :
        '* 戻り値       :true:有 false:無
        '*-----------------------------------------------------------------------*
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to "", so both Nothing and
            ' empty text return False here without ever reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case and also numeric text, where
                ' "0" gives False and "1" or "-5" gives True; any other text, such as "yes" or "
                ' true" with odd spacing it cannot parse, raises InvalidCastException, which
                ' nothing here catches.
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' The V2.3 and V3.2 edit-flag enums are separate types, so each member is matched by name
        ''' to the target member of the same name rather than copied as a number; a value added to
        ''' only one enum needs its own Case here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag
            '3.2 -> 3.1 -> 2.3 で future からの最新機種を受ける可能性がある
            '必ず、なんらかの値に変換し帰す。　提案仕様より。

            Select Case objEditFlag
                ' Seven members are mapped one to one. A value that matches no Case leaves the
                ' Select with no Return executed, so the function yields the default of the V3.2
                ' enum, which is numeric zero cast to that type.
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class
End Namespace
#End Region

#Region "CUser"
'*
'Conversions for CUserInfoCollection  BTUnity/Data/Device/UserAuth/CUserInfoCollection.vb, CUserInfo.vb
'*
Namespace V23toV322.UserAuth
    ''' <summary>
    ''' Unlike the other converter classes in this file, it sits in the V23toV322 namespace, routes
    ''' through V4.0 instead of V3.0, and returns V3.22 types from the V4 object library; every
    ''' method calls the V23toV40 converter first and the V40toV322 converter second.
    ''' </summary>
    Public Class CUser
        '*---------------------------------------------------------------------
        '* メソッド名   :CreateCollection(psa.DataObject.Device.UserAuth.CUserInfoCollection)As psa.DataObject.Device.UserAuth.CUserInfoCollection 
        '* 機能         :按分(V2.3 -> V4.0 -> V3.22)
        '*              
        '*---------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection

            ' D1 holds the V4.0 intermediate collection; it lives only between the two steps and
            ' is never returned to the caller.
            Dim D1 As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
            Dim D2 As v4.DataObjectV322.Device.UserAuth.CUserInfoCollection

            ' The second step is given D1, not sourceList, because it takes V4.0 types only;
            ' swapping the order of these two calls would not compile.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(sourceList)
            D2 = v4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CUser.CreateCollection(D1)

            ' The caller gets only the V3.22 collection; the V4.0 collection in D1 is dropped when
            ' the method ends.
            Return D2

        End Function
        '*---------------------------------------------------------------------
        '* メソッド名   :MoveCollection(psa.DataObject.Device.UserAuth.CUserInfoCollection,psa.DataObject.Device.UserAuth.CUserInfoCollection,Integer)
        '* 機能         :按分(V2.3 -> V4.0 -> V3.22)
        '* 機能説明     :
        '*---------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Here only one intermediate is kept: the whole V2.3 list is first turned into a V4.0
            ' collection, and the final step places its items into destList.
            Dim D1 As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection

            D1 = v4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(sourceList)
            ' destList and intStartIndex reach the V40toV322 move unchanged, and its Integer
            ' result is returned as is, so the meaning of that number and any range check on the
            ' start index belong to that converter.
            Return v4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CUser.MoveCollection(D1, destList, intStartIndex)

        End Function
        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertItem()
        '* 機能         :オブジェクト間のコピー
        '* 機能説明     :
        '* 備考         :
        '* 戻り値       :変換後オブジェクト
        '*---------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As psa.v4.DataObjectV322.Device.UserAuth.CUserInfo) As psa.v4.DataObjectV322.Device.UserAuth.CUserInfo

            Dim D1 As v4.DataObjectV40.Device.UserAuth.CUserInfo
            Dim D2 As v4.DataObjectV322.Device.UserAuth.CUserInfo

            ' The first step is given Nothing as its destination, so the V4.0 item it returns
            ' cannot come from dest; only the second step is handed the caller's object.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CUser.ConvertItem(source, Nothing)
            ' dest is taken ByVal in this method, so if the second step replaces the object rather
            ' than filling it, the caller's own variable still points at the old one; callers
            ' should keep the returned value.
            D2 = v4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CUser.ConvertItem(D1, dest)
            ' D2 is the converted V3.22 item from the second step, returned directly.
            Return D2

        End Function
        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertAuthUserSetting(psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting,psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting)As psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
        '* 機能         :CAuthUserSetting型のコンバートを行う(V2.3 -> V4.0 -> V3.22)
        '*
        '*---------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting

            Dim D1 As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
            Dim D2 As v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting

            ' As in the other methods here, the V2.3 setting is first turned into a fresh V4.0
            ' setting with no destination supplied.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            ' dest is ByRef and goes to the second step unchanged; the caller may pass an existing
            ' V3.22 setting or Nothing, and in either case should use the returned value.
            D2 = v4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CUser.ConvertAuthUserSetting(D1, dest)
            Return D2

        End Function
        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertTypeCounter(psa.DataObject.Device.UserAuth.Parameter.CTypeCounter, psa.DataObject.Device.UserAuth.Parameter.CTypeCounter)As psa.DataObject.Device.UserAuth.Parameter.CTypeCounter
        '* 機能         :CTypeCounter型のコンバートを行う()
        '*
        '*---------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

            Dim D1 As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            Dim D2 As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

            ' The V2.3 counter becomes a V4.0 counter first, with Nothing as destination, so
            ' nothing in dest is read at this stage.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            ' Only this step sees dest; the V4.0 counter in D1 is discarded once the V3.22 counter
            ' is returned.
            D2 = v4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CUser.ConvertTypeCounter(D1, dest)
            Return D2

        End Function

        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertSizeCounter(psa.DataObject.Device.UserAuth.Parameter.CSizeCounter, psa.DataObject.Device.UserAuth.Parameter.CSizeCounter)As psa.DataObject.Device.UserAuth.Parameter.CSizeCounter
        '* 機能         :CSizeCounter型のコンバートを行う()
        '*
        '*---------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

            Dim D1 As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            Dim D2 As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

            ' Same two-step route as the other counters: V2.3 to V4.0 first, with no destination.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            ' The second step converts D1 into the caller's V3.22 counter object, and that result
            ' is returned.
            D2 = v4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CUser.ConvertSizeCounter(D1, dest)
            Return D2

        End Function



    End Class

End Namespace

#End Region

#Region "CAbbr"
Namespace V23toV32.Address
    ''' <summary>
    ''' Converts V2.3 Address CAbbr collections and items to V3.2 through a V3.0 intermediate,
    ''' always calling the V23toV30 converter before the V30toV32 converter.
    ''' </summary>
    Public Class CAbbr
        '*---------------------------------------------------------------------
        '* メソッド名   :CreateCollection(CAbbrCollection)
        '* 機能         :CAbbrCollectionの作成を行う(V2.3 -> V3.0 -> V3.2)
        '* 機能説明     :
        '* 備考         :
        '* 戻り値       :CAbbrCollection
        '*---------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As psa.v3.DataObjectV32.Device.Address.CAbbrCollection

            ' D1 is the V3.0 collection between the two steps, and D2 is the V3.2 result.
            Dim D1 As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim D2 As v3.DataObjectV32.Device.Address.CAbbrCollection

            ' The V2.3 list is turned into a complete V3.0 collection before any V3.2 object
            ' exists.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ' The V30toV32 step receives only the V3.0 collection, so it cannot see any field of
            ' the V2.3 source that the first step did not carry over.
            D2 = v4.DataConvertV42.UnityToUnity.V30toV32.Address.CAbbr.CreateCollection(D1)
            Return D2

        End Function
        '*---------------------------------------------------------------------
        '* メソッド名   :MoveCollection(psa.v2.DataObjectV23.Device.Address.CAbbrCollection,psa.v3.DataObjectV32.Device.Address.CAbbrCollection,Integer)
        '* 機能         :V2.3-->V3.2
        '* 機能説明     :CAbbrCollectionの作成を行う
        '* 備考         :
        '* 戻り値       :1:成功 0:失敗
        '*---------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As psa.v3.DataObjectV32.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' One intermediate suffices, because the final step places items straight into
            ' destList rather than returning a new collection.
            Dim D1 As v3.DataObjectV30.Device.Address.CAbbrCollection


            ' The full V2.3 list is converted to V3.0 first, whatever intStartIndex is; the index
            ' is used only by the move that follows.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ' The start index and destination go to the V30toV32 move unchanged, and its Integer
            ' result is passed back to the caller.
            Return v4.DataConvertV42.UnityToUnity.V30toV32.Address.CAbbr.MoveCollection(D1, destList, intStartIndex)


        End Function
        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertItem(psa.v2.DataObjectV23.Device.Address.CAbbr,psa.v3.DataObjectV32.Device.Address.CAbbr)
        '* 機能         :V2.3-->V3.2
        '* 機能説明     :CAbbrオブジェクトのコンバートを行う
        '* 備考         :
        '* 戻り値       :変換後オブジェクト
        '*---------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v3.DataObjectV32.Device.Address.CAbbr) As v3.DataObjectV32.Device.Address.CAbbr
            Dim D1 As v3.DataObjectV30.Device.Address.CAbbr
            Dim D2 As v3.DataObjectV32.Device.Address.CAbbr


            ' Nothing is passed as the destination here, so the V3.0 item is newly produced by the
            ' first converter and never shares state with dest.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)
            ' dest is ByRef and is handed to the second step as is; the returned D2 is the
            ' converted V3.2 item.
            D2 = v4.DataConvertV42.UnityToUnity.V30toV32.Address.CAbbr.ConvertItem(D1, dest)
            Return D2

        End Function

    End Class
End Namespace

#End Region

#Region "CTrack"
'*
'Conversions for CTrackInfoCollection  BTUnity/Data/Device/UserAuth/CTrackInfoCollection.vb, CTrackInfo.vb
'*
Namespace V23toV32.UserAuth
    ''' <summary>
    ''' Converts V2.3 UserAuth CTrack collections, items and their parameter types to V3.2 through
    ''' V3.0. It lives in the V23toV32 namespace, unlike CUser, which targets V3.22 through V4.0.
    ''' </summary>
    Public Class CTrack
        '*---------------------------------------------------------------------
        '* メソッド名   :CreateCollection(psa.DataObject.Device.UserAuth.CTrackInfoCollection)As psa.DataObject.Device.UserAuth.CTrackInfoCollection 
        '* 機能         :按分(V2.3 -> V3.0 -> V3.2)
        '*              
        '*---------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection

            Dim D1 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim D2 As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection

            ' The V2.3 list becomes a V3.0 collection first; the V3.2 step accepts only that type.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' The V3.0 collection is converted into the V3.2 collection that this method returns.
            D2 = v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CTrack.CreateCollection(D1)

            Return D2

        End Function
        '*---------------------------------------------------------------------
        '* メソッド名   :MoveCollection(psa.DataObject.Device.UserAuth.CTrackInfoCollection,psa.DataObject.Device.UserAuth.CTrackInfoCollection,Integer)
        '* 機能         :按分(V2.3 -> V3.0 -> V3.2)
        '* 機能説明     :
        '*---------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim D1 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' The whole source list is converted to V3.0 before the move, so the start index
            ' affects only where items land in destList.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' destList and intStartIndex pass through unchanged, and the Integer from the V30toV32
            ' move is returned as is.
            Return v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CTrack.MoveCollection(D1, destList, intStartIndex)

        End Function
        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertItem()
        '* 機能         :オブジェクト間のコピー
        '* 機能説明     :
        '* 備考         :
        '* 戻り値       :変換後オブジェクト
        '*---------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo) As psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo

            Dim D1 As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            Dim D2 As v3.DataObjectV32.Device.UserAuth.CTrackInfo

            ' The first step gets Nothing as its destination, so the V3.0 item is independent of
            ' dest.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            ' dest is ByVal in this method, so a replacement object made by the second step would
            ' not reach the caller's variable; use the returned item.
            D2 = v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertItem(D1, dest)
            Return D2

        End Function
        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertTrackSetting(psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting,psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting)As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
        '* 機能         :CTrackSetting型のコンバートを行う(V2.3 -> V3.0 -> V3.2)
        '*
        '*---------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting

            Dim D1 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim D2 As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting

            ' The V2.3 setting becomes a V3.0 setting with no destination supplied.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            ' dest is ByRef and is given only to the second step, and the V3.2 setting it produces
            ' is returned.
            D2 = v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTrackSetting(D1, dest)
            Return D2

        End Function
        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertTypeCounter(psa.DataObject.Device.UserAuth.Parameter.CTypeCounter, psa.DataObject.Device.UserAuth.Parameter.CTypeCounter)As psa.DataObject.Device.UserAuth.Parameter.CTypeCounter
        '* 機能         :CTypeCounter型のコンバートを行う()
        '*
        '*---------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            Dim D1 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim D2 As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            ' These counter conversions go through the CTrack converters, not the CUser ones, so
            ' their output is the V3.2 counter type and not the V3.22 one.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            ' The caller's dest goes only to this second step, and the V3.0 counter in D1 is
            ' dropped afterwards.
            D2 = v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTypeCounter(D1, dest)
            Return D2

        End Function

        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertSizeCounter(psa.DataObject.Device.UserAuth.Parameter.CSizeCounter, psa.DataObject.Device.UserAuth.Parameter.CSizeCounter)As psa.DataObject.Device.UserAuth.Parameter.CSizeCounter
        '* 機能         :CSizeCounter型のコンバートを行う()
        '*
        '*---------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            Dim D1 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim D2 As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            ' As with the type counter, the V2.3 size counter is first turned into V3.0 with no
            ' destination.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            ' The V3.0 counter is converted into the caller's V3.2 counter, and that result is
            ' returned.
            D2 = v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertSizeCounter(D1, dest)
            Return D2

        End Function

    End Class

End Namespace

#End Region

#Region "CAuthSetting"

Namespace V23toV32.UserAuth
    ''' <summary>
    ''' Converts V2.3 UserAuth CAuthSetting data to V3.2 through V3.0, using the same two-step order
    ''' as the other classes.
    ''' </summary>
    Public Class CAuthSetting
        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertItem(psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting,psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting)
        '* 機能         :オブジェクトのコンバートを行う(V2.3 -> V3.0 -> V3.2)
        '* 機能説明     :
        '* 困った点     :
        '* 備考         :
        '* 戻り値       :変換後オブジェクト
        '*---------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting) As psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting

            Dim D1 As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Dim D2 As v3.DataObjectV32.Device.UserAuth.CAuthSetting

            ' Nothing is the destination for the V3.0 step, so the caller's dest plays no part
            ' until the second call.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            ' The V3.0 setting is converted into the caller's V3.2 setting, and the result is
            ' returned.
            D2 = v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertItem(D1, dest)
            Return D2
        End Function

        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertList(psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo)As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        '* 機能         :CActiveDirectoryDomainInfo型のコンバートを行う(V2.3 -> V3.0 -> V3.2)
        '*---------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo        '変換

            ' Despite its name, ConvertList takes and returns a single CActiveDirectoryDomainInfo
            ' object rather than a collection, and it follows the same Nothing-then-dest pattern.
            Dim D1 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim D2 As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            ' The second step gets the caller's dest unchanged and yields the V3.2 domain info
            ' that is returned.
            D2 = v4.DataConvertV42.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(D1, dest)
            Return D2

        End Function

    End Class
End Namespace

#End Region

#Region "CIPFiltering"
Namespace V23toV32.Admin
    ''' <summary>
    ''' Converts V2.3 network CIPFiltering settings and their address ranges to V3.2 through V3.0.
    ''' </summary>
    Public Class CIPFiltering
        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertItem(psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering,psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering)
        '* 機能         :オブジェクトのコンバートを行う(V2.3 -> V3.0 -> V3.2)
        '* 機能説明     :
        '* 困った点     :
        '* 備考         :
        '* 戻り値       :変換後オブジェクト
        '*---------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering                '変換後

            Dim D1 As psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim D2 As psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering

            ' The V2.3 filter setting is converted to V3.0 with Nothing as destination, so nothing
            ' in dest is read at this stage.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            ' Only this step is given dest, and its V3.2 result is what the method returns.
            D2 = v4.DataConvertV42.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertItem(D1, dest)
            Return D2
        End Function

        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertList(CFilteringAddressRange)
        '* 機能         :コレクションのコンバートを行う(V2.3 -> V3.0 -> V3.2)
        '*---------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange        '変換後

            ' Neither step here takes a destination argument: the address range is converted V2.3
            ' to V3.0 and then to V3.2, and the caller gets the object the second step returns.
            Dim D1 As psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim D2 As psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
            ' D1 must be the V3.0 range from the line above; the V30toV32 step does not accept the
            ' V2.3 type.
            D2 = v4.DataConvertV42.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertList(D1)
            Return D2
        End Function
    End Class
End Namespace

#End Region

#Region "CWeekTimer"

Namespace V23toV32.Admin
    ''' <summary>
    ''' Converts V2.3 CWeeklyTimer settings and their parameter types to V3.2 through V3.0. Its four
    ''' methods are independent and may be called in any order.
    ''' </summary>
    Public Class CWeeklyTimer

        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertItem(psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer,psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer)
        '* 機能         :オブジェクトのコンバートを行う(V2.3 -> V3.0 -> V3.2)
        '* 機能説明     :
        '* 困った点     :
        '* 備考         :
        '* 戻り値       :変換後オブジェクト
        '*---------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim D1 As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim D2 As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The V2.3 timer is converted to V3.0 with no destination, and the result feeds the
            ' next step.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' dest is ByRef and goes only to the V30toV32 step, and the V3.2 timer it returns is
            ' passed back.
            D2 = v4.DataConvertV42.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertItem(D1, dest)
            Return D2
        End Function

        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertList(psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection)As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        '* 機能         :CWeeklyTimerSettingCollectionコレクションのコンバートを行う(V2.3 -> V3.0 -> V3.2)
        '* 機能説明     :
        '* 困った点     :
        '* 備考         :
        '* 戻り値       :変換後オブジェクト
        '*---------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Like CIPFiltering.ConvertList, this takes no destination: each step returns its own
            ' collection, and only the V3.2 one in D2 reaches the caller.
            Dim D1 As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim D2 As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The V2.3 collection is converted to V3.0 first; the V3.2 step takes only that type.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            D2 = v4.DataConvertV42.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertList(D1)
            Return D2
        End Function

        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertLunchTime(psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime,psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime)
        '* 機能         :CLunchTime型のコンバートを行う(V2.3 -> V3.0 -> V3.2)
        '* 機能説明     :
        '* 困った点     :
        '* 備考         :
        '* 戻り値       :変換後オブジェクト
        '*---------------------------------------------------------------------
        Public Shared Function ConvertLunchTime(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim D1 As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim D2 As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' The V2.3 lunch-time setting becomes V3.0 with Nothing as destination.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' The caller's dest is given to this second step only, and its V3.2 result is
            ' returned.
            D2 = v4.DataConvertV42.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertLunchTime(D1, dest)
            Return D2
        End Function

        '*---------------------------------------------------------------------
        '* メソッド名   :ConvertOverTime(psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime,psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime)
        '* 機能         :COverTime型のコンバートを行う(V2.3 -> V3.0 -> V3.2)
        '* 機能説明     :
        '* 困った点     :
        '* 備考         :
        '* 戻り値       :変換後オブジェクト
        '*---------------------------------------------------------------------
        Public Shared Function ConvertOverTime(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim D1 As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim D2 As psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The V2.3 overtime setting becomes V3.0 with no destination supplied.
            D1 = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' The V3.0 value is converted into the caller's V3.2 object, and the result is
            ' returned; D1 is dropped when the method ends.
            D2 = v4.DataConvertV42.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertOverTime(D1, dest)
            Return D2
        End Function
    End Class
End Namespace

#End Region
