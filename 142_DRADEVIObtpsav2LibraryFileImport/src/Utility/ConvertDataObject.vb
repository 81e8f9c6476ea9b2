' Loads a backup file into a device object for import. Decode gets the container from
' CBackupDataFactory.LoadFromFileWithCrypto and checks that it holds a first entry with integrated
' data and an accepted header version. It then hands that entry's device to getDataV2. getDataV2
' builds a new CDevice that holds only the abbreviation, track and user entries whose edit flag is
' Registered, Appended or Modified. The class keeps no state; its two version constants are its
' only shared values.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV2.Logic
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Utility
Friend Class ConvertDataObject
#Region " 定数 "        '################################################################################
    '   定数定義                                                                                        '
    '################################################################################


    Private Const VERSION_V1 As String = "1.1"  '' ''セキュリティーパッチ対応 11/12/05(1.4.9.3)
    ''' <summary>
    ''' Decode treats both version strings the same way and sends either one through getDataV2. Any
    ''' other header version makes Decode return False, even when the container loaded and holds
    ''' data.
    ''' </summary>
    Private Const VERSION_V2 As String = "2.0"  '' ''セキュリティーパッチ対応 11/12/05(1.4.9.3)
#End Region

#Region " メンバー変数 "        '################################################################################
    '   メンバー変数                                                                                    '
    '################################################################################


#End Region

#Region " コンストラクタ "      '################################################################################
    '   コンストラクタ                                                                                  '
    '################################################################################


#End Region

#Region " プロパティ "          '################################################################################
    '   プロパティ                                                                                      '
    '################################################################################


#End Region

#Region " インターフェイス実装 "'################################################################################
    '   インターフェイス実装                                                                            '
    '################################################################################


#End Region

#Region " 継承メソッド "        '################################################################################
    '   継承メソッド                                                                                    '
    '################################################################################


#End Region

#Region " メソッド "            '################################################################################
    '   メソッド                                                                                        '
    '################################################################################
    ''' <summary>
    ''' 復号処理: プラグインがローカルファイル・バックアップとして保存した .bin
    ''' (バックアップコンテナの XML を暗号化キーで AES 暗号化したもの) を読み込み、
    ''' 先頭の機器のデータを getDataV2 で絞り込んで返す。
    ''' キー不一致・形式不正・未対応の版数は False。
    ''' </summary>
    Friend Function Decode(ByVal strFileName As String, ByVal strCryptoKey As String, ByRef objDevice As DataObject.CDevice) As Boolean
        ' Decode relies only on what the factory returns. A Nothing result is rejected by the next
        ' check, the same way as an empty list.
        Dim objContainer As DRADEVIO.bt.psa.v2.Backup.CCommonBackupContainer = DRADEVIO.bt.psa.v2.Backup.CBackupDataFactory.LoadFromFileWithCrypto(strFileName, strCryptoKey)
        ' OrElse matters here: each test runs only when the earlier ones passed. So MfpDataList(0)
        ' is read only when Count is above zero.
        If objContainer Is Nothing OrElse objContainer.MfpDataList.Count = 0 OrElse objContainer.MfpDataList(0).IntegratedMfpData Is Nothing Then
            Return False
        End If
        Select Case objContainer.FileHeader.FileFormatVersion
            Case VERSION_V1, VERSION_V2
                ' Only the first entry is used, and any further entries in MfpDataList are
                ' ignored. objDevice is assigned only on this path, so after any False return the
                ' caller's variable keeps its previous value.
                objDevice = getDataV2(objContainer.MfpDataList(0).IntegratedMfpData.Device)
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Builds the filtered result that Decode returns, without changing the input device. A Nothing
    ''' device or Nothing DeviceDataB02 throws at the With, and Decode has no Catch for it.
    ''' </summary>
    Private Shared Function getDataV2(ByVal objDevice As DataObject.CDevice) As DataObject.CDevice
        Dim objRetDevice As New DataObject.CDevice
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        With objDevice.DeviceDataB02

            With .Address
                ' A Nothing source collection is skipped. The result then keeps whatever the new
                ' CDevice starts with for that list.
                If Not .AbbrCollection Is Nothing Then
                    For i = 0 To .AbbrCollection.Count - 1
                        ' The three listed flags have empty Case bodies, so they fall out of the
                        ' Select and reach Add. Any other flag hits Continue For. For example,
                        ' entries flagged Registered, then some other value, then Modified give
                        ' two adds, in their original order.
                        Select Case .AbbrCollection(i).EditFlag
                            Case Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        objRetDevice.DeviceDataB02.Address.AbbrCollection.Add(.AbbrCollection(i))
                    Next
                End If
            End With

            ' Track entries follow the same flag rule and go into the result's
            ' Authentication.TrackCollection.
            With .Authentication
                If Not .TrackCollection Is Nothing Then
                    For j = 0 To .TrackCollection.Count - 1
                        Select Case .TrackCollection(j).EditFlag
                            Case Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        objRetDevice.DeviceDataB02.Authentication.TrackCollection.Add(.TrackCollection(j))
                    Next
                End If
            End With

            With .Authentication
                If Not .UserCollection Is Nothing Then
                    For k = 0 To .UserCollection.Count - 1
                        Select Case .UserCollection(k).EditFlag
                            Case Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        objRetDevice.DeviceDataB02.Authentication.UserCollection.Add(.UserCollection(k))
                    Next
                End If
            End With

        End With

        ' Only the three filtered lists are filled. Nothing else from the input device is carried
        ' into the returned object.
        Return objRetDevice
    End Function
#End Region

End Class
End Namespace
