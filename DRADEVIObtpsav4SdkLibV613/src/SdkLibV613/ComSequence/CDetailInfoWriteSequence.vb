Imports System.Collections.Specialized
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger.CResourceUtility
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.CMessageUtility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.OpenAPISDK.BaseLayer.DevRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV613

Namespace SdkLibV613.ComSequence
''' <summary>
''' A sequence object that a host drives through IComExecutable. The host sets DeviceManagementInfo
''' and Parent, calls Execute, then reads Device, ExecuteResult and the error properties. One
''' instance keeps state between steps in fields such as the package counters and the lock flag, so
''' two write runs on the same instance share that state.
''' </summary>
Public Class CDetailInfoWriteSequence
    Inherits CSdkSequence
    Implements IComExecutable

    'メソッド.処理状況

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' OnProgress           データ入力
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Event OnProgress(percentage As Integer)

    ''' <summary>処理結果</summary>
    ''' <remarks></remarks>
    Private m_ResultDevice As CDevice

    ''' <summary>ProjVary02</summary>
    ''' <remarks>追加</remarks>
    Private m_CryptoKey As String

    '2016.02.18 20150653-PSA-MFPカスタム_Syvoza_フェーズA02-追加要件No11 ADD BEG
    ''' <summary>
    ''' DeviceLockとweb認証 要否
    ''' </summary>
    ''' <remarks></remarks>
    Private m_DeviceLockRequire As Boolean
    '2016.02.18 20150653-PSA-MFPカスタム_Syvoza_フェーズA02-追加要件No11 ADD END

    ''' <summary>操作権限設定の変更有無</summary>
    ''' <remarks></remarks>
    Private IsModedOperation As Boolean = False

    '2016.03.23 20150653-PSA-MFPカスタム_Syvoza_フェーズA02-追加要件No12

    ''' <summary>Request管理クラス</summary>
    ''' <remarks>2016.03.23</remarks>
    Private m_DevReqManager As DevReqManager

    ''' <summary>Rptコールバック受信済フラグ</summary>
    ''' <remarks>2016.03.23</remarks>
    Private m_ReceivedRptCallback As Boolean = False

    ''' <summary>コールバックのタイムアウト</summary>
    ''' <remarks>2016.03.23</remarks>
    Private Const CALLBACK_TIMEOUT As Integer = 600
    '2016.03.24 20150653-PSA-MFPカスタム_Syvoza_フェーズA02-追加要件No12 ADD BEG
    ''' <summary>処理結果</summary>
    ''' <remarks></remarks>
    Private m_ExecuteResult As Boolean

    ''' <summary>親フォーム</summary>
    ''' <remarks></remarks>
    Private m_Parent As Form

    '2016.03.24 20150653-PSA-MFPカスタム_Syvoza_フェーズA02-追加要件No12 ADD END

#Region "Interfaceの実装"

    ''' <summary>ProgressBar一時停止イベント</summary>
    ''' <param name="bContinue"></param>
    ''' <remarks></remarks>
    Public Event PauseProgress(ByVal bContinue As Boolean) Implements IComExecutable.PauseProgress

    ''' <summary>タスク終了イベント</summary>
    ''' <remarks></remarks>
    Private Event TaskEnd() Implements IComExecutable.TakEnd

    ''' <summary>
    ''' Holds the host, the connection settings and the per-function load configuration. Connect,
    ''' IsLoadFunction and the callback's IP filter all read it, so it must be set before Execute.
    ''' WriteDeviceInfo also assigns its argument to this field, so a direct call to WriteDeviceInfo
    ''' replaces whatever the host set here.
    ''' </summary>
    Public Property DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return Me.m_DeviceManagementInfo
        End Get
        Set(value As DeviceManagement.CDeviceManagementInfo)
            Me.m_DeviceManagementInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Raised with overall percentages at fixed points: 10 at the start of Execute, then 20, 40, 50
    ''' and 90 inside WriteDeviceInfo, and 100 in several places, including the Finally block of
    ''' WriteDeviceInfo and again at the end of Execute.
    ''' </summary>
    Public Event NextProgress(ByVal value As Double) Implements IComExecutable.NextProgress

#End Region

    ''' <summary>パッケージ書込結果</summary>
    ''' <remarks></remarks>
    Private m_PackageWriteResult As Boolean = False

    ''' <summary>Rpt待ちカウントダウン</summary>
    ''' <remarks></remarks>
    Private m_CountDownValue As Integer

    ''' <summary>
    ''' Target/executed pairs for each kind of package item. DevRptCallBack sets the executed count
    ''' to the target count minus the errors reported for that item kind. For example, a target of
    ''' 10 address entries with 2 unrecovered errors leaves an executed count of 8. The executed
    ''' counts are passed into the package delete and write helpers.
    ''' </summary>
    Private m_nAbbrTargetCount As Integer = 0
    Private m_nAbbrExecutedCount As Integer = 0
    Private m_nGroupAbbrTargetCount As Integer = 0
    Private m_nGroupAbbrExecutedCount As Integer = 0
    Private m_nProgramKeyTargetCount As Integer = 0
    Private m_nProgramKeyExecutedCount As Integer = 0
    Private m_nUserTargetCount As Integer = 0
    Private m_nUserExecutedCount As Integer = 0
    Private m_nUserAuthDataTargetCount As Integer = 0
    Private m_nUserAuthDataExecutedCount As Integer = 0
    Private m_nTrackTargetCount As Integer = 0
    Private m_nTrackExecutedCount As Integer = 0

    ''' <summary>
    ''' Defaults to the public option until the host assigns BoxDeleteOption, which is the only
    ''' member that writes it.
    ''' </summary>
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

