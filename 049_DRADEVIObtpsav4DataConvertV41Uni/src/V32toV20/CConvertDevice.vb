' Converts device setting objects from V3.2 form to V2.0 form. Whole device objects go in a single
' call to the V3.2 library's own V3.2-to-V2.0 converter. Authentication settings, tracking records
' and user records take three hops: V3.2 to V3.0 and V3.0 to V2.3 in the V4.1 converter, then V2.3
' to V2.0 in the V2.3 converter. The hops must run innermost first, because each hop's output type
' is the next hop's input type. No class keeps state, and the intermediate hops are given Nothing
' as their destination, so only the last hop sees the caller's dest or destination collection.
Namespace V32toV20

    ''' <summary>
    ''' V3.2形式オブジェクトからV2.0形式オブジェクトへ変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' V3.2 から V2.0 への変換
        ''' </summary>
        ''' <param name="_Device">変換元の機器設定情報</param>
        ''' <returns>変換後の機器設定情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice

            ' The device object is not routed through V3.0 and V2.3 the way the UserAuth classes
            ' below are. The result is exactly what the V3.2 library's V3.2-to-V2.0 converter
            ' returns for _Device.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.CConvertDevice.DeviceToV20(_Device)

        End Function

        ''' <summary>
        ''' V3.2 から V2.0 への変換
        ''' </summary>
        ''' <param name="source">変換元の機器設定情報</param>
        ''' <returns>変換後の機器設定情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData

            ' This is the same single-call handoff as DeviceToV20, applied to the device data
            ' object alone, so this part can be converted without a whole CDevice.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.CConvertDevice.DataDataToV20(source)

        End Function


    End Class

End Namespace


