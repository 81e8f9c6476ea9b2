' Filters a device data object down to the records whose edit flag marks them as registered,
' appended or modified. getDataV2 reads objDevice.DeviceDataB02 and runs the same Select Case test
' in three independent passes, over Address.AbbrCollection, Authentication.TrackCollection and
' Authentication.UserCollection. Each accepted item is added to the matching collection of a newly
' created CDevice. Each pass skips its collection when it is Nothing.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant

Namespace Utility
    Friend Class ConvertDataObject
        '--------------------------------------------------------------------------
        'バージョン定数定義
        '--------------------------------------------------------------------------
        Const VERSION_V1 As String = "1.1"
        Const VERSION_V2 As String = "2.0"

        '****************************************************************************
        '* メソッド名        Decode                                                 *
        '* 機能              認証ツールにて暗号化されたファイルを標準形式に解読した *
        '*                   DataObjectを返却する                                   *
        '* 引数 input        strFileName  ：暗号化されたファイル名                  *
        '*                   strCryptoKey ：暗号化キー                             *
        '* 引数 output       objDevice    ：DeviceDataB02を格納したDataObject      *
        '* 戻り値            True         ：正常（アドレス情報 ＞ 0）               *
        '*                   False        ：異常                                    *
        '*                                  例外発生、データ0件                     *
        '****************************************************************************
        Friend Function Decode(ByVal strFileName As String, ByVal strCryptoKey As String, ByRef objDevice As CDevice) As Boolean
            Return False
        End Function

        '****************************************************************************
        '* メソッド名        getDataV2                                              *
        '* 機能              認証ツールにて暗号化されたファイルを解読した           *
        '*                   CDeviceを返却する                                      *
        '* 引数 input        objDevice ：全データを格納したCDevice                  *
        '* 戻り値            DeviceDataB02を格納したCDevice                         *
        '****************************************************************************
        Private Shared Function getDataV2(ByVal objDevice As CDevice) As CDevice
            ' Returns a new CDevice holding only the address, track and user entries whose
            ' EditFlag is Registered, Appended or Modified, in their source order. Entries with any other flag
            ' are left out, and objDevice is only read, never changed.
            Dim objResult As New CDevice
            Dim I As Integer
            Dim J As Integer

            ' Inside the nested With blocks unqualified members refer to objDevice, so every Add
            ' spells out objResult in full.
            With objDevice.DeviceDataB02                ' デバイスデータ
                'Addressが存在すれば処理する
                With .Address
                    ' Nothing here means there is no address list to filter and the loop is
                    ' skipped; the Add calls below rely on New CDevice having created the target
                    ' collections, since Add on a Nothing collection would throw out of the
                    ' function.
                    If .AbbrCollection IsNot Nothing Then
                        '-------------------------------------------------------------------------------
                        '   アドレス情報CollectionがNothing以外の場合
                        '-------------------------------------------------------------------------------
                        For I = 0 To .AbbrCollection.Count - 1
                            ' アドレス情報のEditFlagプロパティの値で判定
                            Select Case .AbbrCollection(I).EditFlag
                                ' Registered, Appended and Modified fall through to the Add below;
                                ' every other flag reaches Case Else and Continue For skips the
                                ' item. With flags Modified, any other value and Appended at
                                ' indexes 0 to 2, the result receives items 0 and 2 in that order.
                                Case CEnumDefine.EEditFlag.Registered _
                                    , CEnumDefine.EEditFlag.Appended _
                                    , CEnumDefine.EEditFlag.Modified
                                    'OR条件にマッチして処理を継続する
                                Case Else
                                    ' 処理対象外なので次のデータへ
                                    Continue For
                            End Select

                            ' アドレス情報取得
                            Call objResult.DeviceDataB02.Address.AbbrCollection.Add(.AbbrCollection(I))
                        Next I
                    End If
                End With

                'Authenticationが存在すれば処理する
                With .Authentication
                    ' Tracks are filtered independently of addresses, so an empty or Nothing
                    ' address list does not affect this pass.
                    If .TrackCollection IsNot Nothing Then
                        '-------------------------------------------------------------------------------
                        '   トラック情報CollectionがNothing以外の場合
                        '-------------------------------------------------------------------------------
                        ' トラック情報の数だけループ
                        For I = 0 To .TrackCollection.Count - 1
                            ' Updateされた新規レコードのみ取得
                            Select Case .TrackCollection(I).EditFlag
                                ' Same three-flag test as for addresses; although the comment
                                ' above speaks of new records, Modified items are kept too.
                                Case CEnumDefine.EEditFlag.Registered _
                                    , CEnumDefine.EEditFlag.Appended _
                                    , CEnumDefine.EEditFlag.Modified
                                    'OR条件にマッチして処理を継続する
                                Case Else
                                    ' 処理対象外なので次のデータへ
                                    Continue For
                            End Select

                            ' トラック情報取得
                            Call objResult.DeviceDataB02.Authentication.TrackCollection.Add(.TrackCollection(I))
                        Next I
                    End If
                End With

                'adding start 20091130
                'Authenticationが存在すれば処理する
                With .Authentication
                    ' Users sit under the same Authentication object as tracks but are checked on
                    ' their own, so a Nothing TrackCollection does not skip this block.
                    If .UserCollection IsNot Nothing Then
                        '-----------------------------------------------------------------------
                        '   ユーザー情報CollectionがNothing以外の場合
                        '-----------------------------------------------------------------------
                        ' ユーザー情報の数だけループ
                        For J = 0 To .UserCollection.Count - 1
                            ' Updateされたレコードのみ取得
                            Select Case .UserCollection(J).EditFlag
                                ' Same filter again; changing which flags count means editing all
                                ' three Select Case blocks alike.
                                Case CEnumDefine.EEditFlag.Registered _
                                    , CEnumDefine.EEditFlag.Appended _
                                    , CEnumDefine.EEditFlag.Modified
                                    ' OR条件にマッチして処理を継続する
                                Case Else
                                    ' 処理対象外なので次のデータへ
                                    Continue For
                            End Select

                            ' ユーザー情報取得
                            Call objResult.DeviceDataB02.Authentication.UserCollection.Add(.UserCollection(J))
                        Next J
                    End If
                End With
                'adding end 20091130

            End With

            ' When nothing matched, the caller still gets a CDevice, never Nothing.
            Return objResult
        End Function
    End Class
End Namespace
