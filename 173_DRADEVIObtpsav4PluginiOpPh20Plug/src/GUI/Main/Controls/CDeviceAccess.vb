' Pulls address abbreviation entries or track (user authentication) entries from another device
' through a device import controller and merges them into the device data object passed in. Each
' public function builds a request on a new controller: setCommonSetting fills the common part,
' then the function sets the limits, the item type and per-item options taken from
' myParameterInfo. It then calls Execute and maps the result status to a message key string, where
' an empty string means success. The constructor stores the parent form and parameter info, which
' every request and support check reads, and both functions change objDeviceInfo's collections in
' place.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility

Namespace GUI.Main.Controls
    Public Class CDeviceAccess

#Region "Field"
        ''' <summary>親フォーム</summary>
        Private myParentForm As Form
        ''' <summary>パラメータ情報</summary>
        Private myParameterInfo As CParameterInfo
#End Region

#Region "New"
        ''' <summary>コンストラクター</summary>
        ''' <param name="_ParentForm">親フォーム</param>
        ''' <param name="_ParameterInfo">パラメータ情報</param>
        Public Sub New(ByVal _ParentForm As Form, ByVal _ParameterInfo As CParameterInfo)
            ' Kept only so setCommonSetting can hand it to each request as its ParentForm.
            myParentForm = _ParentForm
            myParameterInfo = _ParameterInfo
        End Sub
#End Region

#Region "公開関数"
        ''' <summary>
        ''' [未使用]
        ''' </summary>
        ''' <param name="objDeviceInfo">[IN/OUT]読み込み対象</param>
        Public Function LoadAbbrFromOldDevice(ByVal intListStartRowCount As Integer, _
                                              ByVal intListSelectRowCount As Integer, _
                                              ByRef objDeviceInfo As v4.DataObjectV34.CDevice, _
                                              ByVal intSelectRow As Integer) As String

            ' Start position handed to CAbbr.AddressAbbr when merging the imported entries into
            ' the device's list.
            Dim intFirstAddResultSave As Integer
            Dim intABookAddResult As Integer
            Dim objGeneralBook As v2.Library.DeviceImportLib.CDeviceImportController = Nothing
            Dim strResultStyleString As String = ""

            'Generalからデバイスのデータを取得
            objGeneralBook = _
                New v2.Library.DeviceImportLib.CDeviceImportController

            With objGeneralBook
                'リクエスト
                With .Request
                    '実行情報
                    If objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan" Then
                        setCommonSetting(.CommonSetting, True)
                    Else
                        setCommonSetting(.CommonSetting, False)
                    End If
                    '制限設定
                    With .ImportLimitSetting
                        ' LIMIT_NO sets no row cap; the caller's start row and row count are
                        ' passed on unchanged.
                        .Limit = v2.Library.DeviceImportLib.Constant.Fixed.ELimit.LIMIT_NO
                        .ListStartRowCount = intListStartRowCount
                        .ListSelectRowCount = intListSelectRowCount
                    End With
                    '取得対象
                    .ImportItem = v2.Library.DeviceImportLib.Constant.Fixed.EImportItem.ABBR
                    With .AbbrRequestItems.SendModeOptions
                        ' Each send mode flag comes from the parameter info's support check for
                        ' this device, so the import asks only for the modes the device reports.
                        .Email = myParameterInfo.IsSupportEmail(objDeviceInfo)
                        .IFax = myParameterInfo.IsSupportIfax(objDeviceInfo)
                        .Fax = myParameterInfo.IsSupportFax(objDeviceInfo, "")
                        ' The second fax line is checked only when fax itself is supported;
                        ' otherwise FAX2Support is forced to False.
                        If .Fax Then
                            .FAX2Support = myParameterInfo.IsSupportFax2nd(objDeviceInfo, "")
                        Else
                            .FAX2Support = False
                        End If
                        .FTP = myParameterInfo.IsSupportFtp(objDeviceInfo, "")
                        .SMB = myParameterInfo.IsSupportSmb(objDeviceInfo, "")
                        ' Scanner is always requested as False, whatever the device supports.
                        .Scanner = False
                        ' This IsJapan uses WhatIsMyMarketArea rather than the MarketArea string
                        ' tested above, so the two Japan flags on the same request can disagree.
                        If (objDeviceInfo.WhatIsMyMarketArea() = v4.DataObjectV34.Device.Common.CEnumDefine.MarketAreaType.Japan) Then
                            .IsJapan = True
                        Else
                            .IsJapan = False
                        End If
                    End With
                    '自動切替
                    .AbbrRequestItems.AutoChange = False
                End With

                'デバイスのデータを取得
                .Execute()

                'リザルトによる処理
                Select Case .Result.Status
                    Case v2.Library.DeviceImportLib.Constant.Fixed.EStatus.OK
                        Select Case .Result.LimitListSelect
                            Case v2.Library.DeviceImportLib.Constant.Fixed.ELimitListSelect.START_ROW
                                ' If LimitListSelect is neither START_ROW nor SELECT_ROW, this variable
                                ' keeps its default of 0, so the merge starts at the first
                                ' position.
                                intFirstAddResultSave = 0
                            ' With SELECT_ROW the merge starts at the caller's intSelectRow, for
                            ' example row 5 when the user picked the sixth entry of a zero-based
                            ' list.
                            Case v2.Library.DeviceImportLib.Constant.Fixed.ELimitListSelect.SELECT_ROW
                                intFirstAddResultSave = intSelectRow
                        End Select

                        'インポート
                        intABookAddResult = _
                            CAbbr.AddressAbbr(.Result.DataObject.DeviceData.Address.AbbrCollection, _
                                              objDeviceInfo.DeviceData.Address.AbbrCollection, _
                                              intFirstAddResultSave)

                        ' A count of 0 or less is treated as a failed load even though Status was
                        ' OK.
                        If intABookAddResult > 0 Then
                            strResultStyleString = ""
                        Else
                            strResultStyleString = "Message_FailedDataLoad"
                        End If
                    Case v2.Library.DeviceImportLib.Constant.Fixed.EStatus.NONE
                        strResultStyleString = "Message_FailedDataLoad"
                    Case v2.Library.DeviceImportLib.Constant.Fixed.EStatus.CANCEL
                        strResultStyleString = "Message_CancelDataLoad"
                End Select
            End With

            ' Returns "" for success, otherwise a message key such as "Message_FailedDataLoad" or
            ' "Message_CancelDataLoad".
            Return strResultStyleString

        End Function

        ''' <summary>
        ''' [未使用]
        ''' </summary>
        ''' <param name="objDeviceInfo">[IN/OUT]読み込み対象</param>
        Public Function LoadTrackFromOldDevice(ByRef objDeviceInfo As v4.DataObjectV34.CDevice) As String
            Dim objGeneralBook As v2.Library.DeviceImportLib.CDeviceImportController
            Dim intAuthResult As Integer
            Dim strResultStyleString As String = ""
            Dim objTrackInfo As v4.DataObjectV34.Device.UserAuth.CTrackInfo
            Dim objIPhoneTrackCollection As v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection

            'Generalからデバイスのデータを取得
            objGeneralBook = _
                New v2.Library.DeviceImportLib.CDeviceImportController

            With objGeneralBook
                'リクエスト
                With .Request
                    '実行情報
                    If objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan" Then
                        setCommonSetting(.CommonSetting, True)
                    Else
                        setCommonSetting(.CommonSetting, False)
                    End If
                    '制限設定
                    With .ImportLimitSetting
                        ' LIMIT_YES makes the controller honour LimitMaxRowCount set next.
                        .Limit = v2.Library.DeviceImportLib.Constant.Fixed.ELimit.LIMIT_YES
                        ' With Limit set to LIMIT_YES, the import is capped at the count
                        ' CTrack.GetEmptyCount reports for the current device's authentication
                        ' data, so the import does not bring in more rows than that count.
                        .LimitMaxRowCount = CTrack.GetEmptyCount(objDeviceInfo.DeviceData.Authentication)
                    End With
                    '取得対象
                    .ImportItem = v2.Library.DeviceImportLib.Constant.Fixed.EImportItem.TRACK
                    With .TrackRequestItems
                        ' The password track type flag comes from the parameter info for this
                        ' device and is sent with the track request.
                        .TrackTypePassword = myParameterInfo.IsTrackTypePassword(objDeviceInfo)
                        ' KeyList collects the names of the tracks already on the device. VB's And
                        ' does not short-circuit, so IsDeleted is called even for blank names.
                        For Each objTrackInfo In objDeviceInfo.DeviceData.Authentication.TrackCollection
                            '空欄、削除データの場合は読み込まない
                            If objTrackInfo.TrackSetting.TrackName <> "" And Not objTrackInfo.IsDeleted() Then
                                .KeyList.Add(objTrackInfo.TrackSetting.TrackName)
                            End If
                        Next
                    End With
                End With

                'デバイスのデータを取得
                .Execute()

                'リザルトによる処理
                Select Case .Result.Status
                    ' Imported tracks arrive in the older data format and must be converted before
                    ' they can be merged with the device's collection.
                    Case v2.Library.DeviceImportLib.Constant.Fixed.EStatus.OK
                        'インポート
                        objIPhoneTrackCollection = v4.DataConvertV34.UnityToUnity.V20toV34.UserAuth.CTrack.CreateCollection(.Result.DataObject.DeviceData.Authentication.TrackCollection)

                        ' The merge writes into the device's TrackCollection; the third argument
                        ' True is passed through to CTrack.AuthTrack unchanged.
                        intAuthResult = _
                            CTrack.AuthTrack(objIPhoneTrackCollection, _
                                             objDeviceInfo.DeviceData.Authentication.TrackCollection, _
                                             True)

                        'インポートデータの補正（Import時にOld->NewのSpec変換後に実施）
                        CTrack.ImportDataValidator(objDeviceInfo.DeviceData.Authentication.AuthSetting, objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                           objDeviceInfo.DeviceData.Authentication.TrackCollection)

                        ' As with abbreviations, a count of 0 or less becomes a failed load.
                        If intAuthResult > 0 Then
                            strResultStyleString = ""
                        Else
                            strResultStyleString = "Message_FailedDataLoad"
                        End If
                    Case v2.Library.DeviceImportLib.Constant.Fixed.EStatus.NONE
                        strResultStyleString = "Message_FailedDataLoad"
                    Case v2.Library.DeviceImportLib.Constant.Fixed.EStatus.CANCEL
                        strResultStyleString = "Message_CancelDataLoad"
                End Select
            End With

            Return strResultStyleString

        End Function
#End Region

#Region "非公開関数"
        ''' <summary>
        ''' 共通設定
        ''' </summary>
        ''' <param name="objCommonSetting">共通設定オブジェクト</param>
        ''' <param name="blnZenkaku">全角制限用　bln</param>
        Private Sub setCommonSetting(ByVal objCommonSetting As v2.Library.DeviceImportLib.Data.Info.Parameter.CCommonSetting, _
                                     ByVal blnZenkaku As Boolean)
            ' Every request gets the same parent form, title and help file; only the Japan flag
            ' differs between calls.
            With objCommonSetting
                .ParentForm = myParentForm
                .MessageBoxTitle = myParameterInfo.MessageBoxTitle
                ' The help path is the folder path with "\AdminToolHelp.chm" appended, so the
                ' folder path is expected without a trailing separator.
                .HelpPath = myParameterInfo.HelpFolderPath & "\AdminToolHelp.chm"
                ' blnZenkaku is passed in from the MarketArea string check in each load function.
                .IsJapan = blnZenkaku
            End With
        End Sub
#End Region

    End Class
End Namespace
