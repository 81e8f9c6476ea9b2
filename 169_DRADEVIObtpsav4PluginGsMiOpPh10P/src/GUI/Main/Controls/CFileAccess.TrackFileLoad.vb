' Imports one device's track entries from a file into the device passed in, and returns a message
' key describing the outcome. A version 2 import request is built from the device (common
' settings, a row limit, the keys of existing tracks and the device key) and run through the
' parent form. Its request and result are then converted to version 3. When the status is NONE,
' the device found in the version 2 result is turned into the unified V345 form and its tracks are
' packed into hashtables for the version 3 controller. When the final status is OK, the imported
' tracks are built into a fresh device, merged into the target and validated; every other status
' maps to its own message key.
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileExportLibV40
Imports DRADEVIO.bt.psa.v3.Library.FileExportLibV40.Constant

Imports DRADEVIO.bt.psa.v2.Library.FileImportLib

Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant

Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity

Namespace GUI.Main.Controls
Partial Public Class CFileAccess

#Region "Import.Load"
    ''' <summary>
    ''' objDeviceInfo is the device that receives the import. The return value is a message key:
    ''' empty when at least one track was merged, otherwise the key for the failure or cancel
    ''' status.
    ''' </summary>
    Public Function LoadTrackFromFile(ByRef objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice) As String
        Dim requestV2 As New DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CRequest
        Dim resultV2 As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CResult
        Dim requestV3 As New DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data.CRequest
        Dim resultV3 As New DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data.CResult
        ' The controller is used only when the version 2 status is NONE and a version key is
        ' present.
        Dim controller As New DRADEVIO.bt.psa.v3.Library.FileImportLibV40.CFileImportController

        ' Count returned by AuthTrack; it alone decides between success and
        ' "Message_FailedDataLoad" on the OK path.
        Dim cntDest As Integer
        Dim objDestDevice As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
        ' Starts empty, so any status that no case below handles returns an empty string.
        Dim msg As String = ""

        With requestV2

            ' The second argument is True only when the device's market area equals the exact
            ' string "Japan".
            setCommonSetting(.CommonSetting, objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")

            With .ImportLimitSetting

                .Limit = DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.ELimit.LIMIT_YES
                ' Caps the number of rows the import may add, using the count taken from the
                ' target device's authentication data.
                .LimitMaxRowCount = Utility.CTrack.GetEmptyCount(objDeviceInfo.DeviceData.Authentication)                                '追加数設定

            End With

            .ImportItem = DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EImportItem.TRACK

            With .TrackRequestItems

                ' This flag decides whether KeyList holds existing track passwords or existing
                ' track names.
                .TrackTypePassword = myParameterInfo.IsTrackTypePassword(objDeviceInfo)

                If .TrackTypePassword Then
                    For Each trackInfo As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo In objDeviceInfo.DeviceData.Authentication.TrackCollection
                        ' Entries with an empty value or marked Deleted are skipped. For example,
                        ' tracks "Sales" (Deleted), "Dev" and "" give KeyList = {"Dev"} in name
                        ' mode.
                        If trackInfo.TrackSetting.TrackPassword <> "" And trackInfo.EditFlag <> DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                            .KeyList.Add(trackInfo.TrackSetting.TrackPassword)
                        End If
                    Next
                Else
                    For Each trackInfo As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo In objDeviceInfo.DeviceData.Authentication.TrackCollection
                        If trackInfo.TrackSetting.TrackName <> "" And trackInfo.EditFlag <> DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                            .KeyList.Add(trackInfo.TrackSetting.TrackName)
                        End If
                    Next
                End If

            End With

            ' The device key becomes the version key; the NONE branch later refuses to run the
            ' controller when this is Nothing or empty.
            .VersionKey = objDeviceInfo.Key

        End With

        'Importコントローラーの呼び出し
        resultV2 = myParentForm.FileImportExecute(requestV2)

        'ver.3へ変換
        requestV3.SetV3DataObject(requestV2)
        ' Both request and result are converted, so from here on the version 3 status drives which
        ' branch runs.
        resultV3.SetV3DataObject(resultV2)

        'データオブジェクトは、Ver.3以上をメインとする
        '旧Verとの互換性が必要な場合は、別途共通ライブラリ(DataConvert)を使用する
        Dim tmpV2Device As New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
        ' Holds the found device in unified V345 form so that both NONE branches pack tracks from
        ' the same type.
        Dim tmpV345Device As New DRADEVIO.bt.psa.v4.DataObjectV345.CDevice

        ' Only NONE leads to the version 3 controller. OK keeps the converted result as is, and
        ' any other status goes straight to the message mapping below.
        Select Case (resultV3.Status)
            Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.NONE
                '比較対象のデバイス情報を取得する
                If (resultV2.ContainsDevice(objDeviceInfo.Key)) Then
                    'ユニティへのdeviceコピー
                    tmpV345Device.DeviceDataB02 = DirectCast(resultV2.GetDevice(objDeviceInfo.Key), DRADEVIO.bt.psa.v4.DataObjectV345.CDevice).DeviceDataB02.Copy
                    ' Each track is packed into a Hashtable keyed by ETrackKey. TrackInfoObject
                    ' carries the whole track object, which is what a binary file load uses later.
                    For Each TmpTrackV3 As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo In tmpV345Device.DeviceDataB02.Authentication.TrackCollection
                        ' A new Hashtable for each track keeps entries from sharing keys; Add
                        ' would throw on a repeated key within one table.
                        Dim argValuesV3 As New Collections.Hashtable
                        argValuesV3.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackName, TmpTrackV3.TrackSetting.TrackName)
                        argValuesV3.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackPassword, TmpTrackV3.TrackSetting.TrackPassword)
                        argValuesV3.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackInfo, TmpTrackV3.TrackSetting.TrackInfo)
                        argValuesV3.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.EditFlag, TmpTrackV3.EditFlag)
                        argValuesV3.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackInfoObject, TmpTrackV3)

                        requestV3.ImportData.DeviceData.TrackCollection.Add(argValuesV3)
                    Next

                    ' Track認証情報
                    Dim Users As String = tmpV345Device.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
                    ' The track type is matched as an exact string. Any other text leaves
                    ' requestV3's TrackType at whatever value it already had.
                    If Users = "None" Then
                        requestV3.ImportData.DeviceData.TrackType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.None

                    ElseIf Users = "OnWithUserAuthentication" Then
                        requestV3.ImportData.DeviceData.TrackType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.OnWithUserAuthentication
                    ElseIf Users = "AccountPassword" Then
                        requestV3.ImportData.DeviceData.TrackType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.AccountPassword
                    ElseIf Users = "Password" Then
                        ' "Password" maps to ETrackType.Password.
                        requestV3.ImportData.DeviceData.TrackType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.Password
                    End If
                ElseIf (resultV2.ContainsDevice(tmpV2Device.Key)) Then
                    ' Second lookup: the device stored under a new V23 device's key is copied and
                    ' converted with V23toV345 before packing.
                    tmpV2Device.DeviceDataB02 = DirectCast(resultV2.GetDevice(tmpV2Device.Key), DRADEVIO.bt.psa.v2.DataObjectV23.CDevice).DeviceDataB02.Copy
                    'ユニティへのdeviceコピー
                    tmpV345Device.DeviceDataB02 = V23toV345.CConvertDevice.DataDataToV345(tmpV2Device.DeviceDataB02)
                    ' Same packing as the first branch, but the tracks come from the converted
                    ' copy.
                    For Each TmpTrackV3 As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo In tmpV345Device.DeviceDataB02.Authentication.TrackCollection
                        Dim argValuesV3 As New Collections.Hashtable
                        argValuesV3.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackName, TmpTrackV3.TrackSetting.TrackName)
                        argValuesV3.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackPassword, TmpTrackV3.TrackSetting.TrackPassword)
                        argValuesV3.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackInfo, TmpTrackV3.TrackSetting.TrackInfo)
                        argValuesV3.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.EditFlag, TmpTrackV3.EditFlag)
                        argValuesV3.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackInfoObject, TmpTrackV3)

                        requestV3.ImportData.DeviceData.TrackCollection.Add(argValuesV3)
                    Next
                    ' Track認証情報
                    Dim Users As String = tmpV2Device.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
                    ' Same string-to-ETrackType mapping as the first branch.
                    If Users = "None" Then
                        requestV3.ImportData.DeviceData.TrackType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.None

                    ElseIf Users = "OnWithUserAuthentication" Then
                        requestV3.ImportData.DeviceData.TrackType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.OnWithUserAuthentication
                    ElseIf Users = "AccountPassword" Then
                        requestV3.ImportData.DeviceData.TrackType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.AccountPassword
                    ElseIf Users = "Password" Then
                        requestV3.ImportData.DeviceData.TrackType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.Password
                    End If
                ElseIf (resultV2.ContainsDevice(resultV2.DataObject.Key)) Then
                    V20toV345.CConvertDevice.DataDataToV345(DirectCast(resultV2.GetDevice(resultV2.DataObject.Key), DRADEVIO.bt.psa.v2.DataObject.CDevice).DeviceDataB02).Copy()
                End If

                ' Without a target version key the controller is skipped and the status becomes
                ' ERROR_FILE_FORMAT.
                If requestV2.VersionKey Is Nothing OrElse "".Equals(requestV2.VersionKey) Then
                    resultV3.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                Else
                    ' resultV3 is replaced by the controller's result, so the Select below sees
                    ' the controller's status and track collection, not the converted version 2
                    ' result.
                    resultV3 = controller.Execute(requestV3)
                End If

            Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.OK
                Dim tmpDevice As DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData = V20toV345.CConvertDevice.DataDataToV345(resultV2.DataObject.DeviceData)
                tmpDevice.Copy()
        End Select

        ' Imported tracks go into a separate device first, so the target's collection changes only
        ' through the AuthTrack merge below.
        objDestDevice = New DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
        With resultV3

            Select Case (.Status)
                Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.OK

                    ' Each hashtable is one imported track, keyed by ETrackKey.
                    For Each argValuesV3 As Collections.Hashtable In .DeviceData.TrackCollection

                        Dim tmpTrack As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo
                        ' For files that are not binary, only name, password and info are copied
                        ' into a new CTrackInfo. The EditFlag stored in the hashtable is not
                        ' carried over.
                        If Not (IsLoadedBinFile(.FileClass)) Then
                            tmpTrack.TrackSetting.TrackName = CStr(argValuesV3(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackName))
                            tmpTrack.TrackSetting.TrackPassword = CStr(argValuesV3(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackPassword))
                            tmpTrack.TrackSetting.TrackInfo = CStr(argValuesV3(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackInfo))
                            objDestDevice.DeviceData.Authentication.TrackCollection.Add(tmpTrack)
                        Else
                            ' For binary files the stored track object itself is reused. Its
                            ' TrackID is blanked on that same object before it is added.
                            DirectCast(argValuesV3(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackInfoObject), DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo).TrackSetting.TrackID = ""
                            objDestDevice.DeviceData.Authentication.TrackCollection.Add(DirectCast(argValuesV3(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackInfoObject), DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo))
                        End If

                    Next
                    ' Template-based track selection runs only for files that are not binary,
                    ' after every imported track has been added.
                    If Not IsLoadedBinFile(.FileClass) Then CTemplateAccess.SelectTrack(objDestDevice.DeviceData.Authentication.TrackCollection, objDeviceInfo, myParameterInfo)

                    ' AuthTrack works from the imported collection against the target's
                    ' collection. Its count decides the message: for example, 3 imported tracks
                    ' with 0 counted gives "Message_FailedDataLoad".
                    cntDest = Utility.CTrack.AuthTrack(objDestDevice.DeviceData.Authentication.TrackCollection, objDeviceInfo.DeviceData.Authentication.TrackCollection, False)
                    ' Validation runs on the target's track collection whatever count AuthTrack
                    ' returned, checking it against the target's auth and security settings.
                    Utility.CTrack.ImportDataValidator(objDeviceInfo.DeviceData.Authentication.AuthSetting, _
                                                       objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                                       objDeviceInfo.DeviceData.Authentication.TrackCollection)
                    If 0 < cntDest Then

                        msg = ""

                    Else
                        msg = "Message_FailedDataLoad"
                    End If

                ' The remaining cases only set a message key for the version 3 status. No tracks
                ' are built and the target device is not touched.
                Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.CANCEL
                    msg = "Message_CancelDataLoad"
                Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.NONE
                    ' NONE here means the status was still NONE after the first Select, which is
                    ' treated as a failed load.
                    msg = "Message_FailedDataLoad"
                Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_EMPTY
                    msg = "Message_FailedFileEmpty"
                Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                    msg = "Message_FailedFileFormat"
                Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                    msg = "Message_FailedFileDataNothing"
                Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_SELECT
                    msg = "Message_FailedFileSelect"
                Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_USE
                    msg = "Message_FailedFileUsing"
                Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_UNMATCH_PASSWORD
                    msg = "Message_FailedFileUnmatchPassword"
                Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_UNSUPPORTED_FILE_FORMAT
                    msg = "Message_FailedFileUnsuportedFormat"

            End Select

        End With


        ' The caller gets either an empty string or one of the message key names above.
        Return msg

    End Function
#End Region

End Class
End Namespace
