' Builds a v2 file-import request for track (account) data, then turns the v2 result of that
' import into track records. ExecuteLoad converts the request and result to their v3 forms and
' switches on the v3 status. On NONE it seeds the v3 request with the device's current track rows
' and, given a VersionKey, runs the v3 import controller. On OK it reads the returned row tables
' into a V30B track collection. MakeRequest supplies the VersionKey and the track settings that
' ExecuteLoad later receives in _Request. ExecuteLoad reports problems through outStrError rather
' than exceptions.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV40


Namespace Wizard.track
    ''' <summary>
    ''' Both functions are Shared and share no state, so callers use them without creating an
    ''' instance.
    ''' </summary>
    Public Class CFileImportControl

        Private myParentForm As System.Windows.Forms.Form

        ''' <summary>
        ''' Fills a new v2 request field by field from the arguments plus fixed settings: track
        ''' import item, a 1000-row limit, Japan mode and the application's product name as message
        ''' box title.
        ''' </summary>
        Public Shared Function MakeRequest(ByVal _KeyList As ArrayList, ByVal isPasswordOnly As Boolean, ByVal parentForm As System.Windows.Forms.Form, ByVal helpNamespace As String) As bt.psa.v2.Library.FileImportLib.Data.CRequest
            Dim objRequest As New bt.psa.v2.Library.FileImportLib.Data.CRequest
            Dim ImportPath As String
            Dim fileImportControllerV3 As v3.Library.FileImportLibV40.CFileImportController
            Dim objRequestV3 As v3.Library.FileImportLibV40.Data.CRequest = New v3.Library.FileImportLibV40.Data.CRequest
            Dim objResultV3 As v3.Library.FileImportLibV40.Data.CResult = New v3.Library.FileImportLibV40.Data.CResult
            fileImportControllerV3 = New v3.Library.FileImportLibV40.CFileImportController
            ImportPath = ""

            'V1_0_102追加start
            'Issue No.117 show version
            Dim DataObject As New v3.DataObjectV30.CDevice
            ' The key of a freshly created v3 device marks the request's data version, and
            ' ExecuteLoad's NONE path needs it. If VersionKey is Nothing or empty, ExecuteLoad
            ' skips the import controller and reports a file-format failure.
            objRequest.VersionKey = DataObject.Key()
            'V1_0_102追加end
            objRequest.ImportItem = bt.psa.v2.Library.FileImportLib.Constant.Fixed.EImportItem.Track

            ' True restricts the track request to the password track type; False leaves that flag
            ' off.
            objRequest.TrackRequestItems.TrackTypePassword = isPasswordOnly
            Dim key As String
            ' Every key in _KeyList is appended in list order. An empty list leaves KeyList empty
            ' without raising an error.
            For Each key In _KeyList
                objRequest.TrackRequestItems.KeyList.Add(key)
            Next

            ' The row limit takes effect only together with LIMIT_YES. LimitMaxRowCount alone
            ' would not cap the import at 1000 rows.
            objRequest.ImportLimitSetting.Limit = bt.psa.v2.Library.FileImportLib.Constant.Fixed.ELimit.LIMIT_YES
            objRequest.ImportLimitSetting.LimitMaxRowCount = 1000

            '共通設定
            objRequest.CommonSetting.ParentForm = parentForm
            ' The helpNamespace argument is stored unchanged as the help path. ParentForm lets the
            ' import screens be owned by the caller's form.
            objRequest.CommonSetting.HelpPath = helpNamespace
            'V1_0_140 start
            '取込み画面機能長さ制限
            objRequest.CommonSetting.IsJapan = True
            'V1_0_140 end
            objRequest.CommonSetting.MessageBoxTitle = System.Windows.Forms.Application.ProductName

            ' Nothing is validated here, so a null parentForm or helpNamespace passes straight
            ' into the request.
            Return objRequest
        End Function

        ''' <summary>
        ''' Returns the converted tracks only when the final status is OK and at least one row was
        ''' read. Every other path returns the empty collection created at the start.
        ''' </summary>
        Public Shared Function ExecuteLoad(ByVal _Request As bt.psa.v2.Library.FileImportLib.Data.CRequest, _
        ByVal _Result As bt.psa.v2.Library.FileImportLib.Data.CResult, ByRef outStrError As String) As bt.psa.v3.DataObjectV30B.Device.UserAuth.CTrackInfoCollection

            Dim fileImportControllerV3 As v3.Library.FileImportLibV40.CFileImportController
            Dim objRequestV3 As v3.Library.FileImportLibV40.Data.CRequest = New v3.Library.FileImportLibV40.Data.CRequest
            Dim objResultV3 As v3.Library.FileImportLibV40.Data.CResult = New v3.Library.FileImportLibV40.Data.CResult
            fileImportControllerV3 = New v3.Library.FileImportLibV40.CFileImportController
            Dim objV30B_DeviceV2_2 As v2.DataObjectV23.CDevice = New v2.DataObjectV23.CDevice
            Dim objV30B_DeviceV3_0 As v3.DataObjectV30.CDevice = New v3.DataObjectV30.CDevice
            Dim objV30B_TrackInfoCollection As New v3.DataObjectV30B.Device.UserAuth.CTrackInfoCollection

            ' Both v2 objects are loaded into their v3 counterparts first. The result's v3 status
            ' decides which branch of the first Select runs.
            objRequestV3.SetV3DataObject(_Request)
            objResultV3.SetV3DataObject(_Result)
            '(2/17)追加ここから
            Select Case objResultV3.Status
                ' Existing rows are looked up in a fixed order: a v3.0 device, then a v2.3 device,
                ' then the result's own data object. Only the first match seeds the request. If
                ' none matches, the request goes ahead with no seeded rows.
                Case v3.Library.FileImportLibV40.Constant.Fixed.EStatus.NONE
                    ' Copy gives the loop below its own DeviceDataB02. It keeps the new device
                    ' from sharing that data with the device stored in _Result.
                    If _Result.ContainsDevice(objV30B_DeviceV3_0.Key) Then
                        '初期値設定（変更データ）
                        objV30B_DeviceV3_0.DeviceDataB02 = DirectCast(_Result.GetDevice(objV30B_DeviceV3_0.Key), v3.DataObjectV30.CDevice).DeviceDataB02.Copy
                        ' Each existing track becomes one Hashtable under five distinct ETrackKey
                        ' keys. TrackInfoObject holds the CTrackInfo itself, so the controller
                        ' gets both the field values and the original object.
                        For Each objV30Track As v3.DataObjectV30.Device.UserAuth.CTrackInfo In objV30B_DeviceV3_0.DeviceDataB02.Authentication.TrackCollection

                            Dim ht As New Hashtable
                            ht.Add(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackName, objV30Track.TrackSetting.TrackName)
                            ht.Add(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackPassword, objV30Track.TrackSetting.TrackPassword)
                            ht.Add(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackInfo, objV30Track.TrackSetting.TrackInfo)
                            ht.Add(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.EditFlag, objV30Track.EditFlag)
                            ht.Add(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackInfoObject, objV30Track)
                            objRequestV3.ImportData.DeviceData.TrackCollection.Add(ht)
                        Next

                        '複合機のオブジェクトに追加
                        'データ変換
                        Select Case objV30B_DeviceV3_0.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
                            ' The string track type is mapped to the controller's enum. A string
                            ' matching none of the four cases leaves DeviceData.TrackType at
                            ' whatever value it already had.
                            Case "None"
                                objRequestV3.ImportData.DeviceData.TrackType = v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.None
                            Case "OnWithUserAuthentication"
                                objRequestV3.ImportData.DeviceData.TrackType = v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.OnWithUserAuthentication
                            Case "AccountPassword"
                                objRequestV3.ImportData.DeviceData.TrackType = v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.AccountPassword
                            Case "Password"
                                objRequestV3.ImportData.DeviceData.TrackType = v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.Password
                        End Select
                    ElseIf _Result.ContainsDevice(objV30B_DeviceV2_2.Key) Then
                        '初期値設定（変更データ）
                        objV30B_DeviceV2_2.DeviceDataB02 = DirectCast(_Result.GetDevice(objV30B_DeviceV2_2.Key), v2.DataObjectV23.CDevice).DeviceDataB02.Copy
                        ' The v2.3 data is copied and then converted to v3.0. The seeding loop and
                        ' type mapping below therefore work on the same v3.0 shape as the first
                        ' branch.
                        objV30B_DeviceV3_0.DeviceDataB02 = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(objV30B_DeviceV2_2.DeviceDataB02)
                        For Each objV30Track As v3.DataObjectV30.Device.UserAuth.CTrackInfo In objV30B_DeviceV3_0.DeviceDataB02.Authentication.TrackCollection
                            Dim ht As New Hashtable
                            ht.Add(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackName, objV30Track.TrackSetting.TrackName)
                            ht.Add(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackPassword, objV30Track.TrackSetting.TrackPassword)
                            ht.Add(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackInfo, objV30Track.TrackSetting.TrackInfo)
                            ht.Add(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.EditFlag, objV30Track.EditFlag)
                            ht.Add(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackInfoObject, objV30Track)
                            objRequestV3.ImportData.DeviceData.TrackCollection.Add(ht)
                        Next

                        '複合機のオブジェクトに追加
                        'データ変換
                        Select Case objV30B_DeviceV3_0.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
                            Case "None"
                                objRequestV3.ImportData.DeviceData.TrackType = v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.None
                            Case "OnWithUserAuthentication"
                                objRequestV3.ImportData.DeviceData.TrackType = v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.OnWithUserAuthentication
                            Case "AccountPassword"
                                objRequestV3.ImportData.DeviceData.TrackType = v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.AccountPassword
                            Case "Password"
                                objRequestV3.ImportData.DeviceData.TrackType = v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.Password
                        End Select
                    ElseIf _Result.ContainsDevice(_Result.DataObject.Key) Then
                        '初期値設定（共通項目データ）
                        objV30B_DeviceV3_0.DeviceDataB02 = v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(DirectCast(_Result.GetDevice(_Result.DataObject.Key), v2.DataObject.CDevice).DeviceDataB02).Copy
                        For Each objV30Track As v3.DataObjectV30.Device.UserAuth.CTrackInfo In objV30B_DeviceV3_0.DeviceDataB02.Authentication.TrackCollection
                            Dim ht As New Hashtable
                            ht.Add(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackName, objV30Track.TrackSetting.TrackName)
                            ht.Add(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackPassword, objV30Track.TrackSetting.TrackPassword)
                            ht.Add(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackInfo, objV30Track.TrackSetting.TrackInfo)
                            ht.Add(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.EditFlag, objV30Track.EditFlag)
                            ht.Add(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackInfoObject, objV30Track)
                            objRequestV3.ImportData.DeviceData.TrackCollection.Add(ht)
                        Next

                        '複合機のオブジェクトに追加
                        'データ変換
                        Select Case objV30B_DeviceV3_0.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
                            Case "None"
                                objRequestV3.ImportData.DeviceData.TrackType = v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.None
                            Case "OnWithUserAuthentication"
                                objRequestV3.ImportData.DeviceData.TrackType = v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.OnWithUserAuthentication
                            Case "AccountPassword"
                                objRequestV3.ImportData.DeviceData.TrackType = v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.AccountPassword
                            Case "Password"
                                objRequestV3.ImportData.DeviceData.TrackType = v3.Library.FileImportLibV40.Constant.Fixed.ETrackType.Password
                        End Select
                    End If

                    ' Only the NONE path reaches this check. A request without a VersionKey
                    ' skips the import controller and is reported as a file format failure.
                    If (_Request.VersionKey Is Nothing) OrElse ("".Equals(_Request.VersionKey)) Then
                        objResultV3.Status = v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                    Else
                        ' The controller's result replaces objResultV3 entirely. The second Select
                        ' reads its status and row tables, not the values loaded from _Result.
                        objResultV3 = fileImportControllerV3.Execute(objRequestV3)
                    End If

                ' When the status is already OK, nothing is seeded and the controller is not run.
                ' The rows read below are the DeviceData of the result that was loaded at the
                ' start.
                Case v3.Library.FileImportLibV40.Constant.Fixed.EStatus.OK
                    '初期値設定（共通項目データ）
                    objV30B_DeviceV3_0.DeviceDataB02 = v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(_Result.DataObject.DeviceData).Copy
            End Select
            '(2/17)追加ここまで

            Select Case objResultV3.Status

                ' This reads objResultV3.Status again, and by now it may differ from the first
                ' switch. In the NONE path it was replaced by the controller's result or set to
                ' FileFormat.
                Case v3.Library.FileImportLibV40.Constant.Fixed.EStatus.OK

                    ' Each returned table becomes a new CTrackInfo. A missing key leaves that
                    ' setting at the CTrackInfo default, so a table with only TrackName still
                    ' yields a row.
                    For Each objTrackInfoTable As Hashtable In objResultV3.DeviceData.TrackCollection
                        Dim objV30B_TrackInfo As New v3.DataObjectV30.Device.UserAuth.CTrackInfo
                        If objTrackInfoTable.ContainsKey(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackName) Then
                            objV30B_TrackInfo.TrackSetting.TrackName = CStr(objTrackInfoTable(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackName))
                        End If
                        If objTrackInfoTable.ContainsKey(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackPassword) Then
                            objV30B_TrackInfo.TrackSetting.TrackPassword = CStr(objTrackInfoTable(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackPassword))
                        End If
                        If objTrackInfoTable.ContainsKey(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackInfo) Then
                            objV30B_TrackInfo.TrackSetting.TrackInfo = CStr(objTrackInfoTable(v3.Library.FileImportLibV40.Constant.Fixed.ETrackKey.TrackInfo))
                        End If
                        ' Rows are appended to DeviceData, not to the DeviceDataB02 copy that
                        ' seeded the request. Seeded rows are therefore counted only if the
                        ' controller returns them again.
                        objV30B_DeviceV3_0.DeviceData.Authentication.TrackCollection.Add(objV30B_TrackInfo)
                    Next

                    ' The count covers the whole DeviceData track collection. For example, if the
                    ' controller returns three tables, rowCount is 3 and the rows are converted;
                    ' if it returns none, the load is reported as failed.
                    Dim rowCount As Int32 = objV30B_DeviceV3_0.DeviceData.Authentication.TrackCollection.Count
                    'V1_0_111変更start
                    If rowCount > 0 Then
                        ' The v3.0 tracks are converted into the V30B collection that the function
                        ' returns. Clearing outStrError tells the caller the load succeeded.
                        objV30B_TrackInfoCollection = PluginFunction.BulkMaintenance.DataConvert.CTrackConvert.v30ToV30B(objV30B_DeviceV3_0.DeviceData.Authentication.TrackCollection)
                        outStrError = ""
                    Else
                        ' A zero-row OK result returns the empty collection created at the start,
                        ' with a failed-load message.
                        outStrError = Resource.CResourceUtility.getResource("Message_FailedDataLoad")
                    End If
                    'V1_0_111変更end

                Case v3.Library.FileImportLibV40.Constant.Fixed.EStatus.Cancel
                    ' The cancel branch stores the literal key text instead of calling
                    ' getResource, so callers receive the key itself.
                    outStrError = "Message_CancelDataLoad"

                ' If NONE is still the status after the import step, the import did not
                ' complete, so it is reported as a failed load.
                Case v3.Library.FileImportLibV40.Constant.Fixed.EStatus.NONE
                    outStrError = Resource.CResourceUtility.getResource("Message_FailedDataLoad")
                ' The remaining status cases each map to one resource message. The returned
                ' collection stays empty in all of them.
                Case v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_EMPTY
                    outStrError = Resource.CResourceUtility.getResource("Message_FailedFileEmpty")
                Case v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                    outStrError = Resource.CResourceUtility.getResource("Message_FailedFileDataNothing")
                Case v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                    outStrError = Resource.CResourceUtility.getResource("Message_FailedFileFormat")
                Case v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_SELECT
                    outStrError = Resource.CResourceUtility.getResource("Message_FailedFileSelect")
                Case v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_USE
                    outStrError = Resource.CResourceUtility.getResource("Message_FailedFileUsing")
                ' A password mismatch has its own message, separate from the general file-format
                ' failure.
                Case v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_UNMATCH_PASSWORD   'V1_0_145追加
                    outStrError = Resource.CResourceUtility.getResource("Message_FailedFileUnmatchPassword")
                ' Any other status leaves outStrError as the caller passed it in. The result is an
                ' empty collection with whatever text outStrError already held.
                Case Else
                    '異常終了

            End Select

            ' The same object is returned on every path. It holds rows only after a successful
            ' conversion at the OK branch.
            Return objV30B_TrackInfoCollection
        End Function

    End Class
End Namespace
