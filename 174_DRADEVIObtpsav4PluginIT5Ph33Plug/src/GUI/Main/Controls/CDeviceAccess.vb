' Pulls Abbr entries or Track entries from an older device into the current CDevice object by
' driving a CDeviceImportController. Each public load method builds a fresh controller, fills its
' Request through setCommonSetting plus an item-specific limit and options, then calls Execute. On
' an OK status it merges the converted result into the collections of objDeviceInfo. The parent
' form and CParameterInfo stored by the constructor feed every request. Each method returns a
' message ID string: empty on success, otherwise the ID of a failure or cancel message.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility
Imports ImportFixed = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Constant.Fixed

#End Region

Namespace GUI.Main.Controls
    Public Class CDeviceAccess


        '-------------------------------------------------------------------------------
        '   定数
        '-------------------------------------------------------------------------------

#Region " Constants "

#End Region


        '-------------------------------------------------------------------------------
        '   変数
        '-------------------------------------------------------------------------------

#Region " Structures "

#End Region

        '-------------------------------------------------------------------------------
        '   変数
        '-------------------------------------------------------------------------------

#Region " Variables "

        '親フォーム
        Private myParentForm As Form

        '環境設定情報
        Private myParameterInfo As CParameterInfo

#End Region


        '-------------------------------------------------------------------------------
        '   プロパティ定義
        '-------------------------------------------------------------------------------

#Region " Properties "

#End Region


        '-------------------------------------------------------------------------------
        '   初期処理
        '-------------------------------------------------------------------------------

