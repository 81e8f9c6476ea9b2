' Imports data from a device through a device import controller and merges the result into the
' caller's device object, either its address book entries or its user authentication tracks. Both
' public functions follow the same path: setCommonSetting fills the shared request settings, each
' function sets its own limits and selection, Execute runs the import, and the status becomes a
' message code. An empty code means data was added. The parent form and parameter info are fixed
' at construction and read on every request, so one instance can serve repeated imports.
Imports DRADEVIO.bt.psa.v2.Library

Namespace GUI.Main.Controls
    Public Class CDeviceAccess

#Region "Member"
        ''' <summary>
        ''' Main Form
        ''' </summary>
        Private myParentForm As System.Windows.Forms.Form
        ''' <summary>
        ''' パラメーター管理クラス
        ''' </summary>
        Private myParameterInfo As CParameterInfo
#End Region

#Region "Constructor"

        ''' <summary>
        ''' Both references are stored without checks, and every later call depends on them: the
        ''' form and message settings in setCommonSetting, and the per-model support checks in the
        ''' load functions.
        ''' </summary>
        Public Sub New(ByVal _ParentForm As System.Windows.Forms.Form, _
                       ByVal _ParameterInfo As CParameterInfo)
            Me.myParentForm = _ParentForm
            Me.myParameterInfo = _ParameterInfo
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' 抽象クラスデフォルト設定
        ''' </summary>
        Private Sub setCommonSetting(ByVal objCommonSetting As DeviceImportLib.Data.Info.Parameter.CCommonSetting, _
                                     ByVal blnZenkaku As Boolean)
            ' Copies the form, message box title and help file into the controller's common
            ' settings. The help path is the configured folder with "\AdminToolHelp.chm" appended,
            ' so a folder of C:\Help gives C:\Help\AdminToolHelp.chm. The Japan flag comes from
            ' the caller rather than being worked out here.
            With objCommonSetting
                .ParentForm = Me.myParentForm
                .MessageBoxTitle = Me.myParameterInfo.MessageBoxTitle
                .HelpPath = Me.myParameterInfo.HelpFolderPath & "\AdminToolHelp.chm"
                .IsJapan = blnZenkaku
            End With
        End Sub

        ''' <summary>
        ''' 機器からアドレス帳を取得する
        ''' </summary>
        ''' <param name="intListStartRowCount">開始行番号</param>
        ''' <param name="intListSelectRowCount">最大取得数</param>
        ''' <param name="objDeviceInfo">機器情報</param>
        ''' <returns>エラーコード(空文字の場合：正常)</returns>
        Public Function LoadAbbrFromOldDevice(ByVal intListStartRowCount As Integer, _
                                              ByVal intListSelectRowCount As Integer, _
                                              ByRef objDeviceInfo As DataObjectV42.CDevice, ByVal intSelectRow As Integer) As String

            '============================================================
            ' Local Parameter
            '============================================================
            Dim abbrSelect As Integer = 0   ' アドレス帳選択 
            ' Only assigned and read in the OK branch, so it needs no initial value.
            Dim addNum As Integer       ' 追加件数
            '============================================================
            ' Body
            '============================================================
            ' ---Create Instance---
            Dim DeviceImport As New DeviceImportLib.CDeviceImportController
            ' ---Declare Variable---
            Dim strErrMsgCode As String = ""
            ' ***** インポート条件設定：アドレス帳 ***** 
            With DeviceImport
                ' --------------------------------------------------
                ' 設定項目：共通設定
                ' --------------------------------------------------
                With .Request
                    ' The Japan flag is an exact, case-sensitive match on the MarketArea text.
                    ' SendModeOptions.IsJapan further down is taken separately from
                    ' WhatIsMyMarketArea, so the two flags come from different sources.
                    Me.setCommonSetting(.CommonSetting, objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")
                    ' --------------------------------------------------
                    ' 設定項目：アドレス帳　取得開始行番号・最大取得数設定
                    ' ※注意：必須設定項目
                    ' --------------------------------------------------
                    With .ImportLimitSetting
                        ' LIMIT_NO means the caller pages the import through the start row and row
                        ' count, rather than a maximum taken from free space on the target.
                        .Limit = DeviceImportLib.Constant.Fixed.ELimit.LIMIT_NO
                        .ListStartRowCount = intListStartRowCount
                        .ListSelectRowCount = intListSelectRowCount
                    End With
                    ' --------------------------------------------------
                    ' 設定項目：インポート対象項目選択
                    ' --------------------------------------------------
                    .ImportItem = DeviceImportLib.Constant.Fixed.EImportItem.ABBR
                    ' --------------------------------------------------
                    ' 設定項目：アドレス帳インポート対象条件設定
                    ' --------------------------------------------------
                    ' ※注意：機種により対応デバイスが異なるため
                    ' サポートデバイス情報はDevice情報から設定
                    With .AbbrRequestItems.SendModeOptions
                        ' Each send mode is requested only if the target device model supports it,
                        ' so address kinds the target cannot hold are not asked for.
                        .Email = myParameterInfo.IsSupportEmail(objDeviceInfo)     ' 機種対応デバイスはObjectDeviceから設定
                        .IFax = myParameterInfo.IsSupportIfax(objDeviceInfo)       ' 機種対応デバイスはObjectDeviceから設定
                        .Fax = myParameterInfo.IsSupportFax(objDeviceInfo, "")         ' 機種対応デバイスはObjectDeviceから設定
                        ' The second fax line is only considered when fax itself is supported.
                        ' Otherwise it is forced off whatever IsSupportFax2nd would return.
                        If (.Fax = True) Then ' Fax
                            .FAX2Support = myParameterInfo.IsSupportFax2nd(objDeviceInfo, "")       ' 機種対応デバイスはObjectDeviceから設定
                        Else
                            .FAX2Support = False
                        End If
                        .FTP = myParameterInfo.IsSupportFtp(objDeviceInfo, "")         ' 機種対応デバイスはObjectDeviceから設定
                        .SMB = myParameterInfo.IsSupportSmb(objDeviceInfo, "")         ' 機種対応デバイスはObjectDeviceから設定
                        ' Scanner addresses are never requested here, whatever the model supports.
                        .Scanner = False
                        If objDeviceInfo.WhatIsMyMarketArea() = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.MarketAreaType.Japan Then
                            .IsJapan = True
                        Else
                            .IsJapan = False
                        End If

                    End With
                    ' --------------------------------------------------
                    ' 設定項目：アドレス帳のプレフィックス、サフィックス連番自動設定
                    ' --------------------------------------------------
                    .AbbrRequestItems.AutoChange = False ' 取込元へのアドレス設定 
                End With
                ' ---Execute---
                DeviceImport.Execute()
                ' ---Result---
                Select Case DeviceImport.Result.Status
                    ' On success, the import result's LimitListSelect decides the position used
                    ' when merging into the target's address book.
                    Case DeviceImportLib.Constant.Fixed.EStatus.OK
                        '連番取込
                        Select Case DeviceImport.Result.LimitListSelect
                            ' START_ROW merges from position 0, and SELECT_ROW uses the row the
                            ' caller passed in. Any other value leaves abbrSelect at its initial
                            ' 0.
                            Case DeviceImportLib.Constant.Fixed.ELimitListSelect.START_ROW
                                '次行取込の場合
                                abbrSelect = 0
                            Case DeviceImportLib.Constant.Fixed.ELimitListSelect.SELECT_ROW
                                abbrSelect = intSelectRow
                        End Select
                        ' Merges the imported entries into objDeviceInfo's own AbbrCollection,
                        ' which the caller sees because the collection is changed in place. The
                        ' returned count decides the code, so an import that succeeds but adds
                        ' nothing is still reported as a failed load.
                        addNum = Utility.CAbbr.AddressAbbr(DeviceImport.Result.DataObject.DeviceData.Address.AbbrCollection, objDeviceInfo.DeviceData.Address.AbbrCollection, abbrSelect, myParameterInfo.IsSupportPrefixSuffix(objDeviceInfo))
                        '連番取込
                        If addNum > 0 Then
                            strErrMsgCode = ""
                        Else
                            strErrMsgCode = "Message_FailedDataLoad"
                        End If
                    ' NONE and Cancel map to separate message keys. Any status not listed here
                    ' leaves strErrMsgCode empty, which the caller reads as success.
                    Case DeviceImportLib.Constant.Fixed.EStatus.NONE
                        strErrMsgCode = "Message_FailedDataLoad"
                    Case DeviceImportLib.Constant.Fixed.EStatus.Cancel
                        strErrMsgCode = "Message_CancelDataLoad"
                End Select
            End With
            ' The result is a message resource key, not text. An empty string means data was
            ' added.
            Return strErrMsgCode
        End Function

        ''' <summary>
        ''' 機器からユーザー認証（ID・パスワード・ユーザープロパティ）を取得する
        ''' </summary>
        ''' <param name="objDeviceInfo">機器情報</param>
        ''' <returns>エラーコード(空文字の場合：正常)</returns>
        Public Function LoadTrackFromOldDevice(ByRef objDeviceInfo As DataObjectV42.CDevice) As String
            ' ---Create Instance---
            Dim DeviceImport As New DeviceImportLib.CDeviceImportController
            ' ---Declare Variable---
            Dim intAuthRow As Integer
            ' Starts empty, so a status matched by no Case below also returns the success code.
            Dim strErrMsgCode As String = ""
            Dim TrackInfo As DataObjectV42.Device.UserAuth.CTrackInfo
            Dim objAuthTrackCollection As DataObjectV42.Device.UserAuth.CTrackInfoCollection
            ' ***** インポート条件設定：ユーザー認証　設定 ***** 
            With DeviceImport
                ' --------------------------------------------------
                ' 設定項目：共通設定
                ' --------------------------------------------------
                With .Request
                    Me.setCommonSetting(.CommonSetting, objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")
                    ' --------------------------------------------------
                    ' 設定項目：テンプレート　取得開始行番号・最大取得数設定
                    ' ※注意：必須設定項目
                    ' --------------------------------------------------
                    With .ImportLimitSetting
                        ' LIMIT_YES caps the import at the number of empty track slots on the
                        ' target. For example, if GetEmptyCount returns 10, at most 10 tracks are
                        ' fetched, so the merge cannot exceed the target's capacity.
                        .Limit = DeviceImportLib.Constant.Fixed.ELimit.LIMIT_YES
                        .LimitMaxRowCount = Utility.CTrack.GetEmptyCount(objDeviceInfo.DeviceData.Authentication)
                    End With
                    ' --------------------------------------------------
                    ' 設定項目：インポート対象項目選択：ユーザー認証　設定
                    ' --------------------------------------------------
                    .ImportItem = DeviceImportLib.Constant.Fixed.EImportItem.Track
                    ' --------------------------------------------------
                    ' 設定項目：インポート対象項目選択：ユーザー認証　設定：ユーザープロパティ、PIN、サービス資源アクセス個別設定
                    ' --------------------------------------------------
                    With .TrackRequestItems
                        ' The inline note says this is true for models with the TrackTypePassword
                        ' function.
                        .TrackTypePassword = myParameterInfo.IsTrackTypePassword(objDeviceInfo)     ' TrackTypePassword機能を持つ機種の場合True(インポート元がMU、MU-C以外の)
                        ' Names of the target's existing tracks go into KeyList, skipping entries
                        ' with an empty name and entries marked deleted, so only live tracks are
                        ' passed as keys.
                        For Each TrackInfo In objDeviceInfo.DeviceData.Authentication.TrackCollection
                            ' 空データ・削除データは除く
                            If Not (TrackInfo.TrackSetting.TrackName = "") And Not TrackInfo.IsDeleted() Then
                                .KeyList.Add(TrackInfo.TrackSetting.TrackName)
                            End If
                        Next
                    End With
                End With

                ' ---Execute---
                .Execute()

                ' ---Result---
                Select Case .Result.Status
                    Case DeviceImportLib.Constant.Fixed.EStatus.OK

                        ' インポートした機器のトラックをv4.2に変換する
                        objAuthTrackCollection = DataConvertV42.UnityToUnity.V20toV42.UserAuth.CTrack.CreateCollection(.Result.DataObject.DeviceData.Authentication.TrackCollection)

                        ' 一覧に追加する
                        intAuthRow = Utility.CTrack.AuthTrack(objAuthTrackCollection, objDeviceInfo.DeviceData.Authentication.TrackCollection, True)

                        'User Auth Setting
                        Utility.CTrack.ImportDataValidator(objDeviceInfo.DeviceData.Authentication.AuthSetting, _
                                                           objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                                           objDeviceInfo.DeviceData.Authentication.TrackCollection)

                        ' Zero added tracks is reported as a failed load even though the import
                        ' itself returned OK.
                        If intAuthRow > 0 Then
                            strErrMsgCode = ""
                        Else
                            strErrMsgCode = "Message_FailedDataLoad"
                        End If

                    ' Same mapping as the address book import: NONE gives the failed-load key and
                    ' Cancel gives the cancel key.
                    Case DeviceImportLib.Constant.Fixed.EStatus.NONE
                        strErrMsgCode = "Message_FailedDataLoad"
                    Case DeviceImportLib.Constant.Fixed.EStatus.Cancel
                        strErrMsgCode = "Message_CancelDataLoad"
                End Select
            End With
            ' Returns an empty string only when tracks were added, or when the status matched none
            ' of the cases.
            Return strErrMsgCode
        End Function

#End Region

    End Class
End Namespace