#Region "単体テストからのアクセス用"
    ''' <summary>
    ''' Keeps the result of _TargetDevice.Copy, not the caller's reference, so the edits and
    ''' read-backs below work on this sequence's own device object. The device lock starts off, and
    ''' checkDeviceLockRequire decides later whether it is needed.
    ''' </summary>
    Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String,
                   ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean)
        MyBase.New(_LogFolder, _DataFolder)
        Me.m_CryptoKey = _CryptoKey
        Me.m_targetDevice = _TargetDevice.Copy
        Me.m_CreateUserBoxAuto = _CreateUserBoxAuto
        Me.m_BoxNameToUserName = _BoxNameToUserName
        Me.m_DeviceLockRequire = False
    End Sub

    ''' <summary>
    ''' Runs one whole write and read-back for the host. ExecuteResult carries the Boolean outcome
    ''' and Device carries m_ResultDevice. Any exception is swallowed, so the host must rely on
    ''' ExecuteResult and LastErrorInfo rather than on an exception to learn of a failure.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute
        Try
            Dim i As Integer = 0
            Dim j As Integer = 0

            ' Lets the UI message loop run once before the long blocking device work starts, so
            ' the first progress update can be painted.
            Application.DoEvents()
            RaiseEvent NextProgress(10)

            '【Step1】デバイスに接続し、情報取得する
            If Me.m_targetDevice Is Nothing Then
                Me.m_ExecuteResult = False
            End If
            ' The result starts as a copy of the device before the write. If WriteDeviceInfo
            ' fails, Device returns this pre-write copy, because the block below that refreshes
            ' the result runs only on success.
            Me.m_ResultDevice = Me.m_targetDevice.Copy
            '【Step1(2)】デバイスに詳細情報をセットする
            Me.m_ExecuteResult = Me.WriteDeviceInfo(Me.m_targetDevice, Me.m_DeviceManagementInfo)

            ' The write is complete at this point. The remaining code runs only on success: it
            ' carries failed address entries into the read-back data, builds the result device and
            ' saves the cache file.
            RaiseEvent NextProgress(100)

            ''Abbr

            If Me.m_ExecuteResult = True Then

                ' Resets the failure count on the read-back address book before recounting the
                ' entries that failed during the package job. Without the reset, the failures from
                ' earlier runs would add up.
                Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.ItemFailedCount = 0

                ' For each edited entry flagged as failed during the job, the entry in the
                ' read-back collection with the same AbbrNo is replaced by a copy of the edited
                ' entry and counted as failed. This keeps the user's input for the failed entries
                ' in the result. For example, if edited entry 5 failed, read-back entry 5 becomes
                ' the edited version and ItemFailedCount becomes 1. The nested search compares
                ' every pair of entries.
                For j = 0 To Me.m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1

                    If Me.m_targetDevice.DeviceData.Address.AbbrCollection(j).IsWriteFailDuringJobExecution = True Then
                        For i = 0 To Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1

                            If Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection(i).AbbrNo = Me.m_targetDevice.DeviceData.Address.AbbrCollection(j).AbbrNo Then

                                Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection(i) = Me.m_targetDevice.DeviceData.Address.AbbrCollection(j).Copy
                                Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.ItemFailedCount += 1

                            End If
                        Next
                    End If
                Next

                ' Admin info, admin settings and box data are always copied from the target into
                ' the result. Authentication and address data are copied only when their function
                ' is marked DoLoad. isDoLoad ignores the load option, unlike isLoadFromDevice.
                Me.m_ResultDevice.AdminDeviceInfo = Me.m_targetDevice.AdminDeviceInfo.Copy
                Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                If isDoLoad(Me.m_DeviceManagementInfo, EFunction.Authentication) Then Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                If isDoLoad(Me.m_DeviceManagementInfo, EFunction.Address) Then Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                Me.m_ResultDevice.DeviceDataB02.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy

                ' The result's edit view (DeviceData) starts from the read-back data, so the host
                ' next edits what is now on the device, not the values it sent.
                Me.m_ResultDevice.DeviceData = Me.m_targetDevice.DeviceDataB02.Copy

                'ProjVary02
                CLocalFileConctol.SaveToCacheFile(Me.m_targetDevice, Me.m_DataFolder, Me.m_DeviceManagementInfo, Me.m_CryptoKey)
            End If
        Catch ex As Exception
            'フォルダ操作のエラーのみのため分類せずすべて基本的な処理失敗とする。
        Finally
            ' Raised in Finally so that the host always learns that the task ended, whether the
            ' write succeeded, failed or threw.
            RaiseEvent TaskEnd()
        End Try
    End Sub

#End Region
    '''<summary>
    '''【機能】
    '''繧､事STO情報のデバイスへの出力。
    '''【参数】
    '''</summary>
    '''<param name="_Device">
    '''デバイスデータクラス
    '''</param>
    '''<remarks>
    ''' デバイス管理部改修 旧 [登録－詳細情報書込]
    ''' 【処理内容】
    '''   ・DL済情報から書き込み処理を実行。
    ''' 2016.2.16 20150653-PSA-MFPカスタム_Syvoza_フェーズA02-追加要件No11(単体テスト方式追加）
    '''</remarks>
    '處理（出力）
    Public Function WriteDeviceInfo(ByVal _Device As CDevice,
                                        ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        ' Works on the passed device from here on. The before/after fields take copies of the
        ' earlier snapshot (DeviceDataB01) and of the edited data (DeviceData) as they are at the
        ' start of the write.
        Me.m_targetDevice = _Device

        Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
        Me.m_AfterDeviceData = m_targetDevice.DeviceData.Copy

        ' Cleared so that the Finally block fetches OpenAPI error details only when a step below
        ' sets an error code.
        LastError = ESDKLIBERROR.NO_ERROR

        Me.m_DeviceManagementInfo = m_DeviceManagementInfo

        RaiseEvent NextProgress(20)

        ' Each flag is set only after its resource is acquired, so the Finally block undoes only
        ' what was actually done. It exits the lock only if the lock was entered and logs out only
        ' if the login succeeded.
        Dim connected As Boolean = False
        Dim deviceLocked As Boolean = False
        Dim loggedIn As Boolean = False

        Try
            'デバイスに接続する
            If Me.Connect(Me.m_DeviceManagementInfo) = False Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            connected = True

            '認証する
            If Me.Login = False Then
                LastError = ESDKLIBERROR.LOGIN
                Return False
            End If
            loggedIn = True
            ' An optional pause after login, in milliseconds. A value of 0 skips it. The same wait
            ' is applied around unlock and logout in Finally.
            If Me.AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
            End If

            '管理者情報(Hdd,font,color)を取得する
            If Me.GetAdminDataCommon = False Then
                ' Returns without setting LastError here, so the result depends on whatever the
                ' helper recorded.
                Return False
            End If

            'ProjVary02

            '2016.02.18 20150653-PSA-MFPカスタム_Syvoza_フェーズA02-追加要件No11 ADD START

            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement() OrElse
              Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False Then
                ' Automatic private-box creation is turned off when the password-agreement
                ' security setting is on or when no HDD is installed. Both WriteAuthData and
                ' WriteAuthDataByPackage read m_CreateUserBoxAuto before they create boxes.
                Me.m_CreateUserBoxAuto = False
            End If
            ' The lock decision is made before the audit-log prompt and before any write, so every
            ' write below runs either entirely inside the lock or entirely outside it.
            ' m_DeviceLockRequire also chooses which address-write variant runs later in this
            ' method.
            Me.checkDeviceLockRequire()
            If Me.m_DeviceLockRequire Then
                If Me.EnterDeviceLock = False Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                deviceLocked = True
            End If
            '2016.02.18 20150653-PSA-MFPカスタム_Syvoza_フェーズA02-追加要件No11 ADD END

            Dim auditLogStatus As EAuditLogStatus
            ' The audit-log status is read before any write, so that a full log stops the sequence
            ' with nothing changed on the device.
            If GetAuditLogStatus(auditLogStatus) = False Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If
            ' A full log is a hard stop: an error dialog, then USER_CANCEL. progressResume
            ' re-enables m_Parent, so Parent must be assigned before Execute. Otherwise the
            ' resulting exception falls into the Catch block and the method returns False.
            If auditLogStatus = EAuditLogStatus.Full Then
                'エラーログフル
                Dim warning As CMessageBox = New CMessageBox
                Me.progressResume()
                CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                LastError = ESDKLIBERROR.USER_CANCEL
                Return False
            ElseIf auditLogStatus = EAuditLogStatus.NearFull Then
                'エラーログニア
                Dim warning As CMessageBox = New CMessageBox
                ' A nearly full log asks the user. Progress is paused and the parent form is
                ' disabled while the Yes/No dialog is open. Both the No path and the Yes path
                ' resume progress before continuing, so the form is never left disabled.
                Me.progressSuspend()
                If CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                    Me.progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If
                Me.progressResume()
            End If

            RaiseEvent NextProgress(40)

            ' Admin data is written first and then re-read, so that the authentication and address
            ' steps below compare against the admin settings now on the device.
            If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.AdminData) Then
                If Me.WriteAdminData = False Then
                    Return False
                End If

                '管理者情報(Hdd,font,color)を取得する
                If Me.GetAdminData = False Then
                    Return False
                End If
            End If



            ' Subscribes OnNextDevice to the event named "NowExcutingStatus" through reflection.
            ' The name must match the declared event exactly. If GetEvent returns Nothing, the
            ' next line throws and the Catch turns it into False. A handler left by an earlier
            ' call is removed before it is added again.
            Dim eventInfo As Reflection.EventInfo = Me.GetType().GetEvent("NowExcutingStatus")
            Dim handlerType As Type = eventInfo.EventHandlerType

            Dim handler As [Delegate] = [Delegate].CreateDelegate(handlerType, Me, GetType(CDetailInfoWriteSequence).GetMethod("OnNextDevice"))

            Dim addHandler1 As Reflection.MethodInfo = eventInfo.GetAddMethod()

            Dim args1() As Object = {handler}

            eventInfo.GetRemoveMethod().Invoke(Me, args1)
            addHandler1.Invoke(Me, args1)


            RaiseEvent NextProgress(50)

            ' modifiedStatus is decided by the same checks as checkDeviceLockRequire, in the same
            ' order but without the TSI and FAX checks: the authentication settings differ, a user
            ' or track is flagged Deleted, or the operation level changed. The first check that is
            ' true ends the search.
            If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Authentication) Then

                Dim modifiedStatus As Boolean = False
                '認証の設定　⇒　部分更新の場合、EditFlagを0にして、WriteMetodsを読んでください。Bug4733919
                If m_targetDevice.DeviceData.Authentication.Equals(Me.m_targetDevice.DeviceDataB02.Authentication) = False Then
                    modifiedStatus = True
                    ' A settings difference forces the auth setting's EditFlag to Modified.
                    ' WriteAuthData and WriteAuthDataByPackage use that flag to decide whether to
                    ' write the device's permanent authentication setting, so without this line a
                    ' changed setting could be skipped.
                    If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag <> DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
                If modifiedStatus = False Then
                    For index As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                        If m_targetDevice.DeviceData.Authentication.UserCollection(index).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                            modifiedStatus = True
                            Exit For
                        End If
                    Next
                End If
                If modifiedStatus = False Then
                    For index As Integer = 0 To m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
                        If m_targetDevice.DeviceData.Authentication.TrackCollection(index).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                            modifiedStatus = True
                            Exit For
                        End If
                    Next
                End If
                If modifiedStatus = False Then
                    modifiedStatus = Me.isModifiedOperationLevel()
                End If
                ' Authentication is written only when something changed, but GetAuthData below
                ' runs either way, so DeviceDataB02 always holds what the device now has.
                If modifiedStatus Then
                    '更新する情報がある場合の処理

                    '認証の書込・消去 
                    If Me.WriteAuthData = False Then
                        Return False
                    End If

                    ' An empty status string clears the status text left by the write steps.
                    RaiseEvent NextDevice("")
                End If

                '以下更新の有無に係わらず実行する処理
                If Me.GetAuthData = False Then
                    Return False
                End If
            End If

            RaiseEvent NextProgress(90)

            ' Address data is written through one of two variants. In both cases the address book,
            ' TSI and FAX settings are read again afterwards, so the read-back data reflects the
            ' device.
            If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) Then
                '2016.02.18 20150653-PSA-MFPカスタム_Syvoza_フェーズA02-追加要件No11 MODIFY BEG
                If Me.m_DeviceLockRequire = True Then
                    'you have lock device   
                    If Me.WriteAddressData Then
                    Else
                        Return False
                    End If
                Else
                    ' Without the device lock, the ActiveJobChk variant runs. It passes True as
                    ' the package flag and writes no public boxes, TSI, FAX or scan settings.
                    ' checkDeviceLockRequire sends public-box, scan, TSI and FAX changes to the
                    ' locked path.
                    If Me.WriteAddressData_ActiveJobChk() = False Then
                        Return False
                    End If
                End If

                ' Clears the status text left by the address write before the read-back steps.
                RaiseEvent NextDevice("")
                '2016.02.18 20150653-PSA-MFPカスタム_Syvoza_フェーズA02-追加要件No11 MODIFY END

                If Me.GetAddressData = False Then
                    ' Returns without setting LastError here, so the result depends on whatever
                    ' the read step recorded.
                    Return False
                End If
                '【STEP6】送信設定(TSI)情報取得
                If Me.GetDevicePermanentSetting_Tsi = False Then
                    Return False
                End If
                '【STEP?】送信設定(FAX)情報取得
                If Me.GetDevicePermanentSetting_Fax = False Then
                    Return False
                End If
            End If

            '2016.03.21 20150653-PSA-MFPカスタム_Syvoza_フェーズA02-追加要件No12 ADD BEG
            '【STEP7】Box情報を取得する
            If Me.GetBoxConfiguration() = False Then
                ' Box configuration and box data are read even when neither authentication nor
                ' address was selected, because the box names below and the result device both use
                ' them.
                LastError = ESDKLIBERROR.GET_BOX_CONFIG
                Return False
            End If

            ' The user-box limit comes from the configuration just read and is passed to
            ' GetBoxData as an Int32. A value that cannot be converted throws, and the Catch block
            ' turns that into False.
            If Me.GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                Return False
            End If

            ' After the boxes are read, the address entries and program keys that point to user
            ' boxes get their box names refreshed from the current box list. This is skipped when
            ' no user box list was read.
            If Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList IsNot Nothing Then
                CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
            End If

            Return True
            '2016.03.21 20150653-PSA-MFPカスタム_Syvoza_フェーズA02-追加要件No12 ADD END


        Catch ex As Exception
            ' Any exception ends the write with False. LastError keeps its last value, so it can
            ' still be NO_ERROR when the failure was an exception.
            Return False
        Finally
            ' Clean-up runs in a fixed order: clear the status, fetch error details, raise 100
            ' percent, exit the lock, wait, log out, wait, close the logger, collect garbage. The
            ' lock is released while the session is still logged in. The whole block has its own
            ' Try so that a clean-up failure cannot replace the result.
            RaiseEvent NextDevice("")
            Try
                ' Fetches the device's detailed fault only when a step recorded an error code, so
                ' a successful run makes no extra request.
                If Me.LastError <> ESDKLIBERROR.NO_ERROR Then Me.GetLastOpenApiError()

                RaiseEvent NextProgress(100)

                If deviceLocked Then
                    Me.ExitDeviceLock()
                End If


                If Me.AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                End If

                If loggedIn Then
                    Me.Logout()
                End If

                If Me.AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                End If

                If Not (Me.myLogger Is Nothing) Then
                    Me.myLogger.Close()
                End If
                System.GC.Collect()
            Catch ex As Exception
                'フォルダ操作のエラーのみのため分類せずすべて基本的な処理失敗とする。
            End Try
        End Try
    End Function

    '' 2016.02.18 20150653-PSA-MFPカスタム_Syvoza_フェーズA02-追加要件No11 ADD BEG
    ' <summary>
    ' デバイスロック要否のチェックを行う
    ' </summary>
    ' <remarks></remarks>
    Private Sub checkDeviceLockRequire()
        ' Decides whether the device lock is taken. Admin data always needs it. Otherwise, an
        ' authentication change (including TSI and FAX settings) needs it, as does an address
        ' change that registers public-box entries or changes scan, TSI or FAX settings. The first reason
        ' found ends the check.
        Me.m_DeviceLockRequire = False
        ' Reads m_DeviceManagementInfo and the DeviceData/DeviceDataB02 pair, so it must run after
        ' both are set. In WriteDeviceInfo it runs after login and after GetAdminDataCommon.
        If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.AdminData) Then
            'force to enter DeviceLock for AdminData;
            m_DeviceLockRequire = True

        Else
            If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Authentication) Then
                'check Authentication item
                Dim authModified As Boolean = False
                ' The same authentication checks as in WriteDeviceInfo decide here, plus the TSI
                ' and FAX settings. The order matters only for speed, because any true check makes
                ' the lock required.
                If Not Me.m_targetDevice.DeviceData.Authentication.Equals(Me.m_targetDevice.DeviceDataB02.Authentication) Then
                    authModified = True
                End If
                If Not authModified Then
                    For index As Integer = 0 To Me.m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                        If Me.m_targetDevice.DeviceData.Authentication.UserCollection(index).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                            authModified = True
                            Exit For
                        End If
                    Next
                End If
                If Not authModified Then
                    For index As Integer = 0 To Me.m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
                        If Me.m_targetDevice.DeviceData.Authentication.TrackCollection(index).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                            authModified = True
                            Exit For
                        End If
                    Next
                End If
                If Not authModified Then
                    authModified = Me.isModifiedOperationLevel
                End If
                If Not authModified Then
                    authModified = Me.isModifiedTsiSetting
                End If
                If Not authModified Then
                    authModified = Me.isModifiedFaxSetting
                End If

                If authModified Then
                    m_DeviceLockRequire = True
                    Exit Sub
                End If
            End If

            If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) Then
                'check Address
                Dim abbrList As CAbbrCollection
                Dim modifiedStatus As Boolean

                ' Register lists are built from the edited device for both address entries and
                ' program keys. If either list contains an entry that needs a public box, the lock
                ' is required and the check ends there.
                abbrList = CAddressDataUtility.CreateRegistAbbrList(Me.m_targetDevice)
                modifiedStatus = CAddressDataUtility.CheckPublicBoxListForDeviceLock(abbrList)
                If modifiedStatus = True Then
                    m_DeviceLockRequire = True
                    Exit Sub
                End If

                Dim pgrList As CProgramKeyCollection
                pgrList = CAddressDataUtility.CreateRegistProgramKeyList(Me.m_targetDevice)
                modifiedStatus = CAddressDataUtility.CheckPublicBoxListForDeviceLock(pgrList)
                If modifiedStatus = True Then
                    m_DeviceLockRequire = True
                    Exit Sub
                End If


                'ScanSettingNo Modified
                If Me.CheckScanSettingModified OrElse Me.isModifiedTsiSetting OrElse Me.isModifiedFaxSetting Then m_DeviceLockRequire = True

            End If

        End If
    End Sub
    Public Function ConfirmAdmin(m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean

    End Function

    ''' <summary>
    ''' Returns the result device that Execute fills: the copy made before the write, refreshed
    ''' after a successful write. It is Nothing until Execute runs, unless the host sets it.
    ''' </summary>
    Public Property Device As CDevice Implements IComExecutable.Device
        Get
            Return Me.m_ResultDevice
        End Get
        Set(value As CDevice)
            Me.m_ResultDevice = value
        End Set
    End Property
    ''' <summary>
    ''' 処理結果をセットする
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
        Get
            ' Holds the Boolean that Execute stored from WriteDeviceInfo. Because of the early
            ' check in Execute, it can be False before the write runs.
            Return m_ExecuteResult
        End Get
    End Property

    ''' <summary>
    ''' エラーID
    ''' </summary>
    ''' <remarks></remarks>
    Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' Returns -1 when no fault was recorded. Otherwise the fault code string is converted
            ' with CInt, which throws if the code is not numeric. The setter writes into m_Fault,
            ' so a fault object must already exist.
            If Me.m_Fault IsNot Nothing Then
                Return CInt(Me.m_Fault.faultcode)
            End If
            Return -1
        End Get
        Set(value As Integer)
            Me.m_Fault.faultcode = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' エラー
    ''' </summary>
    ''' <remarks></remarks>
    Public Property LastErrorInfo As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return Me.m_LastError
        End Get
        Set(value As CSdkSequence.ESDKLIBERROR)
            Me.m_LastError = value
        End Set
    End Property

    ''' <summary>
    ''' 詳細エラー
    ''' </summary>
    ''' <remarks></remarks>
    Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            ' Returns a single space, not an empty string, when no fault was recorded.
            If Me.m_Fault Is Nothing Then
                Return " "
            End If

            Return Me.m_Fault.faultstring
        End Get
        Set(value As String)
            Me.m_Fault.faultstring = value
        End Set
    End Property

    Public Property Parent As Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(value As Form)
            m_Parent = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when the function is marked DoLoad and its load option is LoadFromMFP.
    ''' Both conditions must hold.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo,
                               ByVal _Function As EFunction) As Boolean
        Dim _LoadConfig As CLoadConfig
        _LoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If _LoadConfig.DoLoad = True AndAlso
            _LoadConfig.LoadOption = ELoadOption.LoadFromMFP Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns True when the function is marked DoLoad, whatever its load option. Execute uses this
    ''' to decide which parts of the result device to refresh.
    ''' </summary>
    Private Function isDoLoad(ByVal _DeviceManagementInfo As CDeviceManagementInfo,
                              ByVal _Function As EFunction) As Boolean
        Dim _LoadConfig As CLoadConfig
        _LoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If _LoadConfig.DoLoad Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The pause event is raised before the form is disabled. progressResume reverses the order,
    ''' re-enabling the form before it signals that progress continues. Both methods need m_Parent
    ''' to be set.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        Me.m_Parent.Enabled = False
    End Sub
    Private Sub progressResume()
        Me.m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)
    End Sub

    ''' <summary>
    ''' Returns an empty string when no logger exists.
    ''' </summary>
    Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
        Get
            If Me.myLogger Is Nothing Then
                Return ""
            Else
                Return Me.myLogger.FileName
            End If
        End Get
    End Property

    ''' <summary>
    ''' AuthDataの更新
    ''' </summary>
    ''' <returns>
    ''' True: 更新成功
    ''' False:更新失敗
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Protected Function WriteAuthData() As Boolean
        '通常処理と同じところをコメントにて明示している
        'baseAuthの取得
        Dim isBio As Boolean = False
        ' The authentication method is taken from the device's permanent setting as read into
        ' DeviceDataB02. Only the exact strings "BiometricAuth" and "CardAuth" turn on the
        ' biometric and IC card paths.
        Dim isIcCard As Boolean = False

        ' Re-reads the authentication data, so that DeviceDataB02 reflects the device just before
        ' the conflict checks below.
        If GetAuthData() = False Then Return False

        If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
            isBio = True
        End If

        If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
            isIcCard = True
        End If

        '認証の共通設定が前回と同一かチェックを行う
        If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(Me.m_targetDevice.DeviceDataB01.Authentication.AuthSetting) = False Then
            ' Guards against concurrent edits. DeviceDataB01 is the snapshot taken when the user
            ' loaded the data, and DeviceDataB02 was just read. If the common settings differ, the
            ' device changed in the meantime, and the write stops before anything is sent.
            LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
            Return False
        End If

        '簡単設定がセットされていれば認証モードのチェックを行う
        If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None OrElse
            Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
            ' When the device uses a simple authentication or tracking mode, the edited mode must
            ' match it by IsSameAuthModeForDetailWrite. Otherwise the write stops with
            ' CONFLICT_AUTHMODE_CHANGE.
            If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = False Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If
        End If

        Dim tobeGetUserBox As Boolean = True
        If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then tobeGetUserBox = False

        Dim updateBioUserList As CUserInfoCollection = Nothing
        Dim delBioUserList As CUserInfoCollection = Nothing
        Dim appendUserList As CUserInfoCollection
        Dim updateIcCardUserList As CUserInfoCollection = Nothing
        Dim delIcCardUserList As CUserInfoCollection = Nothing
        Dim registPublicUser As CUserInfo
        Dim registTrackList As CTrackInfoCollection
        Dim deleteTrackList As CTrackInfoCollection
        Dim deleteUserList As CUserInfoCollection
        Dim registUserList As CUserInfoCollection
        Dim registBoxList As CUserBoxList
        '書き込みするデータがない場合、階層の最後で消去する。2010 7/5追加

        Try
            '①更新User（統合）       
            registUserList = CAuthDataUtility.CreateRegistUserList(Me.m_targetDevice)
            '②PublicUser更新
            registPublicUser = CAuthDataUtility.CreateRegistPublicUserSetting(Me.m_targetDevice)
            '③更新Track（統合）      
            registTrackList = CAuthDataUtility.CreateRegistTrackList(Me.m_targetDevice)
            '④追加User（統合）      
            appendUserList = CAuthDataUtility.CreateAppendUserList(Me.m_targetDevice)
            '⑤追加生体認証情報更新User（Au102用）      
            If isBio AndAlso m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper.Equals("Au102".ToUpper) Then
                ' The device type is compared without regard to case, because both sides are
                ' upper-cased. The biometric update and delete lists are built only for that one
                ' type and only when the method is biometric. Otherwise they stay Nothing.
                updateBioUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                '⑥生体認証情報削除User（Au102用）
                delBioUserList = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)

            End If
            '⑥ICカード認証情報更新User      
            '20161020_FT No.203 MOD_BEG
            If isIcCard Then
                ' IC card update and delete lists are built against the full register list. That
                ' list is rebuilt without IC card data further down, so these two lists must be
                ' built first.
                updateIcCardUserList = CAuthDataUtility.CreateIcCardRegiserUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                '⑦ICカード認証情報削除User      
                delIcCardUserList = CAuthDataUtility.CreateIcCardDeleteUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
            End If
            '20161020_FT No.203 MOD_END                  
            '⑧削除User（統合）      
            deleteUserList = CAuthDataUtility.CreateDeleteUserList(Me.m_targetDevice)
            '⑨削除Track（統合）      
            deleteTrackList = CAuthDataUtility.CreateDeleteTrackList(Me.m_targetDevice)

            ' A FileWriteCount of -1 turns off the package path. For example, with a count of 50
            ' and 60 users to register, the whole write goes to WriteAuthDataByPackage and its
            ' result is returned at once. None of the per-item steps below run, but the Finally
            ' block still clears the lists and the status.
            Dim writeCount As Integer = Me.FileWriteCount
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso writeCount <> -1 Then
                If registUserList.Count > writeCount OrElse
                    registTrackList.Count > writeCount OrElse
                    appendUserList.Count > writeCount OrElse
                    deleteUserList.Count > writeCount OrElse
                    deleteTrackList.Count > writeCount Then

                    If Me.WriteAuthDataByPackage(isBio, isIcCard) = False Then
                        Return False
                    Else
                        Return True
                    End If
                End If
            End If

            '20161020_FT No.203 MOD_BEG
            registUserList.Clear()
            ' Per-item registration uses a list without IC card data. The full list built earlier
            ' served only to derive the biometric and IC card lists and to test the package
            ' threshold.
            registUserList = CAuthDataUtility.CreateRegistUserListOmitIcCard(Me.m_targetDevice)

            '認証デバイス設定の書込：EditFlagを見る
            If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified Then
                ' The permanent authentication setting is written only when its EditFlag is
                ' Modified. WriteDeviceInfo sets that flag whenever the edited settings differ
                ' from the read-back settings.
                If Me.WriteDevicePermanentSetting_Authentication = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If
            '共通項目を参照へ
            Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.Copy

            'Public User設定の書込
            If isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' The public user is written only when the edited settings have the public user
                ' turned on.
                If WritePublicUser() = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If


            'Track消去
            '----------------------------------------
            If DeleteTrack(deleteTrackList) = False Then
                ' Tracks are deleted before any track is written. Users are deleted only after
                ' tracks are written and before users are registered. This order lets
                ' updateLinkTrackID blank the links to deleted tracks before users are sent.
                LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If
            'Track設定書込
            If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' When track management is on, existing tracks are updated, new ones are appended,
                ' and their counters are cleared, all from the same register list. Each of the
                ' three steps fails separately with its own error code.
                If WriteTrackSettingForUpdate(registTrackList) = False Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                If WriteTrackSettingForAppend(registTrackList) = False Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                If ClearTrackCounter(registTrackList) = False Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                    Return False
                End If
            End If
            'User削除

            '----------------------------------------
            If DeleteUserAuthSetting(deleteUserList) = False Then
                LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If

            'User・UserAuth設定の書込
            If isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    '20161020_FT No.203 MOD_BEG
                    Me.updateLinkTrackID(registUserList, Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                    '20161020_FT No.203 MOD_END

                End If

                'User書込
                If RegistUserAuthSetting(registUserList,
                                         Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If
                '生体データのUser項目追加(KSA及びdimpleは条件が合わないため内部で処理を抜けるようになっている)
                If isBio Then CAuthDataUtility.UpdateAuthNo(registUserList, updateBioUserList)
                ' Authentication numbers are copied into the register list after registration, so
                ' the biometric and IC card data writes below use them.
                If isIcCard Then CAuthDataUtility.UpdateAuthNo(registUserList, updateIcCardUserList)

                'User・TrackのUserCounterOverをクリアする
                If ClearUserCounter(registUserList) = False Then
                    ' Counters are cleared only for the users in the register list, and only after
                    ' those users exist on the device.
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                    Return False
                End If
                '生体データ削除
                If isBio Then
                    ' For each kind of authentication data, the old data is deleted before the new
                    ' data is written. Both calls pass False as the second argument.
                    If DeleteUserAuthData(delBioUserList) = False Then
                        LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If
                    '生体データ書込（登録対象のみ）
                    If WriteUserAuthData(updateBioUserList, False) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
                'FCF認証データ
                If isIcCard Then
                    If DeleteUserAuthData(delIcCardUserList) = False Then
                        LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If
                    If WriteUserAuthData(updateIcCardUserList, False) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
            End If

            '各情報の再取得
            '【STEP1】UserAuthSetting情報を取得する
            '「WriteUserAuthSetting」,「ClearUserCounter」,「若しくは「WriteBioAuthData」を行った場合、
            '認証データを必ず取得する
            Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            ' The user collection is emptied and read again, so DeviceDataB02 holds the users as
            ' they are after the writes. A failed read returns False without setting LastError.
            If Me.GetUserAuthSetting = False Then Return False
            '【STEP8】BoxData情報を取得する
            'BoxConfurationがMaster固定以外の場合、行わない
            If m_CreateUserBoxAuto AndAlso Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                ' Private boxes are created only for newly appended users, and only when automatic
                ' creation is still on and the authentication type is not server. Otherwise no box
                ' work happens.
                Dim aryBoxID As New ArrayList
                registBoxList = CAuthDataUtility.CreateRegistBoxList(appendUserList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, aryBoxID)
                If CreatePrivateBox(registBoxList, m_BoxNameToUserName) = False Then
                    LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                    Return False
                End If
            End If
            ' The result is stored in IsModedOperation, which WriteAddressData and its
            ' ActiveJobChk variant read later to let configuration differences through. The
            ' operation level is written last among the authentication steps.
            IsModedOperation = isModifiedOperationLevel()
            If IsModedOperation Then
                If Me.WriteOperationLevelSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
        Finally
            ' Runs on every exit, including the early return from the package path. It drops the
            ' list references and clears the status text.
            registUserList = Nothing
            registPublicUser = Nothing
            registTrackList = Nothing
            registBoxList = Nothing
            updateBioUserList = Nothing
            delBioUserList = Nothing
            updateIcCardUserList = Nothing
            delIcCardUserList = Nothing
            deleteUserList = Nothing
            deleteTrackList = Nothing
            appendUserList = Nothing

            RaiseEvent NextDevice("")
        End Try
        Return True
    End Function


    '#Region "メソッド処理（個別）"

    ''' <summary>Linkキーの表記ゆれ対策対象か判定する</summary>
    ''' <remarks></remarks>
    Private Sub updateLinkTrackID(ByVal userList As CUserInfoCollection, ByVal trackList As CTrackInfoCollection)
        ' The track name takes precedence. The ID is used only when the name fails isGoodKey and
        ' the ID passes both checks. For example, an empty name with ID "3" looks up track 3. If
        ' that track is missing or flagged Deleted, both the name and the ID are cleared to "".
        ' Does nothing when either list is Nothing.
        If userList Is Nothing = False AndAlso trackList Is Nothing = False Then
            Dim _TrackInfo As CTrackInfo
            Dim _UserInfo As CUserInfo
            _UserInfo = Nothing
            _TrackInfo = Nothing

            For i As Integer = 0 To userList.Count - 1
                _UserInfo = userList.Item(i)
                _TrackInfo = Nothing
                If Me.isGoodKey(_UserInfo.AuthUserSetting.TrackName) Then
                    _TrackInfo = trackList.ItemByTrackName(_UserInfo.AuthUserSetting.TrackName)

                ElseIf Me.isGoodKey(_UserInfo.AuthUserSetting.TrackID) AndAlso
                    Me.isGoodId(_UserInfo.AuthUserSetting.TrackID) Then
                    _TrackInfo = trackList.ItemByTrackID(CInt(_UserInfo.AuthUserSetting.TrackID))
                End If
                If _TrackInfo Is Nothing OrElse _TrackInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    _UserInfo.AuthUserSetting.TrackName = ""
                    _UserInfo.AuthUserSetting.TrackID = ""
                End If
            Next
        End If
    End Sub
    'メソッド処理
    'アドレス情報をデバイスへ書き込む
    Protected Function WriteAddressData() As Boolean
        ' False is passed as the flag argument to every per-item call and to the package call in
        ' this variant. The ActiveJobChk variant passes True.
        Dim bRebootAfterWrite As Boolean = False

        '【STEP1】Abbr情報を取得する
        If Me.GetAddressData = False Then Return False

        '変更前後でコンフィグが一致するか確認
        If Me.m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) = False AndAlso Not Me.IsModedOperation Then
            ' The address-book configuration on the device must match the one the edits were made
            ' against, unless the operation level changed earlier in this run, in which case a
            ' difference is allowed. The group and program-key checks below follow the same rule.
            LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
            Return False
        End If
        If Me.m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) = False AndAlso Not Me.IsModedOperation Then
            LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
            Return False
        End If
        If Me.m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) = False AndAlso Not Me.IsModedOperation Then
            LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
            Return False
        End If

        Dim registAbbrList As CAbbrCollection
        Dim deleteAbbrList As CAbbrCollection
        Dim registGroupList As CGroupAbbrCollection
        Dim deleteGroupList As CGroupAbbrCollection
        Dim registPgrList As CProgramKeyCollection
        Dim deletePgrList As CProgramKeyCollection
        Dim addSmimeList As List(Of CSMimeSetting) = Nothing
        Dim delSmimeList As List(Of CSMimeSetting) = Nothing
        Dim createPublicBoxList As CUserBoxList
        Dim createPublicBoxForPgrList As CUserBoxList
        Dim dictionaryBoxIDForAbbr As Hashtable = New Hashtable
        Dim dictionaryBoxIDForProgramKey As Hashtable = New Hashtable
        '書込み,消去するデータがない場合、階層の最後で消去する
        '2010 7/5追加
        Dim writeCount As Integer

        ' The register and delete lists come from comparing the edited data with the read-back
        ' data on the target device. S/MIME lists and public-box lists are derived from the
        ' register lists.
        registAbbrList = CAddressDataUtility.CreateRegistAbbrList(Me.m_targetDevice)
        registGroupList = CAddressDataUtility.CreateRegistGroupAbbrList(Me.m_targetDevice)
        registPgrList = CAddressDataUtility.CreateRegistProgramKeyList(Me.m_targetDevice)

        ' Fills the S/MIME add and delete lists from both register lists. These are used only by
        ' the per-item branch, because the package path builds its own split lists.
        getSetSmimeList(registAbbrList, registPgrList, addSmimeList, delSmimeList)

        '* パブリックユーザーボックスを作成する。
        createPublicBoxList = CAddressDataUtility.CreateCreatePublicBoxList(registAbbrList, dictionaryBoxIDForAbbr)
        ' Each call also fills its dictionary with box-index to entry-number pairs. updateBoxId
        ' uses these after the boxes exist, to write the device-assigned box IDs back into the
        ' matching entries.
        createPublicBoxForPgrList = CAddressDataUtility.CreateCreatePublicBoxList(registPgrList, dictionaryBoxIDForProgramKey)

        deleteAbbrList = CAddressDataUtility.CreateDeleteAbbrList(Me.m_targetDevice)
        deleteGroupList = CAddressDataUtility.CreateDeleteGroupAbbrList(Me.m_targetDevice)
        deletePgrList = CAddressDataUtility.CreateDeleteProgramKeyList(Me.m_targetDevice)

        ' Package writing is chosen when the HDD is installed, FileWriteCount is not -1, and any
        ' one of the six lists is longer than it. For example, with a count of 100, deleting 150
        ' entries sends everything as a package even if only 2 entries are registered.
        writeCount = Me.FileWriteCount
        If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso writeCount <> -1 AndAlso
            (deleteAbbrList.Count > writeCount OrElse
            deleteGroupList.Count > writeCount OrElse
            deletePgrList.Count > writeCount OrElse
            registAbbrList.Count > writeCount OrElse
            registGroupList.Count > writeCount OrElse
            registPgrList.Count > writeCount) Then


            '* パブリックユーザーボックスを作成する。
            If createPublicBoxList.Count > 0 Then
                '* パブリックユーザーボックスの作成を行う
                If Me.CreatePublicBox(createPublicBoxList) Then
                    '* パブリックユーザーボックスの作成が成功した場合、IDを更新する
                    Me.updateBoxId(registAbbrList, createPublicBoxList, dictionaryBoxIDForAbbr)
                Else
                    ' A box creation failure ends the write with CREATE_BOX_PUBLIC before any
                    ' address data is sent. Boxes are created ahead of the package, so the
                    ' register lists carry the real box IDs when they are sent.
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If

            '* パブリックユーザーボックスを作成する。
            If createPublicBoxForPgrList.Count > 0 Then
                '* パブリックユーザーボックスの作成を行う
                If Me.CreatePublicBox(createPublicBoxForPgrList) Then
                    '* パブリックユーザーボックスの作成が成功した場合、IDを更新する
                    Me.updateBoxId(registPgrList, createPublicBoxForPgrList, dictionaryBoxIDForProgramKey)
                Else
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If

            ' The package replaces all per-item deletes and registrations, including S/MIME. The
            ' TSI and FAX settings are still written afterwards as separate requests.
            If Me.WriteAddressDataByPackage(registAbbrList, registPgrList, bRebootAfterWrite) = False Then
                Return False
            End If
            '送信設定(TSI)情報書込
            If isModifiedTsiSetting() Then
                If Me.WriteTsiSetting = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            '送信設定(FAX)情報書込
            If isModifiedFaxSetting() Then
                If Me.WriteFaxSetting = False Then
                    LastError = ESDKLIBERROR.SET_PERMANENTFAX
                    Return False
                End If
            End If

        Else

            '2010/7/5追加　送信する処理がない場合、便宜上階層の最後のItemを消去する


            If DeleteAbbrSmime(delSmimeList, bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            If Me.DeleteProgramKey(deletePgrList, bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            If Me.DeleteGroupAbbr(deleteGroupList, bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If
            If Me.DeleteAbbr(deleteAbbrList, bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.DELETE_ABBR
                Return False
            End If

            '共通の書込
            '文書シーケンス上はボックス登録が削除の前になっているが、順番を変更した。


            '* パブリックユーザーボックスを作成する。
            If createPublicBoxList.Count > 0 Then
                '* パブリックユーザーボックスの作成を行う
                If Me.CreatePublicBox(createPublicBoxList) Then
                    '* パブリックユーザーボックスの作成が成功した場合、IDを更新する
                    Me.updateBoxId(registAbbrList, createPublicBoxList, dictionaryBoxIDForAbbr)
                Else
                    ' In the per-item branch, public boxes are created after the deletions but
                    ' before registration, so registered entries can carry the new box IDs.
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If

            '* パブリックユーザーボックスを作成する。
            If createPublicBoxForPgrList.Count > 0 Then
                '* パブリックユーザーボックスの作成を行う
                If Me.CreatePublicBox(createPublicBoxForPgrList) Then
                    '* パブリックユーザーボックスの作成が成功した場合、IDを更新する
                    Me.updateBoxId(registPgrList, createPublicBoxForPgrList, dictionaryBoxIDForProgramKey)
                Else
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If

            'アドレス帳用書込
            '2010/7/5追加
            If Me.RegistAbbr(registAbbrList, bRebootAfterWrite) = False Then
                ' Individual entries are registered before groups and program keys, so those that
                ' point to entries find them already present on the device.
                LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If
            '2010/7/5追加
            If Me.RegistGroupAbbr(registGroupList, bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If
            '2010/7/5追加
            If Me.RegistProgramKey(registPgrList, bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
            '送信設定(TSI)情報書込
            If isModifiedTsiSetting() Then
                If Me.WriteTsiSetting = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            '送信設定(FAX)情報書込
            If isModifiedFaxSetting() Then
                If Me.WriteFaxSetting = False Then
                    LastError = ESDKLIBERROR.SET_PERMANENTFAX
                    Return False
                End If
            End If

            ' S/MIME data is written last, after the entries it attaches to have been registered.
            If Me.WriteAbbrSmime(addSmimeList, bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

        End If

        ' Program page names and scan settings are written after either branch, each only when it
        ' changed.
        If Me.isModifiedProgramPageName() Then
            If Me.WriteProgramPageName(bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
        End If

        If Me.CheckScanSettingModified Then
            If Me.WriteAbbrScanSetting = False Then
                LastError = ESDKLIBERROR.REGIST_SCANSETTING
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Compares the subject, content, suffix and prefix scan lists between the edited data and the
    ''' read-back data. The first list that differs returns True.
    ''' </summary>
    Private Function CheckScanSettingModified() As Boolean
        If Not Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList) Then Return True
        If Not Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList) Then Return True
        If Not Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList) Then Return True
        If Not Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList) Then Return True
        Return False
    End Function

    'メソッド処理
    'アドレス情報をデバイスへ書き込む
    Protected Function WriteAddressData_ActiveJobChk() As Boolean
        ' Its configuration checks, list building and threshold test match WriteAddressData step
        ' for step, so a change to one of them usually belongs in both methods.
        Dim bRebootAfterWrite As Boolean = True

        '【STEP1】Abbr情報を取得する
        If Me.GetAddressData = False Then Return False

        '変更前後でコンフィグが一致するか確認
        If Me.m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) = False AndAlso Not Me.IsModedOperation Then
            LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
            Return False
        End If
        If Me.m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) = False AndAlso Not Me.IsModedOperation Then
            LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
            Return False
        End If
        If Me.m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) = False AndAlso Not Me.IsModedOperation Then
            LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
            Return False
        End If

        Dim registAbbrList As CAbbrCollection
        Dim deleteAbbrList As CAbbrCollection
        Dim registGroupList As CGroupAbbrCollection
        Dim deleteGroupList As CGroupAbbrCollection
        Dim registPgrList As CProgramKeyCollection
        Dim deletePgrList As CProgramKeyCollection
        Dim addSmimeList As List(Of CSMimeSetting) = Nothing
        Dim delSmimeList As List(Of CSMimeSetting) = Nothing
        Dim createPublicBoxList As CUserBoxList
        Dim createPublicBoxForPgrList As CUserBoxList
        Dim dictionaryBoxIDForAbbr As Hashtable = New Hashtable
        Dim dictionaryBoxIDForProgramKey As Hashtable = New Hashtable
        '書込み,消去するデータがない場合、階層の最後で消去する
        '2010 7/5追加
        Dim writeCount As Integer

        registAbbrList = CAddressDataUtility.CreateRegistAbbrList(Me.m_targetDevice)
        registGroupList = CAddressDataUtility.CreateRegistGroupAbbrList(Me.m_targetDevice)
        registPgrList = CAddressDataUtility.CreateRegistProgramKeyList(Me.m_targetDevice)

        getSetSmimeList(registAbbrList, registPgrList, addSmimeList, delSmimeList)

        '* パブリックユーザーボックスを作成する。
        createPublicBoxList = CAddressDataUtility.CreateCreatePublicBoxList(registAbbrList, dictionaryBoxIDForAbbr)
        createPublicBoxForPgrList = CAddressDataUtility.CreateCreatePublicBoxList(registPgrList, dictionaryBoxIDForProgramKey)

        deleteAbbrList = CAddressDataUtility.CreateDeleteAbbrList(Me.m_targetDevice)
        deleteGroupList = CAddressDataUtility.CreateDeleteGroupAbbrList(Me.m_targetDevice)
        deletePgrList = CAddressDataUtility.CreateDeleteProgramKeyList(Me.m_targetDevice)

        writeCount = Me.FileWriteCount
        If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso writeCount <> -1 AndAlso
            (deleteAbbrList.Count > writeCount OrElse
            deleteGroupList.Count > writeCount OrElse
            deletePgrList.Count > writeCount OrElse
            registAbbrList.Count > writeCount OrElse
            registGroupList.Count > writeCount OrElse
            registPgrList.Count > writeCount) Then

            ' Unlike WriteAddressData, no public boxes are created before the package is sent.
            If Me.WriteAddressDataByPackage(registAbbrList, registPgrList, bRebootAfterWrite) = False Then
                Return False
            End If
        Else

            '2010/7/5追加　送信する処理がない場合、便宜上階層の最後のItemを消去する


            If DeleteAbbrSmime(delSmimeList, bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            If Me.DeleteProgramKey(deletePgrList, bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            If Me.DeleteGroupAbbr(deleteGroupList, bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If
            If Me.DeleteAbbr(deleteAbbrList, bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.DELETE_ABBR
                Return False
            End If

            'アドレス帳用書込
            '2010/7/5追加
            If Me.RegistAbbr(registAbbrList, bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If
            '2010/7/5追加
            If Me.RegistGroupAbbr(registGroupList, bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If
            '2010/7/5追加
            If Me.RegistProgramKey(registPgrList, bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            If Me.WriteAbbrSmime(addSmimeList, bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
        End If

        If Me.isModifiedProgramPageName() Then
            If Me.WriteProgramPageName(bRebootAfterWrite) = False Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>数値化ほとんど適当</summary>
    ''' <remarks></remarks>
    Private Sub updateBoxId(ByVal list As CAbbrCollection,
                            ByVal boxList As CUserBoxList,
                            ByVal linkList As Hashtable)
        ' For each box index in linkList, the box at that index in boxList supplies the box ID,
        ' and the value stored for that index names the entry that receives it. For example, a
        ' pair 0 → "12" writes the ID of box 0 into entry 12. Each pair is handled on its own, so
        ' the key order does not matter. Does nothing for a Nothing or empty box list.
        Dim boxidList As Hashtable = New Hashtable
        If boxList Is Nothing = False Then
            If boxList.Count = 0 Then
                Return
            End If
            Dim boxInfo As CBoxInfo
            Dim abbr As CAbbr
            Dim abbrNo As String
            Dim boxno As Integer
            For Each boxno In linkList.Keys
                boxInfo = boxList.Item(boxno)
                abbrNo = CStr(linkList.Item(boxno))
                abbr = list.ItemByAbbrNo(abbrNo)
                abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
            Next
        End If
    End Sub
    ''' <summary>
    ''' The program-key overload works the same way, looking up keys by KeyNo.
    ''' </summary>
    Private Sub updateBoxId(ByVal list As CProgramKeyCollection,
                            ByVal boxList As CUserBoxList,
                            ByVal linkList As Hashtable)
        Dim boxidList As Hashtable = New Hashtable
        If boxList Is Nothing = False Then
            If boxList.Count = 0 Then
                Return
            End If
            Dim boxInfo As CBoxInfo
            Dim pgr As CProgramKey
            Dim keyNo As String
            Dim boxno As Integer
            For Each boxno In linkList.Keys
                boxInfo = boxList.Item(boxno)
                keyNo = CStr(linkList.Item(boxno))
                pgr = list.ItemByKeyNo(keyNo)
                pgr.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
            Next
        End If
    End Sub

    ''' <summary>smime情報を取得する</summary>
    ''' <param name="addList">Nothingでなければならない
    ''' </param>
    ''' <param name="delList">全てNothingでなければならない
    ''' </param>
    ''' <remarks></remarks>
    Private Sub getSetSmimeList(ByVal abbrList As CAbbrCollection,
                             ByVal pgrList As CProgramKeyCollection,
                             ByRef addList As List(Of CSMimeSetting),
                             ByRef delList As List(Of CSMimeSetting))
        ' The read-back entry is found by position: number minus one. For example, entry "5" is
        ' read from Item(4), so the read-back collection must be ordered by number from 1. Three
        ' cases exist. If the edited entry has S/MIME data that differs from the device, it is
        ' added. If only the device has S/MIME data, it is deleted. Otherwise nothing happens. The
        ' ByRef lists are replaced with new lists, so their incoming values are discarded.
        Dim i As Integer

        Dim setList As List(Of CSMimeSetting) = New List(Of CSMimeSetting)
        Dim deleteList As List(Of CSMimeSetting) = New List(Of CSMimeSetting)

        Dim addressInfo As Parameter.CAddressInfo
        For i = 0 To abbrList.Count - 1
            addressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList.Item(i).AbbrNo) - 1).SendConfiguration.AddressInfo
            If abbrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                If addressInfo.SmimeSetting.Equals(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                    setList.Add(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            ElseIf addressInfo.SmimeData = "Exist" Then
                deleteList.Add(addressInfo.SmimeSetting)
            End If
            addressInfo = Nothing
        Next

        For i = 0 To pgrList.Count - 1
            addressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(CInt(pgrList.Item(i).KeyNo) - 1).SendConfiguration.AddressInfo
            If pgrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                If addressInfo.SmimeSetting.Equals(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                    setList.Add(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            ElseIf addressInfo.SmimeData = "Exist" Then
                deleteList.Add(addressInfo.SmimeSetting)
            End If
            addressInfo = Nothing
        Next


        addList = setList
        delList = deleteList
    End Sub
    ''' <summary>
    ''' smime情報を取得する（パッケージ書込用）
    ''' </summary>
    ''' <param name="addList">Nothingでなければならない
    ''' </param>
    ''' <param name="delList">全てNothingでなければならない
    ''' </param>
    ''' <remarks></remarks>
    Private Sub getSetAbbrSmimeListForPackage(ByVal abbrList As CAbbrCollection,
                             ByRef addList As List(Of CSMimeSetting),
                             ByRef delList As List(Of CSMimeSetting))
        ' The same three-case rule as getSetSmimeList, limited to address entries. The package
        ' path needs separate entry and program-key lists because it sends them in separate steps.
        Dim i As Integer

        Dim setList As List(Of CSMimeSetting) = New List(Of CSMimeSetting)
        Dim deleteList As List(Of CSMimeSetting) = New List(Of CSMimeSetting)

        Dim addressInfo As Parameter.CAddressInfo
        For i = 0 To abbrList.Count - 1
            addressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList.Item(i).AbbrNo) - 1).SendConfiguration.AddressInfo
            If abbrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                If addressInfo.SmimeSetting.Equals(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                    setList.Add(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            ElseIf addressInfo.SmimeData = "Exist" Then
                deleteList.Add(addressInfo.SmimeSetting)
            End If
            addressInfo = Nothing
        Next
        addList = setList
        delList = deleteList
    End Sub
    ''' <summary>smime情報を取得する</summary>
    ''' <param name="addList">Nothingでなければならない
    ''' </param>
    ''' <param name="delList">全てNothingでなければならない
    ''' </param>
    ''' <remarks></remarks>
    Private Sub getSetProgramSmimeListForPackage(ByVal pgrList As CProgramKeyCollection,
                             ByRef addList As List(Of CSMimeSetting),
                             ByRef delList As List(Of CSMimeSetting))
        ' The same rule for program keys, with the read-back key found at position KeyNo minus
        ' one.
        Dim i As Integer

        Dim setList As List(Of CSMimeSetting) = New List(Of CSMimeSetting)
        Dim deleteList As List(Of CSMimeSetting) = New List(Of CSMimeSetting)

        Dim addressInfo As Parameter.CAddressInfo

        For i = 0 To pgrList.Count - 1
            addressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(CInt(pgrList.Item(i).KeyNo) - 1).SendConfiguration.AddressInfo
            If pgrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                If addressInfo.SmimeSetting.Equals(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                    setList.Add(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            ElseIf addressInfo.SmimeData = "Exist" Then
                deleteList.Add(addressInfo.SmimeSetting)
            End If
            addressInfo = Nothing
        Next

        addList = setList
        delList = deleteList
    End Sub
    ''' <summary>smimeを消去する</summary>
    ''' <remarks>走らせない
    ''' Package処理が共通化されたので意味がない関数となった</remarks>
    Private Sub getDeleteSmimeList(ByVal abbrList As CAbbrCollection, _
                                   ByVal pgrList As CProgramKeyCollection, _
                                   ByRef delList As List(Of CSMimeSetting))
    End Sub