#Region " Initialization "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_ParentForm"></param>
        ''' <param name="_ParameterInfo"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _ParentForm As Form, ByVal _ParameterInfo As CParameterInfo)

            ' Both references are kept for later requests, and setCommonSetting and every support
            ' check read myParameterInfo, so it must be set before either load method runs.
            myParentForm = _ParentForm
            myParameterInfo = _ParameterInfo

        End Sub


#End Region


        '-------------------------------------------------------------------------------
        '   メソッド定義
        '-------------------------------------------------------------------------------

#Region " Method "

        ''' <summary>
        ''' 共通設定を行う
        ''' </summary>
        ''' <param name="objCommonSetting"></param>
        ''' <param name="blnZenkaku"></param>
        ''' <remarks></remarks>
        Private Sub setCommonSetting(ByVal objCommonSetting As v2.Library.DeviceImportLib.Data.Info.Parameter.CCommonSetting, _
                             ByVal blnZenkaku As Boolean)
            ' Fills the settings shared by both import kinds; the help path is formed by appending
            ' the file name after a backslash to HelpFolderPath.
            With objCommonSetting
                .ParentForm = myParentForm
                .MessageBoxTitle = myParameterInfo.MessageBoxTitle
                .HelpPath = myParameterInfo.HelpFolderPath & "\AdminToolHelp.chm"

                ' Callers pass the result of comparing the device's MarketArea string with
                ' "Japan", so only that exact value turns this on.
                .IsJapan = blnZenkaku

            End With
        End Sub


        ''' <summary>
        ''' 旧型番から短縮の読み込み
        ''' </summary>
        ''' <param name="intListStartRowCount">選択開始位置</param>
        ''' <param name="intListSelectRowCount">選択範囲内の登録数</param>
        ''' <param name="objDeviceInfo">デバイス情報</param>
        ''' <returns>処理状況</returns>
        ''' <remarks></remarks>
        Public Function LoadAbbrFromOldDevice(ByVal intListStartRowCount As Integer, _
                                              ByVal intListSelectRowCount As Integer, _
                                              ByRef objDeviceInfo As CDevice, _
                                              ByVal intSelectRow As Integer) As String

            ' Insertion position handed to CAbbr.AddressAbbr; it is chosen below from the
            ' controller's LimitListSelect result.
            Dim intCollectionSelectRow As Integer

            Dim intRegistCount As Integer
            Dim strMsgID As String

            Dim objController As New CDeviceImportController()

            ' Empty means success; it also stays empty if Status matches none of the three cases
            ' handled below.
            strMsgID = ""

            With objController
                With .Request

                    ' 共通設定
                    Call setCommonSetting(.CommonSetting, _
                                          objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")

                    ' 読み込み件数情報設定
                    With .ImportLimitSetting

                        ' No count limit here; the rows read are bounded instead by the start row
                        ' and the selected-row count.
                        .Limit = ImportFixed.ELimit.LIMIT_NO
                        .ListStartRowCount = intListStartRowCount
                        .ListSelectRowCount = intListSelectRowCount

                    End With

                    '読み込み項目
                    .ImportItem = ImportFixed.EImportItem.Abbr

                    '条件を設定
                    With .AbbrRequestItems.SendModeOptions
                        ' Each send mode is enabled only if the parameter info reports the target
                        ' device supports it.
                        .Email = myParameterInfo.IsSupportEmail(objDeviceInfo)
                        .IFax = myParameterInfo.IsSupportIfax(objDeviceInfo)
                        .Fax = myParameterInfo.IsSupportFax(objDeviceInfo, "")
                        If .Fax = True Then
                            ' The second fax line is queried only when fax itself is supported, so
                            ' FAX2Support can never be true while Fax is false.
                            .FAX2Support = myParameterInfo.IsSupportFax2nd(objDeviceInfo, "")
                        Else
                            .FAX2Support = False
                        End If
                        .FTP = myParameterInfo.IsSupportFtp(objDeviceInfo, "")
                        .SMB = myParameterInfo.IsSupportSmb(objDeviceInfo, "")
                        ' Scanner destinations are always excluded from the request.
                        .Scanner = False 'Scannerは不要
                        ' This flag comes from WhatIsMyMarketArea, while the common setting above
                        ' compares the MarketArea string, so the two flags can differ if those
                        ' sources disagree.
                        If objDeviceInfo.WhatIsMyMarketArea() = Device.Common.CEnumDefine.MarketAreaType.Japan Then
                            .IsJapan = True
                        Else
                            .IsJapan = False
                        End If
                    End With
                    .AbbrRequestItems.AutoChange = False
                End With

                ' デバイス情報読み込み
                .Execute()

                ' Only OK merges data; NONE and Cancel map straight to message IDs.
                Select Case .Result.Status

                    Case ImportFixed.EStatus.OK

                        ' START_ROW inserts from position 0 and SELECT_ROW from the caller's
                        ' intSelectRow; any other value leaves intCollectionSelectRow at its
                        ' default of 0.
                        Select Case .Result.LimitListSelect

                            Case ImportFixed.ELimitListSelect.START_ROW
                                intCollectionSelectRow = 0
                            Case ImportFixed.ELimitListSelect.SELECT_ROW
                                intCollectionSelectRow = intSelectRow
                        End Select

                        ' 短縮情報に追加する
                        intRegistCount = CAbbr.AddressAbbr(.Result.DataObject.DeviceData.Address.AbbrCollection, _
                                                           objDeviceInfo.DeviceData.Address.AbbrCollection, _
                                                           intCollectionSelectRow, _
                                                           myParameterInfo.IsSupportPrefixSuffix(objDeviceInfo))

                        ' An OK import that registers nothing, for example when the count returned
                        ' is 0, is still reported as a failed load.
                        If intRegistCount > 0 Then
                            strMsgID = ""
                        Else
                            strMsgID = "Message_FailedDataLoad"
                        End If

                    Case ImportFixed.EStatus.NONE

                        strMsgID = "Message_FailedDataLoad"

                    Case ImportFixed.EStatus.Cancel

                        strMsgID = "Message_CancelDataLoad"

                End Select

            End With

            ' The caller turns this ID into a message; an empty string means nothing needs to be
            ' shown.
            Return strMsgID

        End Function

        ''' <summary>
        ''' 旧型番から認証鍵（TrackIDカード情報）の読み込み
        ''' </summary>
        ''' <param name="objDeviceInfo">デバイス情報</param>
        ''' <returns>処理結果</returns>
        ''' <remarks></remarks>
        Public Function LoadTrackFromOldDevice(ByRef objDeviceInfo As CDevice) As String

            Dim intRegistCount As Integer
            Dim strMsgID As String

            Dim objController As New CDeviceImportController()
            ' Loop variable for the device's current Track entries, used to build the key list.
            Dim objUnity20UserAuthTrackS As DataObjectV67.Device.UserAuth.CTrackInfo
            Dim objUnity20UserAuthTrackScol As DataObjectV67.Device.UserAuth.CTrackInfoCollection

            strMsgID = ""

            With objController
                With .Request

                    ' 共通設定
                    Call setCommonSetting(.CommonSetting, _
                                          objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")

                    ' 読み込み件数情報設定
                    With .ImportLimitSetting

                        ' The request is capped at the number of empty Track slots reported by
                        ' CTrack.GetEmptyCount for the device's Authentication data.
                        .Limit = ImportFixed.ELimit.LIMIT_YES
                        .LimitMaxRowCount = CTrack.GetEmptyCount(objDeviceInfo.DeviceData.Authentication)

                    End With

                    '読み込み項目（認証鍵）
                    .ImportItem = ImportFixed.EImportItem.Track

                    '条件を設定
                    With .TrackRequestItems
                        ' Passes the parameter info's judgement of whether this device's Track
                        ' type is a password.
                        .TrackTypePassword = myParameterInfo.IsTrackTypePassword(objDeviceInfo)
                        '必須情報(取得対象のTrackIDカード）をセット
                        For Each objUnity20UserAuthTrackS In objDeviceInfo.DeviceData.Authentication.TrackCollection
                            ' Only entries that have a name and are not marked deleted become keys
                            ' for the import.
                            If objUnity20UserAuthTrackS.TrackSetting.TrackName <> "" And Not objUnity20UserAuthTrackS.IsDeleted Then
                                .KeyList.Add(objUnity20UserAuthTrackS.TrackSetting.TrackName)
                            End If
                        Next
                    End With
                End With

                ' デバイス情報読み込み
                .Execute()

                Select Case .Result.Status

                    Case ImportFixed.EStatus.OK

                        '全項目上書き
                        ' データを形式変換する
                        objUnity20UserAuthTrackScol = V20toV67.UserAuth.CTrack.CreateCollection(.Result.DataObject.DeviceData.Authentication.TrackCollection)


                        ' Merges the converted entries into the device's TrackCollection and
                        ' returns how many were registered, which decides the message below.
                        intRegistCount = CTrack.AuthTrack(objUnity20UserAuthTrackScol, _
                                                              objDeviceInfo.DeviceData.Authentication.TrackCollection, True)

                        ' Validates the merged collection against the auth settings, the security
                        ' setting and the mono-machine flag; it runs after the merge even when
                        ' nothing was registered.
                        CTrack.ImportDataValidator(objDeviceInfo.DeviceData.Authentication.AuthSetting, _
                                                   objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                                   objDeviceInfo.DeviceData.Authentication.TrackCollection, _
                                                   objDeviceInfo.IsMonoMachine)

                        '追加できるものが1件でもあればそれをインポートする
                        If intRegistCount > 0 Then
                            strMsgID = ""
                        Else
                            strMsgID = "Message_FailedDataLoad"
                        End If

                    ' NONE means the controller returned no data, so it gets the same failure ID
                    ' as a merge that registered nothing.
                    Case ImportFixed.EStatus.NONE

                        strMsgID = "Message_FailedDataLoad"

                    Case ImportFixed.EStatus.Cancel

                        strMsgID = "Message_CancelDataLoad"

                End Select

            End With

            ' Same contract as LoadAbbrFromOldDevice: empty string on success, otherwise a failure
            ' or cancel message ID.
            Return strMsgID

        End Function

#End Region


    End Class
End Namespace
