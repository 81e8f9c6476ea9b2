' Runs imports through CDeviceImportController and merges the returned abbreviation (speed-dial)
' entries or track entries into a CDevice. Each public method builds a new controller and fills
' its Request with common settings, an import limit, the item kind and item-specific options. It
' then calls Execute and copies the result data into the device. The result status becomes a
' message key: String.Empty for success, "Message_FailedDataLoad" or "Message_CancelDataLoad". The
' parent form and CParameterInfo given to the constructor are the only shared state and feed every
' request, so calls do not depend on each other's order.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility

Imports Constant = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Constant
Imports DataObj = DRADEVIO.bt.psa.v4.DataObjectV71
Imports LibParams = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info.Parameter
Imports USC = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V20toV71.UserAuth

Namespace GUI.Main.Controls

    ''' <summary>
    ''' Holds no per-import state, so one instance can serve repeated imports; each public method
    ''' creates and discards its own controller.
    ''' </summary>
    Public Class CDeviceAccess

#Region " Field "

        ''' <summary>
        ''' Form handed to every request's CommonSetting.ParentForm, used as the owner for the
        ''' library's UI.
        ''' </summary>
        Private myParentForm As System.Windows.Forms.Form
        ''' <summary>
        ''' Supplies the message box title and the help folder, and answers per-device capability
        ''' questions such as IsSupportEmail or IsSupportFax.
        ''' </summary>
        Private myParameterInfo As CParameterInfo

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Stores both references without checking them; a Nothing argument only fails later, when
        ''' setCommonSetting or a capability query dereferences it.
        ''' </summary>
        Public Sub New(ByVal _ParentForm As System.Windows.Forms.Form, ByVal _ParameterInfo As CParameterInfo)
            myParentForm = _ParentForm
            myParameterInfo = _ParameterInfo
        End Sub