#Region "分割処理"
    ''' <summary>
    ''' プライベートユーザーBoxをパブリックに変更<br/>
    ''' </summary>
    ''' <param name="oUserBoxList">対象のユーザーBoxの一覧</param>
    ''' <returns>変更した結果(true;成功、false;失敗)</returns>
    ''' <remarks>FT Phase2 [ADD]</remarks>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

        ' The start and max-result constants are passed to the request as given. The "1" constant
        ' fills the TrackID element of the new owner info.
        Dim lngStart As Integer = 0
        Const lngMaxResult As Integer = 1000
        Const lngAuthFlag As String = "1"

        Dim bolSuccess As Boolean = True

        ' Status text for each box is the resource message, the total, "/", the position, "/", the
        ' total. Because + binds tighter than & in VB, the position is computed first. For
        ' example, the second of 3 boxes shows the message followed by "3/2/3".
        Dim strBoxNumberMsg As String = GetResourceMessage("ChangeUserBoxOwnerMsg") & oUserBoxList.Count & "/"
        Dim strCurrentBoxAlphabet As String = "/" & oUserBoxList.Count

        Try
            'ボックス一覧を作成する
            For lngCnt As Integer = 0 To oUserBoxList.Count - 1
                Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(lngCnt)

                ' Only boxes whose attribute is exactly "Private" are changed and reported. Other
                ' boxes are skipped with no request and no status text.
                If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    '処理数の段階的表示
                    RaiseEvent NextDevice(strBoxNumberMsg & lngCnt + 1 & strCurrentBoxAlphabet)

                    Dim strOpRequest As String
                    Const strOpRequestFormat As String =
                    "<AppReqChangeUserBoxOwner>" +
                    "<OperatorInfo>" +
                    "<AuthKey>{0}</AuthKey>" +
                    "</OperatorInfo>" +
                    "<LockKey>{1}</LockKey>" +
                    "<NewOwnerInfo>" +
                    "<UserType>Public</UserType>" +
                    "<UserName>Public</UserName>" +
                    "<ServerIndex>1</ServerIndex>" +
                    "<TrackID>{2}</TrackID>" +
                    "</NewOwnerInfo>" +
                    "<BoxInfo>" +
                    "<BoxID>{3}</BoxID>" +
                    "</BoxInfo>" +
                    "</AppReqChangeUserBoxOwner>"

                    ' Placeholders {0} to {3} take the auth key, lock key, track value and box ID.
                    ' The logged copy uses the same template with the key masked, so both requests
                    ' differ only in that field.
                    strOpRequest = String.Format(strOpRequestFormat, _
                                                 Me.m_AuthKey, _
                                                 Me.m_LockKey, _
                                                 lngAuthFlag, _
                                                 oBoxInfo.BoxID)

                    '認証キーはログに出力しない
                    Dim strOpRequestLog As String = String.Format(strOpRequestFormat, _
                                                 "********", _
                                                 Me.m_LockKey, _
                                                 lngAuthFlag, _
                                                 oBoxInfo.BoxID)

                    myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", strOpRequestLog)
                    Dim strOpResponse As String = Me.m_Req.Request( _
                                        "AppReqChangeUserBoxOwner", _
                                        lngStart, _
                                        lngMaxResult, _
                                        strOpRequest)
                    myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", strOpResponse)
                    m_Response = strOpResponse
                    ' The first negative response stores the fault and stops the loop. Boxes
                    ' changed before it stay changed, and later boxes are never sent. An exception
                    ' logs "Exception" in place of a box ID and also returns False.
                    If Not IsAck(strOpResponse, Me.m_MessageNamespace) Then
                        m_Fault = GetFault(strOpResponse, Me.m_MessageNamespace)
                        'エラー。処理を続行しない
                        bolSuccess = False
                        log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                        Exit For
                    End If

                    log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
                End If
            Next lngCnt
        Catch ex As Exception
            bolSuccess = False
            log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try
        Return bolSuccess

    End Function

    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
    ''' <summary>
    ''' Must stay Public. WriteDeviceInfo finds it with GetMethod by name alone, and that lookup
    ''' sees only public methods.
    ''' </summary>
    Public Sub OnNextDevice(ByVal sStatus As String)
        RaiseEvent NextDevice(sStatus)
    End Sub

    ''' <summary>
    ''' Webapiコールバック処理
    ''' <br/>
    ''' </summary>
    ''' <param name="sender">発信者</param>
    ''' <param name="e">結果オブジェクト</param>
    ''' <remarks></remarks>
    Private Sub DevRptCallBack(ByVal sender As Object, ByVal e As DevReqCallbackArg)
        ' Handles both report types sent during a package write. Status reports update the status
        ' text and reset the countdown. Result reports update the counters and
        ' m_PackageWriteResult, and the final one ends the polling loop in the write method.
        Dim cg As Boolean = True

        Dim result As CDevRptSetPackageDataResult = New CDevRptSetPackageDataResult
        Dim devRpt As CDevRptSetPackageDataStatus = New CDevRptSetPackageDataStatus

        Dim bIsSuccess As Boolean = False
        Dim sResult As String

        Try
            ' Reports are handled only when they come from the target device's address, so reports
            ' from other devices on the same callback port are ignored.
            If e.DeviceInfo.IPAddress.Equals(toIpAddress(Me.m_DeviceManagementInfo.HostAddress)) Then

                If e.OpenAPIMsgName.Equals("DevRptSetPackageDataResult") Then
                    result = SetDevRptSetPackageDataResult(e.OpenAPIMessage.OuterXml, Me.m_MessageNamespace)
                    If result.FileID = FILEID_LAST Then
                        If result.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                            ' cg is always True, so a successful final report keeps the
                            ' accumulated result, and a failed one forces it to False.
                            m_PackageWriteResult = m_PackageWriteResult And cg
                        Else
                            m_PackageWriteResult = False
                        End If
                        ' The flag is set after the result, so when the polling loop sees it and
                        ' exits, m_PackageWriteResult already holds its final value.
                        Me.m_ReceivedRptCallback = True
                    Else


                        If result.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                            sResult = "I"
                            bIsSuccess = True
                        Else
                            sResult = "E"
                            bIsSuccess = False
                        End If
                        ' The results are combined with And, so one failed item kind makes the
                        ' whole package False, even if the final report succeeds.
                        m_PackageWriteResult = m_PackageWriteResult And bIsSuccess
                        Dim i As Integer = 0
                        Select Case result.RequestItem

                            Case CDevRptSetPackageDataResult.RequestItemEnum.Abbr
                                log("SetPackageDataResult", bIsSuccess, GetMessageResource("Abbr"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Abbr")))
                                If result.ResultInfo.SetErrorList Is Nothing Then
                                    i = 0
                                Else
                                    ' Errors that SetWriteFailedStatusForAbbrForPackage accepts
                                    ' are taken off the error count, and only the others are
                                    ' logged. For example, 3 errors with 1 accepted leave 2, so a
                                    ' target of 10 gives an executed count of 8.
                                    i = result.ResultInfo.SetErrorList.Length
                                    'エラーが起きたデータは成功した場合AbbriNoを-1する
                                    For Each _SetError As CSetErrorInfo In result.ResultInfo.SetErrorList
                                        If CMessageUtility.SetWriteFailedStatusForAbbrForPackage(Me.m_targetDevice.DeviceData.Address.AbbrCollection, _SetError) Then
                                            'データバックアップ 
                                            i -= 1
                                        Else
                                            ' The appended text supplies the error code in
                                            ' parentheses. The error ID goes to {0}, which only
                                            ' the resource text can use.
                                            rptlog(String.Format(GetMessageResource("RegistAbbr") & "({1})", _SetError.ID, _SetError.SetErrorCode), False)
                                        End If
                                    Next

                                End If
                                Me.m_nAbbrExecutedCount = Me.m_nAbbrTargetCount - i
                            Case CDevRptSetPackageDataResult.RequestItemEnum.AbbrSmime
                                log("SetPackageDataResult", bIsSuccess, GetMessageResource("AbbrSmime"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("AbbrSmime")))
                                If result.ResultInfo.SetErrorList Is Nothing Then
                                    i = 0
                                Else
                                    i = result.ResultInfo.SetErrorList.Length
                                    For Each _SetError As CSetErrorInfo In result.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("WriteAbbrSmime") & "({1})", _SetError.ID, _SetError.SetErrorCode), False)
                                    Next
                                End If

                            Case CDevRptSetPackageDataResult.RequestItemEnum.BiometricAuthData
                                log("SetPackageDataResult", bIsSuccess, GetMessageResource("UserAuthData"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserAuthData")))
                                If result.ResultInfo.SetErrorList Is Nothing Then
                                    i = 0
                                Else
                                    i = result.ResultInfo.SetErrorList.Length
                                    For Each _SetError As CSetErrorInfo In result.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("SetUserAuthData") & "({1})", _SetError.ID, _SetError.SetErrorCode), False)
                                    Next
                                End If

                            Case CDevRptSetPackageDataResult.RequestItemEnum.CardAuthData
                                log("SetPackageDataResult", bIsSuccess, GetMessageResource("UserAuthData"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserAuthData")))
                                If result.ResultInfo.SetErrorList Is Nothing Then
                                    i = 0
                                Else
                                    i = result.ResultInfo.SetErrorList.Length
                                    For Each _SetError As CSetErrorInfo In result.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("SetUserAuthData") & "({1})", _SetError.ID, _SetError.SetErrorCode), False)
                                    Next
                                End If

                            Case CDevRptSetPackageDataResult.RequestItemEnum.GroupAbbr
                                log("SetPackageDataResult", bIsSuccess, GetMessageResource("GroupAbbr"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("GroupAbbr")))
                                If result.ResultInfo.SetErrorList Is Nothing Then
                                    i = 0
                                Else
                                    i = result.ResultInfo.SetErrorList.Length
                                    For Each _SetError As CSetErrorInfo In result.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("RegistGroupAbbr") & "({1})", _SetError.ID, _SetError.SetErrorCode), False)
                                    Next
                                End If
                                'GroupIDエラーの場合1回分エラー
                                Me.m_nGroupAbbrExecutedCount = Me.m_nGroupAbbrTargetCount - i
                            ' As for address entries, the executed count is the target minus every
                            ' reported error, since no group or program-key error is recovered.
                            Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramKey
                                log("SetPackageDataResult", bIsSuccess, GetMessageResource("ProgramKey"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKey")))
                                If result.ResultInfo.SetErrorList Is Nothing Then
                                    i = 0
                                Else
                                    i = result.ResultInfo.SetErrorList.Length
                                    For Each _SetError As CSetErrorInfo In result.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("RegistProgramKey") & "({1})", _SetError.ID, _SetError.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nProgramKeyExecutedCount = Me.m_nProgramKeyTargetCount - i

                            Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramSmime
                                log("SetPackageDataResult", bIsSuccess, GetMessageResource("ProgramKeySmime"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKeySmime")))
                                If result.ResultInfo.SetErrorList Is Nothing Then
                                    i = 0
                                Else
                                    i = result.ResultInfo.SetErrorList.Length
                                    For Each _SetError As CSetErrorInfo In result.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("WriteProgramKeySmime") & "({1})", _SetError.ID, _SetError.SetErrorCode), False)
                                    Next
                                End If
                            Case CDevRptSetPackageDataResult.RequestItemEnum.Track
                                log("SetPackageDataResult", bIsSuccess, GetMessageResource("TrackSetting"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("TrackSetting")))
                                If result.ResultInfo.SetErrorList Is Nothing Then
                                    i = 0
                                Else
                                    i = result.ResultInfo.SetErrorList.Length
                                    For Each _SetError As CSetErrorInfo In result.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("RegistTrackSetting") & "({1})", _SetError.ID, _SetError.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nTrackExecutedCount = Me.m_nTrackTargetCount - i
                            Case CDevRptSetPackageDataResult.RequestItemEnum.UserAuth
                                log("SetPackageDataResult", bIsSuccess, GetMessageResource("UserSetting"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserSetting")))
                                If result.ResultInfo.SetErrorList Is Nothing Then
                                    i = 0
                                Else
                                    i = result.ResultInfo.SetErrorList.Length
                                    For Each _SetError As CSetErrorInfo In result.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("RegistUserAuthSetting") & "({1})", _SetError.ID, _SetError.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nUserExecutedCount = Me.m_nUserTargetCount - i
                            Case CDevRptSetPackageDataResult.RequestItemEnum.Photo
                                log("SetPackageDataResult", bIsSuccess, GetMessageResource("Photo"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Photo")))
                                If result.ResultInfo.SetErrorList Is Nothing Then
                                    i = 0
                                Else
                                    i = result.ResultInfo.SetErrorList.Length
                                    For Each _SetError As CSetErrorInfo In result.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("RegistAbbr") & "({1})", _SetError.ID, _SetError.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nAbbrTargetCount = Me.m_nAbbrTargetCount - i
                            Case CDevRptSetPackageDataResult.RequestItemEnum.UserBox

                                log("SetPackageDataResult", bIsSuccess, GetMessageResource("UserBox"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserBox")))

                                If result.ResultInfo.SetErrorList Is Nothing Then
                                    i = 0
                                Else
                                    i = result.ResultInfo.SetErrorList.Length
                                    For Each _SetError As CSetErrorInfo In result.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("CreatePrivateBox") & "({1})", _SetError.ID, _SetError.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nAbbrTargetCount = Me.m_nAbbrTargetCount - i


                        End Select
                    End If


                ElseIf e.OpenAPIMsgName.Equals("DevRptSetPackageDataStatus") Then
                    Try
                        ' The report's file ID selects the message table that was recorded for
                        ' that package file. Its CurrentID selects the name of the item being
                        ' processed. Only the first message kind found in the table is shown. Any
                        ' failure here is swallowed, so a bad report cannot break the write.
                        devRpt = SetDevRptSetPackageDataStatus(e.OpenAPIMessage.OuterXml, Me.m_MessageNamespace)
                        If devRpt IsNot Nothing Then
                            If Me.m_HashTableFileID.ContainsKey(devRpt.FileID) Then
                                Dim hashFileID As Hashtable
                                hashFileID = CType(Me.m_HashTableFileID.Item(devRpt.FileID), Hashtable)
                                Dim hash As Hashtable

                                If hashFileID.ContainsKey("DeleteTrackMsg") Then
                                    hash = CType(hashFileID.Item("DeleteTrackMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteTrackStatusMsg"), hash(devRpt.CurrentID).ToString))

                                ElseIf hashFileID.ContainsKey("SetTrackSettingAppendMsg") Then
                                    hash = CType(hashFileID.Item("SetTrackSettingAppendMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetTrackStatusMsg"), hash(devRpt.CurrentID).ToString))

                                ElseIf hashFileID.ContainsKey("DeleteUserAuthSettingMsg") Then
                                    hash = CType(hashFileID.Item("DeleteUserAuthSettingMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteUserStatusMsg"), hash(devRpt.CurrentID).ToString))
                                ElseIf hashFileID.ContainsKey("RegistUserAuthSettingMsg") Then
                                    'RegistUserAuthSetting
                                    hash = CType(hashFileID.Item("RegistUserAuthSettingMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetUserStatusMsg"), hash(devRpt.CurrentID).ToString))

                                ElseIf hashFileID.ContainsKey("CreateUserBoxMsg") Then

                                    hash = CType(hashFileID.Item("CreateUserBoxMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("CreateUserBoxStatusMsg"), hash(devRpt.CurrentID).ToString))

                                ElseIf hashFileID.ContainsKey("SetUserAuthDataMsg") Then
                                    hash = CType(hashFileID.Item("SetUserAuthDataMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetUserAuthDataStatusMsg"), hash(devRpt.CurrentID).ToString))

                                ElseIf hashFileID.ContainsKey("DeleteUserAuthDataMsg") Then
                                    hash = CType(hashFileID.Item("DeleteUserAuthDataMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteUserAuthDataStatusMsg"), hash(devRpt.CurrentID).ToString))

                                ElseIf hashFileID.ContainsKey("SetSMimeMsg") Then

                                    'SetSMime
                                    hash = CType(hashFileID.Item("SetSMimeMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetSMimeStatusMsg"), hash(devRpt.CurrentID).ToString))

                                ElseIf hashFileID.ContainsKey("DeleteSMimeMsg") Then
                                    hash = CType(hashFileID.Item("DeleteSMimeMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteSMimeStatusMsg"), hash(devRpt.CurrentID).ToString))

                                ElseIf hashFileID.ContainsKey("SetPhotoDataMsg") Then
                                    hash = CType(hashFileID.Item("SetPhotoDataMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPhotoDataStatusMsg"), hash(devRpt.CurrentID).ToString))

                                ElseIf hashFileID.ContainsKey("SetAbbrMsg") Then

                                    'SetAbbr
                                    hash = CType(hashFileID.Item("SetAbbrMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetAbbrStatusMsg"), hash(devRpt.CurrentID).ToString))

                                ElseIf hashFileID.ContainsKey("DeleteAbbrMsg") Then
                                    hash = CType(hashFileID.Item("DeleteAbbrMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteAbbrStatusMsg"), hash(devRpt.CurrentID).ToString))

                                ElseIf hashFileID.ContainsKey("SetGroupAbbrMsg") Then
                                    'SetGroupAbbr
                                    hash = CType(hashFileID.Item("SetGroupAbbrMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetGroupAbbrStatusMsg"), hash(devRpt.CurrentID).ToString))

                                ElseIf hashFileID.ContainsKey("DeleteGroupAbbrMsg") Then
                                    hash = CType(hashFileID.Item("DeleteGroupAbbrMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteGroupAbbrStatusMsg"), hash(devRpt.CurrentID).ToString))

                                ElseIf hashFileID.ContainsKey("DeleteProgramKeyMsg") Then
                                    'DeleteProgramKey
                                    hash = CType(hashFileID.Item("DeleteProgramKeyMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteProgramKeyStatusMsg"), hash(devRpt.CurrentID).ToString))

                                ElseIf hashFileID.ContainsKey("SetProgramKeyMsg") Then
                                    'SetProgramKey
                                    hash = CType(hashFileID.Item("SetProgramKeyMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetProgramKeyStatusMsg"), hash(devRpt.CurrentID).ToString))
                                End If


                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    '2016.05.19 ADD STR
                    Me.m_CountDownValue = Convert.ToInt32(50)
                    '2016.05.19 ADD END


                End If

            End If
        Catch ex As Exception
            'Rpt通信自体は確立されているため、例外がスローされても処理の続行に影響はない
        End Try
    End Sub
    ''' <summary>
    ''' AddressDataの更新（パッケージ方式による自動化）
    ''' </summary>
    ''' <param name="oRegistAbbrList">更新するAbbr</param>
    ''' <param name="oRegistProgramList">更新するProgramKey</param>
    ''' <param name="bActiveJobChk">動作中処理チェックスキップフラグ</param>
    ''' <returns>成否</returns>
    ''' <remarks>FT Change</remarks>
    Protected Function WriteAddressDataByPackage(ByVal oRegistAbbrList As CAbbrCollection,
                                            ByVal oRegistProgramList As CProgramKeyCollection,
                                            ByVal bActiveJobChk As Boolean) As Boolean
        'パック機能
        Dim devReqContext As DeviceNetDescription = Nothing
        ' A new file-ID table is created for each package run, so status reports are matched only
        ' against this run's files.
        Try
            Me.m_HashTableFileID = New Hashtable
            Dim addSmimeList As List(Of CSMimeSetting) = Nothing
            Dim delSmimeList As List(Of CSMimeSetting) = Nothing
            Dim addPgrSmimeList As List(Of CSMimeSetting) = Nothing
            Dim delPgrSmimeList As List(Of CSMimeSetting) = Nothing
            ' S/MIME changes are split by entries and program keys, because each list is sent in
            ' its own package step.
            getSetAbbrSmimeListForPackage(oRegistAbbrList, addSmimeList, delSmimeList)
            getSetProgramSmimeListForPackage(oRegistProgramList, addPgrSmimeList, delPgrSmimeList)
            'バージョンの問題を考慮して既存のコードにはコメント

            '提供finalまではtrue,以降ではfalse
            updateForVersion()

            '送信項目数の初期化
            Me.m_FileID = 0
            ' Version conversion has just rewritten the edited entries in place for the device's
            ' version and fax capability. The file ID counter starts again at 0 for this package.
            devReqContext = New DeviceNetDescription()


            devReqContext.IPAddress = toIpAddress(Me.m_DeviceManagementInfo.HostAddress)

            ' Cleared before the callbacks are registered, so a True value left from an earlier
            ' run cannot end the polling loop at once.
            Me.m_ReceivedRptCallback = False

            Me.m_DevReqManager = DevReqManagerFactory.CreateInstance()
            ' CALLBACK_TIMEOUT is in seconds and the manager takes milliseconds: 600 becomes
            ' 600000.
            Me.m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)
            ' The callback port follows the request channel's SSL setting. It is kept in
            ' m_CurrentCallbackPort because the Finally block must unregister on the same port.
            If Me.m_Req.UseSSL Then
                Me.m_DevReqManager.IsSSL = True
                Me.m_CurrentCallbackPort = Me.m_CallBackPortSsl
            Else
                Me.m_DevReqManager.IsSSL = False
                Me.m_CurrentCallbackPort = Me.m_CallBackPort
            End If
            ' dll
            Dim dllSubDirectory As String = IO.Path.DirectorySeparatorChar & "SYVOZA JALNEVO" & IO.Path.DirectorySeparatorChar & "PSDA"

            '===========================================================================
            'SDKLocalAppData
            '===========================================================================
            Dim strSDKLocalAppData_dat As String '* dataファイルの場所
            ' The certificate path is built under the user's local application data folder.
            strSDKLocalAppData_dat = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
            strSDKLocalAppData_dat = strSDKLocalAppData_dat & dllSubDirectory

            ' The client certificate is expected at the local application data folder + \SYVOZA
            ' JALNEVO\PSDA\Systemdata\Data\syoumei.p12.
            Me.m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", strSDKLocalAppData_dat)

            ' Both report types go to DevRptCallBack with the same context and port. That pair is
            ' the key the Finally block uses to remove them.
            Me.m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf Me.DevRptCallBack),
                                     devReqContext, _
                                     Me.m_CurrentCallbackPort)


            Me.m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf Me.DevRptCallBack),
                                     devReqContext, _
                                     Me.m_CurrentCallbackPort)

            ' Package steps run in this order: S/MIME deletes, program-key, group and entry
            ' deletes, then entry, group, program-key and S/MIME writes. The first failing step
            ' stops the sequence with its own error code.
            If DeleteProgramKeySmimeByPackage(delPgrSmimeList, bActiveJobChk) = False Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If

            If DeleteAbbrSmimeByPackage(delSmimeList, bActiveJobChk) = False Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            If DeleteProgramKeyByPackage(Me.m_nProgramKeyExecutedCount, bActiveJobChk) = False Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            If DeleteGroupAbbrByPackage(Me.m_nGroupAbbrExecutedCount, bActiveJobChk) = False Then
                LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If
            If DeleteAbbrByPackage(Me.m_nAbbrExecutedCount, bActiveJobChk) = False Then
                LastError = ESDKLIBERROR.DELETE_ABBR
                Return False
            End If
            If WriteAbbrByPackage(Me.m_nAbbrExecutedCount, oRegistAbbrList, bActiveJobChk) = False Then
                LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If
            If WriteGroupAbbrByPackage(bActiveJobChk) = False Then
                LastError = ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If
            If WriteProgramKeyByPackage(oRegistProgramList, bActiveJobChk) = False Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            If WriteAbbrSmimeByPackage(addSmimeList, bActiveJobChk) = False Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
            If WriteProgramKeySmimeByPackage(addPgrSmimeList, bActiveJobChk) = False Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            '再起動
            Me.m_PackageWriteResult = True
            ' The result is set to True before the start, because the callback only combines
            ' reports into it with And. A later failure report can then turn it False.
            WriteStartByPackage(bActiveJobChk)

            '■再起動後の通信
            Dim totalSec As Integer = 7200
            ' The loop allows up to 7200 passes of 3 seconds, but the countdown of 50 ends it
            ' after 50 passes, about 150 seconds, unless status reports keep resetting it. A
            ' timeout forces the result to False. A received final report exits the loop with the
            ' result the callback left.
            Me.m_CountDownValue = Convert.ToInt32(50)
            For i As Integer = 1 To totalSec

                If Me.m_ReceivedRptCallback Then
                    Exit For
                End If
                RaiseProgressEvent(Me.m_ProgressValue)

                Me.m_CountDownValue -= 1
                If Me.m_CountDownValue <= 0 Then
                    Me.m_PackageWriteResult = False
                    Exit For
                End If
                System.Threading.Thread.Sleep(3000)
            Next
            Return Me.m_PackageWriteResult
        Catch ex As Exception
            Return False
        Finally
            ' Both callbacks are removed using the same context and port as the registration. Any
            ' error is ignored, and the manager reference is dropped, so the next package write
            ' creates a new one.
            Try
                If Not (Me.m_DevReqManager Is Nothing) Then
                    Try
                        Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", devReqContext, Me.m_CurrentCallbackPort)

                        Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", devReqContext, Me.m_CurrentCallbackPort)
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
            Me.m_DevReqManager = Nothing
        End Try
    End Function

    Private Sub updateForVersion()
        ' Ifax entries and keys get their 600 by 600 capability set to "false" unless the device's
        ' maximum Ifax resolution is "UltraSuperFine". isReturnItemRemove is always True when
        ' passed to the program-key update.
        Dim isReturnItemRemove As Boolean = True
        Dim isFine As Boolean
        If "UltraSuperFine".Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then isFine = True

        Dim appendFaxIndex As New StringCollection
        Dim appendFaxGroupIndex As New StringCollection
        Dim abbrInfo As CAbbr
        Dim groupInfo As CGroupAbbr
        Dim programInfo As CProgramKey

        For Each abbrInfo In Me.m_targetDevice.DeviceData.Address.AbbrCollection
            'AbbrInfoのVersion起因での修正
            CVersionConvertUtility.UpdateAbbr(abbrInfo, Me.m_OapVersion)
            If CVersionConvertUtility.IsFaxAddress(abbrInfo) Then
                ' Fax entry numbers are normalised through Int32, so "007" is stored as "7". These
                ' numbers, with the fax group numbers, tell UpdateProgramKey which keys refer to
                ' fax destinations.
                appendFaxIndex.Add(Convert.ToInt32(abbrInfo.AbbrNo).ToString)
            End If
            'ifax用追加行
            If isFine = False AndAlso "Ifax".Equals(abbrInfo.SendConfiguration.AddressInfo.SendMode) Then
                abbrInfo.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
            End If
        Next

        'AbbrのLinkから捨てるOptionにつながるかどうかを判断する
        CVersionConvertUtility.UpdateGroup(Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection,
                                           Me.m_targetDevice.DeviceData.Address.AbbrCollection,
                                           Me.m_OapVersion)
        ' Groups are updated after every entry has been converted, because UpdateGroup decides
        ' from each group's links to entries.
        For Each groupInfo In Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection

            If groupInfo.SendGroup = "Fax" Then
                appendFaxGroupIndex.Add(Convert.ToInt32(groupInfo.GroupAbbrNo).ToString)
            End If
        Next

        For Each programInfo In Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection
            CVersionConvertUtility.UpdateProgramKey(programInfo, appendFaxIndex, appendFaxGroupIndex, Me.m_OapVersion, isReturnItemRemove)
            'ifax用追加行
            If isFine = False AndAlso "Ifax".Equals(programInfo.SendConfiguration.AddressInfo.SendMode) Then
                programInfo.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
            End If
        Next

    End Sub
    ''' <summary>
    ''' AuthDataの更新
    ''' </summary>
    ''' <returns>
    ''' True: 更新成功
    ''' False:更新失敗
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Protected Function WriteAuthDataByPackage(ByVal bolIsBioMetric As Boolean, ByVal bolIsIcCard As Boolean) As Boolean
        ' Reached from WriteAuthData after the same conflict checks, which are repeated below. The
        ' timeout flag starts False, and the executed counts start at 0.
        Dim trackExecutedCount As Integer
        Dim userExecutedCount As Integer
        Dim isTimeOut As Boolean
        Dim devReqContext As DeviceNetDescription = Nothing
        '通常処理と同じところをコメントにて明示している
        'baseAuthの取得

        '認証の共通設定が前回と同一かチェックを行う
        If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(Me.m_targetDevice.DeviceDataB01.Authentication.AuthSetting) = False Then
            LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
            Return False
        End If

        '簡単設定がセットされていれば認証モードのチェックを行う
        If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None OrElse
            Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
            If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = False Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If
        End If

        Dim tobeGetUserBox As Boolean = True
        If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then tobeGetUserBox = False

        Dim updateBioUserList As CUserInfoCollection = Nothing
        Dim delBioUserList As CUserInfoCollection = Nothing
        Dim appendUserList As CUserInfoCollection
        Dim updateIcCardUserList As CUserInfoCollection = Nothing
        Dim delIcCardUserList As CUserInfoCollection = Nothing
        Dim registPublicUser As CUserInfo
        Dim registTrackList As CTrackInfoCollection
        Dim deleteTrackList As CTrackInfoCollection
        Dim deleteUserList As CUserInfoCollection
        Dim registUserList As CUserInfoCollection
        Dim registBoxList As CUserBoxList
        '書込みするデータがない場合、階層の最後で消去する。2010 7/5追加

        Try
            '送信項目数の初期化
            Me.m_FileID = 0
            ' Resets the file IDs, the report table and the received flag for this run before the
            ' callbacks are registered, as in the address package write.
            Me.m_HashTableFileID = New Hashtable
            devReqContext = New DeviceNetDescription()

            devReqContext.IPAddress = toIpAddress(Me.m_DeviceManagementInfo.HostAddress)

            Me.m_ReceivedRptCallback = False

            Me.m_DevReqManager = DevReqManagerFactory.CreateInstance()
            Me.m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)
            If Me.m_Req.UseSSL Then
                Me.m_DevReqManager.IsSSL = True
                Me.m_CurrentCallbackPort = Me.m_CallBackPortSsl
            Else
                Me.m_DevReqManager.IsSSL = False
                Me.m_CurrentCallbackPort = Me.m_CallBackPort
            End If
            ' dll
            Dim dllSubDirectory As String = IO.Path.DirectorySeparatorChar & "SYVOZA JALNEVO" & IO.Path.DirectorySeparatorChar & "PSDA"

            Dim strSDKLocalAppData_dat As String '* dataファイルの場所
            strSDKLocalAppData_dat = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
            strSDKLocalAppData_dat = strSDKLocalAppData_dat & dllSubDirectory

            Me.m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", strSDKLocalAppData_dat)

            Me.m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf Me.DevRptCallBack),
                                     devReqContext, _
                                     Me.m_CurrentCallbackPort)

            Me.m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf Me.DevRptCallBack),
                                     devReqContext, _
                                     Me.m_CurrentCallbackPort)

            ' The package variants of the list builders are used here. The register list is
            ' rebuilt without IC card data after the biometric and IC card lists are derived from
            ' the full list.
            registUserList = CAuthDataUtility.CreateRegistUserListForPackage(Me.m_targetDevice)

            '②PublicUser更新
            registPublicUser = CAuthDataUtility.CreateRegistPublicUserSetting(Me.m_targetDevice)
            '③更新Track（統合）     
            registTrackList = CAuthDataUtility.CreateRegistTrackListForPackage(Me.m_targetDevice)
            '④追加User（統合）      
            appendUserList = CAuthDataUtility.CreateAppendUserList(Me.m_targetDevice)
            '⑤追加生体認証情報更新User（Au102用）      
            If bolIsBioMetric Then
                updateBioUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                '⑥生体認証情報削除User（Au102用）
                delBioUserList = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)

            End If
            '20161020_FT No.203 MOD_BEG
            If bolIsIcCard Then
                updateIcCardUserList = CAuthDataUtility.CreateIcCardRegiserUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                '⑦ICカード認証情報削除User      
                delIcCardUserList = CAuthDataUtility.CreateIcCardDeleteUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
            End If
            '20161020_FT No.203 MOD_END 

            '⑦ICカード認証情報更新User  
            registUserList.Clear()
            registUserList = CAuthDataUtility.CreateRegistUserListOmitIcCardForPackage(Me.m_targetDevice)


            '⑧削除User（統合）      
            deleteUserList = CAuthDataUtility.CreateDeleteUserList(Me.m_targetDevice)
            '⑨削除Track（統合）      
            deleteTrackList = CAuthDataUtility.CreateDeleteTrackList(Me.m_targetDevice)
            '20161020_FT No.203 MOD_END 
            '認証デバイス設定の書込：EditFlagを見る
            If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified Then
                If Me.WriteDevicePermanentSetting_Authentication = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If
            '共通項目を参照へ
            Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.Copy

            'Public User設定の書込
            If isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If WritePublicUser() = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If

            'Track消去
            '----------------------------------------
            If DeleteTrackByPackage(deleteTrackList, trackExecutedCount, 0) = False Then
                LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If
            'Track設定書込
            If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                If WriteTrackByPackage(registTrackList, trackExecutedCount, 0) = False Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
            End If
            'User削除
            '----------------------------------------
            If DeleteUserByPackage(deleteUserList, userExecutedCount, 0) = False Then
                LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If

            'User・UserAuth設定の書込
            If isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    '20161020_FT No.203 MOD_BEG
                    Me.updateLinkTrackID(registUserList, Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                    '20161020_FT No.203 MOD_END
                End If

                'User書込
                If WriteUserByPackage(registUserList, userExecutedCount, 0) = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If
                '生体データのUser項目追加(KSA及びdimpleは条件が合わないため内部で処理を抜けるようになっている)
                If bolIsBioMetric Then CAuthDataUtility.UpdateAuthNo(registUserList, updateBioUserList)
                If bolIsIcCard Then CAuthDataUtility.UpdateAuthNo(registUserList, updateIcCardUserList)

                '生体データ削除
                If bolIsBioMetric Then
                    If DeleteUserAuthDataByPackage(delBioUserList) = False Then
                        LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If
                    '生体データ書込（登録対象のみ）
                    If WriteUserAuthDataByPackage(updateBioUserList) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
                'FCF認証データ
                If bolIsIcCard Then
                    If DeleteUserAuthDataByPackage(delIcCardUserList) = False Then
                        LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If
                    If WriteUserAuthDataByPackage(updateIcCardUserList) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
            End If

            '8-1 BoxList作成
            '8-2 BoxList作成
            '* 利用者認証時にプライベートユーザーボックスを自動作成する場合はBoxを作成する
            '* 但し、パスワードセキュリティエージェントを導入している場合はプライベートユーザーボックスを自動作成しない
            If m_CreateUserBoxAuto AndAlso Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                Dim CreateBoxID As New ArrayList
                registBoxList = CAuthDataUtility.CreateRegistBoxList(appendUserList, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, CreateBoxID)
                '* プライベートボックスの作成と更新
                If CreateUserPrivateBoxByPackage(registBoxList, m_BoxNameToUserName) = False Then
                    LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                    Return False
                End If
            End If


            '再起動
            Me.m_PackageWriteResult = True
            ' The authentication package always starts with False as its flag.
            WriteStartByPackage(False)

            '■再起動後の通信
            Dim totalSec As Integer = 7200
            Me.m_CountDownValue = Convert.ToInt32(50)
            ' This loop has the same 150-second countdown that status reports reset. A timeout
            ' returns False through isTimeOut and leaves m_PackageWriteResult as it was, and the
            ' counter clears and operation-level write below are skipped.
            For i As Integer = 1 To totalSec
                If Me.m_ReceivedRptCallback Then
                    Exit For
                End If
                RaiseProgressEvent(Me.m_ProgressValue)
                Me.m_CountDownValue -= 1
                If Me.m_CountDownValue <= 0 Then
                    isTimeOut = True
                    Exit For
                End If
                System.Threading.Thread.Sleep(3000)
            Next
            If isTimeOut Then Return False

            'count を削除
            If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso
               ClearTrackCounter(registTrackList) = False Then
                ' Counters are cleared only after the package finished, so that they apply to the
                ' tracks and users the package just registered.
                LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                Return False
            End If
            If isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso
                ClearUserCounter(registUserList) = False Then
                LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                Return False
            End If

            IsModedOperation = isModifiedOperationLevel()
            If IsModedOperation Then
                If Me.WriteOperationLevelSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

        Finally
            registUserList = Nothing
            registPublicUser = Nothing
            registTrackList = Nothing
            registBoxList = Nothing
            updateBioUserList = Nothing
            delBioUserList = Nothing
            updateIcCardUserList = Nothing
            delIcCardUserList = Nothing
            deleteUserList = Nothing
            deleteTrackList = Nothing
            appendUserList = Nothing

            RaiseEvent NextDevice("")
            Try
                If Not (Me.m_DevReqManager Is Nothing) Then
                    Try
                        Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", devReqContext, Me.m_CurrentCallbackPort)

                        Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", devReqContext, Me.m_CurrentCallbackPort)
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
            Me.m_DevReqManager = Nothing
        End Try
        ' Reached only when no step returned early. It returns the package result, which is True
        ' only if every result report and the final report succeeded.
        Return Me.m_PackageWriteResult
    End Function

#End Region

#Region "IComExecutable メンバー"

    ''' <summary>
    ''' Write-only. The value is stored in myBoxDeleteOption, which otherwise keeps its public
    ''' default.
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption As EUserBoxDeleteOption
        Set(value As EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property

#End Region
End Class
End Namespace