Namespace V32toV20.UserAuth

    ''' <summary>
    ''' V3.2 から V2.0 への認証設定情報の内容のデータ型を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' V3.2 から V2.0 への認証設定情報の内容のデータ型を変換
        ''' </summary>
        ''' <param name="source">変換元の認証設定情報</param>
        ''' <param name="dest">変換後の認証設定情報</param>
        ''' <returns>変換後の認証設定情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                                     ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) _
                                                     As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

            ' Read this line inside out: source becomes a V3.0 object, and that becomes a V2.3
            ' object. Both of those hops get Nothing as their destination, so the caller's dest
            ' stays untouched until the last hop.
            Dim m_V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)
            ' Only this V2.3-to-V2.0 hop gets dest. Because dest is ByRef here and handed on, if
            ' this hop assigns a new object to it, the caller's variable refers to that object as
            ' well as to the return value.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(m_V23, dest)

        End Function

        ''' <summary>
        ''' V3.2 から V2.0 へ認証設定情報の型を変換
        ''' </summary>
        ''' <param name="source">変換元の認証設定情報のドメインリスト</param>
        ''' <returns>変換後の認証設定情報のドメインリスト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList( _
        ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim returnValue As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The domain list follows the same V3.2 to V3.0 to V2.3 order. These list converters
            ' take no destination, so each hop works only from the previous hop's result.
            Dim ItemListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertList(source))
            ' The V2.3 list from the two nested hops is the only input to the last hop, and that
            ' hop's result is passed back unchanged.
            returnValue = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(ItemListV23)
            Return returnValue

        End Function

    End Class

End Namespace


Namespace V32toV20.UserAuth

    ''' <summary>
    ''' V3.2形式オブジェクトからV2.0オブジェクトへ変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

#Region "追跡情報コレクションに対する処理"

        ''' <summary>
        ''' 追跡情報コレクションのV3.2形式オブジェクトから、V2.0形式のオブジェクトを作成
        ''' </summary>
        ''' <param name="sourceList">変換元の追跡情報コレクション</param>
        ''' <returns>変換後の追跡情報コレクション</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) _
                                        As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

            Dim returnValue As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
            ' The whole tracking collection goes through V3.0 to V2.3 before any V2.0 object is
            ' built. The V2.3 collection is only a working value and is not handed back to the
            ' caller.
            Dim ItemListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList))
            ' The V2.3 library builds the V2.0 collection from that intermediate collection, not
            ' from sourceList.
            returnValue = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(ItemListV23)
            Return returnValue

        End Function

        ''' <summary>
        ''' 追跡情報コレクションのV3.2形式オブジェクトを、V2.0形式のオブジェクトコレクションへ移し変え
        ''' </summary>
        ''' <param name="sourceList">変換元の追跡情報コレクション</param>
        ''' <param name="destList">変換後の追跡情報コレクション</param>
        ''' <param name="intStartIndex">変換元の追跡情報コレクションの移し変え開始インデックス</param>
        ''' <returns>変換後の追跡情報コレクションの移し変え開始インデックス</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                                                                ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                                    ByVal intStartIndex As Integer) As Integer

            ' Nothing is moved straight from sourceList. The full source collection is first
            ' turned into an intermediate V2.3 collection by the two CreateCollection hops, and
            ' then that result is moved.
            Dim ItemListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList))
            ' destList and intStartIndex reach only this last hop, so the start index is applied
            ' to the intermediate V2.3 collection. The Integer returned is that hop's result,
            ' passed back unchanged.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(ItemListV23, destList, intStartIndex)

        End Function

#End Region 'コレクションに対する処理

#Region "追跡情報"

        ''' <summary>
        ''' 追跡情報のV3.2形式オブジェクトから、V2.0形式のオブジェクトを作成
        ''' </summary>
        ''' <param name="source">変換元の追跡情報</param>
        ''' <param name="dest">変換後の追跡情報</param>
        ''' <returns>変換後の追跡情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, _
                                                     ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) _
                                                     As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

            ' The tracking record goes from V3.2 to V3.0 to V2.3, with Nothing as the destination
            ' at both hops.
            Dim m_V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            ' dest is ByVal in this method, unlike ConvertTrackSetting and the counter methods. So
            ' if the last hop replaces the reference, the caller gets the converted object only
            ' through the return value.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(m_V23, dest)

        End Function

#End Region 'アイテムに対する処理

#Region "追跡情報に含まれるオブジェクトに対する処理"

        ''' <summary>
        ''' 認証設定情報(追跡設定情報) のV3.2形式オブジェクトから、V2.0形式のオブジェクトを作成
        ''' </summary>
        ''' <param name="source">変換元の機能単位設定情報(追跡設定情報)</param>
        ''' <param name="dest">変換後の機能単位設定情報(追跡設定情報)</param>
        ''' <returns>変換後の機能単位設定情報(追跡設定情報)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
                                                             ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) _
                                                             As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            ' Converts the track setting part of a tracking record on its own, using the CTrack
            ' converters at each hop. The two nested hops run first and get Nothing as their
            ' destination.
            Dim m_V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            ' The ByRef dest is handed through to the V2.3-to-V2.0 hop, so any object that hop
            ' assigns to dest reaches the caller's variable.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(m_V23, dest)

        End Function

        ''' <summary>
        ''' ユーザーカウント情報(カラー種別カウンタ) のV3.2形式オブジェクトから、V2.0形式のオブジェクトを作成
        ''' </summary>
        ''' <param name="source">変換元のユーザーカウント情報(カラー種別カウンタ)</param>
        ''' <param name="dest">変換後のユーザーカウント情報(カラー種別カウンタ)</param>
        ''' <returns>変換後のユーザーカウント情報(カラー種別カウンタ)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                                                            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' These counter overloads use the CTrack converters at every hop. CUser has overloads
            ' with the same names and parameter types that use the CUser converters instead, so
            ' the class named in the call decides which path runs.
            Dim m_V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            ' As in ConvertTrackSetting, only this last hop receives the caller's dest.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(m_V23, dest)

        End Function

        ''' <summary>
        ''' ユーザーカウント情報(用紙用紙サイズカウンタ) のV3.2形式オブジェクトから、V2.0形式のオブジェクトを作成
        ''' </summary>
        ''' <param name="source">変換元のユーザーカウント情報(用紙用紙サイズカウンタ)</param>
        ''' <param name="dest">変換後のユーザーカウント情報(用紙用紙サイズカウンタ)</param>
        ''' <returns>変換後の機能単位設定情報(用紙用紙サイズカウンタ)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                                                            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' Paper size counters follow the same CTrack path as the colour type counters above:
            ' V3.2 to V3.0, then to V2.3, with Nothing as the destination for both hops.
            Dim m_V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            ' The caller's ByRef dest goes only to this V2.3-to-V2.0 hop, and the hop's result is
            ' returned unchanged.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(m_V23, dest)

        End Function

#End Region 'オブジェクト内包プロパティのコンバート

    End Class

End Namespace


Namespace V32toV20.UserAuth

    ''' <summary>
    ''' V3.2形式オブジェクトからV2.0オブジェクトへ変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

#Region "ユーザー情報コレクションに対する処理"

        ''' <summary>
        ''' ユーザー情報コレクションのV3.2形式オブジェクトから、V2.0形式のオブジェクトを作成
        ''' </summary>
        ''' <param name="sourceList">変換元のユーザー情報コレクション</param>
        ''' <returns>変換後のユーザー情報コレクション</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) _
                                        As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection

            Dim returnValue As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
            ' The user collection is converted to V2.3 in two nested hops through V3.0, using the
            ' CUser converters of the V4.1 library rather than the CTrack ones.
            Dim ItemListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList))
            ' This hop builds the V2.0 collection from the intermediate V2.3 collection;
            ' returnValue only carries its result out.
            returnValue = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(ItemListV23)
            Return returnValue

        End Function

        ''' <summary>
        ''' ユーザー情報コレクションのV3.2形式オブジェクトを、V2.0形式のオブジェクトコレクションへ移し変え
        ''' </summary>
        ''' <param name="sourceList">変換元のユーザー情報コレクション</param>
        ''' <param name="destList">変換後のユーザー情報コレクション</param>
        ''' <param name="intStartIndex">変換元のユーザー情報コレクションの移し変え開始インデックス</param>
        ''' <returns>変換後のユーザー情報コレクションの移し変え開始インデックス</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                                                ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                    ByVal intStartIndex As Integer) As Integer

            ' As in CTrack.MoveCollection, the full source collection is converted first, and
            ' destList is not involved until the last hop.
            Dim ItemListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList))
            ' The V2.3 library's MoveCollection applies the start index and destList to the
            ' intermediate V2.3 user collection. Its Integer result is returned as is.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(ItemListV23, destList, intStartIndex)

        End Function

#End Region 'コレクションに対する処理

#Region "ユーザー情報"

        ''' <summary>
        ''' ユーザー情報のV3.2形式オブジェクトから、V2.0形式のオブジェクトを作成
        ''' </summary>
        ''' <param name="source">変換元のユーザー情報</param>
        ''' <param name="dest">変換後のユーザー情報</param>
        ''' <returns>変換後のユーザー情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, _
                                                     ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo) _
                                                     As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

            ' The user record passes from V3.2 to V3.0 to V2.3. Both nested hops get Nothing, so
            ' neither one writes into the caller's dest.
            Dim retObj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            ' dest is ByVal here, as in CTrack.ConvertItem. Any new object the last hop assigns to
            ' dest is seen by the caller only through the return value.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(retObj, dest)

        End Function

#End Region 'アイテムに対する処理

#Region "ユーザー情報に含まれるオブジェクトに対する処理"

        ''' <summary>
        ''' 認証設定情報(ユーザ認証設定情報) のV3.2形式オブジェクトから、V2.0形式のオブジェクトを作成
        ''' </summary>
        ''' <param name="source">変換元の機能単位設定情報(ユーザ認証設定情報)</param>
        ''' <param name="dest">変換後の機能単位設定情報(ユーザ認証設定情報)</param>
        ''' <returns>変換後の機能単位設定情報(ユーザ認証設定情報)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                                As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            ' Converts the user authentication setting part of a user record. Unlike ConvertItem
            ' for the record itself, dest is ByRef here, so the destination can also come back
            ' through the argument.
            Dim m_V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
            ' Only this V2.3-to-V2.0 hop sees dest, and its result is returned unchanged.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(m_V23, dest)

        End Function

        ''' <summary>
        ''' ユーザーカウント情報(カラー種別カウンタ) のV3.2形式オブジェクトから、V2.0形式のオブジェクトを作成
        ''' </summary>
        ''' <param name="source">変換元のユーザーカウント情報(カラー種別カウンタ)</param>
        ''' <param name="dest">変換後のユーザーカウント情報(カラー種別カウンタ)</param>
        ''' <returns>変換後のユーザーカウント情報(カラー種別カウンタ)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                                                            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' This has the same name and parameter types as CTrack.ConvertTypeCounter, but every
            ' hop uses the CUser converters, so which class is named decides which converters run.
            Dim m_V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(m_V23, dest)

        End Function

        ''' <summary>
        ''' ユーザーカウント情報(用紙用紙サイズカウンタ) のV3.2形式オブジェクトから、V2.0形式のオブジェクトを作成
        ''' </summary>
        ''' <param name="source">変換元のユーザーカウント情報(用紙用紙サイズカウンタ)</param>
        ''' <param name="dest">変換後のユーザーカウント情報(用紙用紙サイズカウンタ)</param>
        ''' <returns>変換後の機能単位設定情報(用紙用紙サイズカウンタ)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                                                            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' The paper size counter takes the CUser path too: V3.2 to V3.0 to V2.3 with Nothing
            ' as the destination, then the last hop with the caller's ByRef dest.
            Dim m_V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(m_V23, dest)

        End Function

#End Region 'オブジェクト内包プロパティのコンバート

    End Class

End Namespace