#End Region

        ''' <summary>
        ''' Shared by all three public methods so every request gets the same form, title and help
        ''' file; blnZenkaku is copied straight into IsJapan.
        ''' </summary>
        Private Sub setCommonSetting(ByVal objCommonSetting As LibParams.CCommonSetting, ByVal blnZenkaku As Boolean)
            objCommonSetting.ParentForm = myParentForm
            objCommonSetting.MessageBoxTitle = myParameterInfo.MessageBoxTitle
            ' Plain concatenation with no separator handling, so a HelpFolderPath of "C:\Help"
            ' gives "C:\Help\AdminToolHelp.chm", while "C:\Help\" would give a doubled backslash.
            objCommonSetting.HelpPath = String.Concat(New String() {myParameterInfo.HelpFolderPath, "\AdminToolHelp.chm"})
            objCommonSetting.IsJapan = blnZenkaku
        End Sub

        ''' <summary>
        ''' 機器から短縮先を読込
        ''' </summary>
        ''' <param name="intListStartRowCount">拡張リスト数</param>
        ''' <param name="intListSelectRowCount">選択リスト数</param>
        ''' <param name="objDeviceInfo">取込先データ</param>
        ''' <param name="intSelectRow">選択件数</param>
        ''' <returns>エラー区分</returns>
        Public Function LoadAbbrFromOldDevice(ByVal intListStartRowCount As Integer, ByVal intListSelectRowCount As Integer, ByRef objDeviceInfo As DataObj.CDevice, ByVal intSelectRow As Integer) As String

            ' Both the controller and the result key are local, so nothing from one call leaks
            ' into the next.
            Dim objController As CDeviceImportController
            Dim strResult As String
            Dim intStartRow As Integer

            objController = New CDeviceImportController
            strResult = String.Empty

            ' The common-setting Japan flag comes from an ordinal string comparison of MarketArea
            ' with "Japan". The send-mode IsJapan further down comes from WhatIsMyMarketArea(), so
            ' the two flags have separate sources.
            With objController.Request
                '----------------------------------------------------------------------------
                ' 共通設定
                '----------------------------------------------------------------------------
                setCommonSetting(.CommonSetting, objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")

                '----------------------------------------------------------------------------
                ' 取込制限
                '----------------------------------------------------------------------------
                With .ImportLimitSetting
                    ' LIST_SELECT makes the request carry the caller's list start and selection
                    ' counts rather than a maximum row count.
                    .Limit = Constant.Fixed.ELimit.LIST_SELECT

                    ' 選択リスト
                    .ListStartRowCount = intListStartRowCount
                    .ListSelectRowCount = intListSelectRowCount
                End With

                '----------------------------------------------------------------------------
                ' 取込項目
                '----------------------------------------------------------------------------
                .ImportItem = Constant.Fixed.EImportItem.ABBR

                '----------------------------------------------------------------------------
                ' 短縮(E-Mail/iFax),短縮(Fax),短縮(FTP),短縮(SMB)
                '----------------------------------------------------------------------------
                With .AbbrRequestItems.SendModeOptions
                    ' Each send mode is enabled only when myParameterInfo reports that the target
                    ' device supports it; String.Empty is passed as the second argument to every
                    ' two-argument query.
                    .Email = myParameterInfo.IsSupportEmail(objDeviceInfo)
                    .IFax = myParameterInfo.IsSupportIfax(objDeviceInfo)
                    .Fax = myParameterInfo.IsSupportFax(objDeviceInfo, String.Empty)
                    ' The second fax line is asked about only when fax itself is supported;
                    ' otherwise it is forced False, so FAX2Support is never True while Fax is
                    ' False.
                    If .Fax Then
                        .FAX2Support = myParameterInfo.IsSupportFax2nd(objDeviceInfo, String.Empty)
                    Else
                        .FAX2Support = False
                    End If
                    .FTP = myParameterInfo.IsSupportFtp(objDeviceInfo, String.Empty)
                    .SMB = myParameterInfo.IsSupportSmb(objDeviceInfo, String.Empty)
                    .Scanner = False        ' V3.2 22%短縮対応 設定機能上は必ずFalseとする.
                    ' The flag depends only on the enum returned by WhatIsMyMarketArea(), not on
                    ' the MarketArea string used for the common setting.
                    If objDeviceInfo.WhatIsMyMarketArea() = DataObj.Device.Common.CEnumDefine.MarketAreaType.Japan Then
                        .IsJapan = True
                    Else
                        .IsJapan = False
                    End If
                End With

                '----------------------------------------------------------------------------
                ' 自動変換サブルーチン
                '----------------------------------------------------------------------------
                .AbbrRequestItems.AutoChange = False

            End With

            '----------------------------------------------------------------------------
            ' ファイル取り込み実行 
            '----------------------------------------------------------------------------
            objController.Execute()

            ' Only OK, NONE and CANCEL are handled. Any other status leaves strResult at the
            ' String.Empty set at the start, which the caller reads the same way as success.
            Select Case objController.Result.Status

                Case Constant.Fixed.EStatus.OK

                    '----------------------------------------------------------------------------
                    ' データ取り込み先を設定
                    '----------------------------------------------------------------------------
                    Select Case objController.Result.LimitListSelect

                        ' START_ROW writes from row 0, and SELECT_ROW writes from the row the caller
                        ' passed in intSelectRow. Any other LimitListSelect value leaves
                        ' intStartRow at its Integer default of 0.
                        Case Constant.Fixed.ELimitListSelect.START_ROW
                            intStartRow = 0

                        Case Constant.Fixed.ELimitListSelect.SELECT_ROW
                            intStartRow = intSelectRow

                    End Select

                    '----------------------------------------------------------------------------
                    ' 短縮
                    '----------------------------------------------------------------------------
                    If (CAbbr.AddressAbbr(objController.Result.DataObject.DeviceData.Address.AbbrCollection, _
                                          objDeviceInfo.DeviceData.Address.AbbrCollection, _
                                          intStartRow, _
                                          myParameterInfo.IsSupportPrefixSuffix(objDeviceInfo)) > 0) Then

                        ' AddressAbbr's return value is treated as a count. For example, if it
                        ' returns 3, the result is String.Empty; 0 or less falls to the failure
                        ' key even though the controller reported OK.
                        strResult = String.Empty

                    Else

                        strResult = "Message_FailedDataLoad"

                    End If

                Case Constant.Fixed.EStatus.NONE
                    strResult = "Message_FailedDataLoad"
                Case Constant.Fixed.EStatus.CANCEL
                    strResult = "Message_CancelDataLoad"

            End Select

            ' An empty string means success; otherwise the value is a message key name, not
            ' display text.
            Return strResult

        End Function

        ''' <summary>
        ''' 機器からTrackを読込
        ''' </summary>
        ''' <param name="objDeviceInfo">取込先データ</param>
        ''' <returns>エラー区分</returns>
        Public Function LoadTrackFromOldDevice(ByRef objDeviceInfo As DataObj.CDevice) As String

            Dim objController As CDeviceImportController
            Dim strResult As String
            ' Receives CTrack.AuthTrack's return value and decides between success and failure
            ' after the merge.
            Dim intDoneNumber As Integer
            Dim objTrackInfo As CTrackInfo

            objController = New CDeviceImportController
            strResult = String.Empty

            With objController.Request
                '----------------------------------------------------------------------------
                ' 共通設定
                '----------------------------------------------------------------------------
                setCommonSetting(.CommonSetting, objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")

                '----------------------------------------------------------------------------
                ' 取込制限
                '----------------------------------------------------------------------------
                With .ImportLimitSetting
                    ' LIMIT_YES puts a cap on the rows taken. The cap is the number of empty track
                    ' slots in the device's Authentication data at the moment of the call: with 5
                    ' empty slots, LimitMaxRowCount is 5.
                    .Limit = Constant.Fixed.ELimit.LIMIT_YES                                               ' 追加モード
                    .LimitMaxRowCount = CTrack.GetEmptyCount(objDeviceInfo.DeviceData.Authentication)    ' 最大登録数
                End With

                '----------------------------------------------------------------------------
                ' 取込項目
                '----------------------------------------------------------------------------
                .ImportItem = Constant.Fixed.EImportItem.TRACK

                ' The password flag and the key list describe the device's current track setup to
                ' the controller before Execute runs.
                With .TrackRequestItems
                    '----------------------------------------------------------------------------
                    ' 認証方式
                    '----------------------------------------------------------------------------
                    .TrackTypePassword = myParameterInfo.IsTrackTypePassword(objDeviceInfo)

                    '----------------------------------------------------------------------------
                    ' 追加モードにて登録される各種リストの登録済み件数
                    '----------------------------------------------------------------------------
                    For Each objTrackInfo In objDeviceInfo.DeviceData.Authentication.TrackCollection
                        ' Only tracks with a name that are not deleted are listed. Because And
                        ' does not short-circuit, IsDeleted() is evaluated even when the name is
                        ' empty.
                        If objTrackInfo.TrackSetting.TrackName <> String.Empty And Not objTrackInfo.IsDeleted() Then
                            .KeyList.Add(objTrackInfo.TrackSetting.TrackName)
                        End If
                    Next

                End With

            End With

            '----------------------------------------------------------------------------
            ' ファイル取り込み実行 
            '----------------------------------------------------------------------------
            objController.Execute()

            Select Case objController.Result.Status

                ' On OK, the imported tracks are converted with USC.CTrack.CreateCollection and
                ' merged by CTrack.AuthTrack into the device's own TrackCollection; its return
                ' value is kept as the count for the success test.
                Case Constant.Fixed.EStatus.OK
                    '----------------------------------------------------------------------------
                    ' Track　が取り込んだ件数を設定
                    '----------------------------------------------------------------------------
                    intDoneNumber = CTrack.AuthTrack(USC.CTrack.CreateCollection _
                                                     (objController.Result.DataObject.DeviceData.Authentication.TrackCollection), _
                                                      objDeviceInfo.DeviceData.Authentication.TrackCollection, True)

                    ' Runs on the device's merged collection together with its auth setting,
                    ' security setting and mono flag. It is called whenever the status is OK, even
                    ' when AuthTrack returned 0.
                    CTrack.ImportDataValidator(objDeviceInfo.DeviceData.Authentication.AuthSetting, _
                                               objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                               objDeviceInfo.DeviceData.Authentication.TrackCollection, _
                                               objDeviceInfo.IsMonoMachine)

                    ' Same rule as the abbreviation import: a positive count means success, and
                    ' zero or less gives the failure key.
                    If intDoneNumber > 0 Then
                        strResult = String.Empty
                    Else
                        strResult = "Message_FailedDataLoad"
                    End If

                Case Constant.Fixed.EStatus.NONE
                    strResult = "Message_FailedDataLoad"
                Case Constant.Fixed.EStatus.CANCEL
                    strResult = "Message_CancelDataLoad"

            End Select

            ' Both non-OK statuses return a key. Statuses outside the three handled cases return
            ' String.Empty.
            Return strResult

        End Function

        ''' <summary>
        ''' mfdあづかり機器から短縮先を読込
        ''' </summary>
        ''' <param name="intListStartRowCount">拡張リスト数</param>
        ''' <param name="intListSelectRowCount">選択リスト数</param>
        ''' <param name="objDeviceInfo">取込先データ</param>
        ''' <param name="intSelectRow">選択件数</param>
        ''' <returns>エラー区分</returns>
        Public Function LoadAbbrFromOldDeviceVLAN(ByVal intListStartRowCount As Integer, ByVal intListSelectRowCount As Integer, ByRef objDeviceInfo As DataObj.CDevice, ByVal intSelectRow As Integer) As String

            ' Follows the same request, execute and map-status sequence as LoadAbbrFromOldDevice.
            ' It differs only in which send modes are requested and in where the imported entries
            ' are written.
            Dim objController As CDeviceImportController
            Dim strResult As String
            Dim intStartRow As Integer

            objController = New CDeviceImportController
            strResult = String.Empty

            ' Common settings and the import limit are built exactly as in LoadAbbrFromOldDevice,
            ' so both abbreviation imports use the same row-selection semantics.
            With objController.Request
                '----------------------------------------------------------------------------
                ' 共通設定
                '----------------------------------------------------------------------------
                setCommonSetting(.CommonSetting, objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")

                '----------------------------------------------------------------------------
                ' 取込制限
                '----------------------------------------------------------------------------
                With .ImportLimitSetting
                    .Limit = Constant.Fixed.ELimit.LIST_SELECT

                    ' 選択リスト
                    .ListStartRowCount = intListStartRowCount
                    .ListSelectRowCount = intListSelectRowCount
                End With

                '----------------------------------------------------------------------------
                ' 取込項目
                '----------------------------------------------------------------------------
                .ImportItem = Constant.Fixed.EImportItem.ABBR

                '----------------------------------------------------------------------------
                ' 短縮(E-Mail/iFax),短縮(Fax),短縮(FTP),短縮(SMB)
                '----------------------------------------------------------------------------
                With .AbbrRequestItems.SendModeOptions
                    ' Only Email and SMB are queried here, and the capability checks still look at
                    ' objDeviceInfo as a whole. Every other send mode is forced False regardless
                    ' of what the device supports.
                    .Email = myParameterInfo.IsSupportEmail(objDeviceInfo)
                    .SMB = myParameterInfo.IsSupportSmb(objDeviceInfo, String.Empty)
                    .IFax = False
                    .Fax = False
                    .FAX2Support = False
                    .FTP = False
                    .Scanner = False        ' V3.2 22%短縮対応 設定機能上は必ずFalseとする.
                    If objDeviceInfo.WhatIsMyMarketArea() = DataObj.Device.Common.CEnumDefine.MarketAreaType.Japan Then
                        .IsJapan = True
                    Else
                        .IsJapan = False
                    End If
                End With

                '----------------------------------------------------------------------------
                ' 自動変換サブルーチン
                '----------------------------------------------------------------------------
                .AbbrRequestItems.AutoChange = False

            End With

            '----------------------------------------------------------------------------
            ' ファイル取り込み実行 
            '----------------------------------------------------------------------------
            objController.Execute()

            ' Status handling matches the other abbreviation import, including String.Empty for
            ' any status outside OK, NONE and CANCEL.
            Select Case objController.Result.Status

                ' The source is still the result's DeviceData abbreviation collection, but the
                ' entries are written into objDeviceInfo.DeviceDataVLAN. The prefix/suffix flag is
                ' still taken from objDeviceInfo.
                Case Constant.Fixed.EStatus.OK

                    '----------------------------------------------------------------------------
                    ' データ取り込み先を設定
                    '----------------------------------------------------------------------------
                    Select Case objController.Result.LimitListSelect

                        ' As in the first abbreviation import, START_ROW writes from row 0 and
                        ' SELECT_ROW from intSelectRow. Any other value leaves intStartRow at 0.
                        Case Constant.Fixed.ELimitListSelect.START_ROW
                            intStartRow = 0

                        Case Constant.Fixed.ELimitListSelect.SELECT_ROW
                            intStartRow = intSelectRow

                    End Select

                    '----------------------------------------------------------------------------
                    ' 短縮
                    '----------------------------------------------------------------------------
                    If (CAbbr.AddressAbbr(objController.Result.DataObject.DeviceData.Address.AbbrCollection, _
                                          objDeviceInfo.DeviceDataVLAN.Address.AbbrCollection, _
                                          intStartRow, _
                                          myParameterInfo.IsSupportPrefixSuffix(objDeviceInfo)) > 0) Then

                        ' A positive count from AddressAbbr into the VLAN collection is the only
                        ' path to an empty result on OK.
                        strResult = String.Empty

                    Else

                        strResult = "Message_FailedDataLoad"

                    End If

                Case Constant.Fixed.EStatus.NONE
                    strResult = "Message_FailedDataLoad"
                Case Constant.Fixed.EStatus.CANCEL
                    strResult = "Message_CancelDataLoad"

            End Select

            ' The return value follows the same key convention as the other two import methods, so
            ' callers can treat all three alike.
            Return strResult

        End Function

    End Class

End Namespace
