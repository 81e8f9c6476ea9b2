' Writes edited device settings to a device, then reads them back so the caller gets an updated
' device object and a refreshed cache file. Execute takes a copy of the target and calls
' WriteDeviceInfo. On success it copies the reread sections into the result. WriteDeviceInfo
' connects, logs in, reads common admin data, locks the device and checks audit log space; then,
' for each enabled function, it writes and rereads, and it finally reads box data, undoing lock
' and login in its Finally block. Authentication and address writes go either one request per step
' or as a package upload, and the package path is chosen when a hard disk is installed and a list
' exceeds FileWriteCount. The package path registers report callbacks, starts the upload and polls
' flags that DevRptCallBack sets, until a final report arrives or a countdown runs out; status
' leaves through NextProgress, NextDevice, PauseProgress and TakEnd.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoFull
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV53.OriginalDataObject.Translate
Imports System.Reflection
Imports System.IO
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CEnumDefine
Imports DRADEVIO.OpenAPISDK.BaseLayer.DevRequest
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Converter
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter

Namespace SdkLibV53.ComSequence
''' <summary>
''' Construct with the target device, set Parent and DeviceManagementInfo, call Execute, then read
''' Device, ExecuteResult and the error properties. Execute dereferences m_DeviceManagementInfo, so
''' it must be set first. Instance fields such as m_targetDevice, IsModedOperation and the package
''' counters carry state from one write step to the next, so the steps depend on the order
''' WriteDeviceInfo runs them in.
''' </summary>
Public Class CDetailInfoWriteSequence
    Inherits CSdkSequence
    Implements IComExecutable
    ' 障害未記録時の値
    Private Const INT_MINUS1 As Integer = -1
#Region "Event"
    ''' <summary>
    ''' 機器への書き込みの前後で、進捗状況の更新が必要な時に発生するイベントです。
    ''' 機器書き込みのメイン画面から発生する可能性があります。
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OnProgress(ByVal percentage As Integer)
#End Region

#Region "Variable"
    '書込み結果として取得したデバイス
    Private m_ResultDevice As v4.DataObjectV53.CDevice
    ''' <summary>
    ''' Key handed to CLocalFileConctol.SaveToCacheFile when Execute stores a successful result;
    ''' nothing else in this class reads it.
    ''' </summary>
    Private m_CryptoKey As String
    ''' <summary>
    ''' Set from isModifiedOperationLevel near the end of WriteAuthData or WriteAuthDataByPackage.
    ''' WriteAddressData reads it to accept address configuration differences. If the authentication
    ''' write is skipped, it keeps its previous value, which is False on a new instance.
    ''' </summary>
    Private IsModedOperation As Boolean = False
    ''' <summary>
    ''' Report listener created for each package write and set back to Nothing in that method's
    ''' Finally block, so it is Nothing outside a package write.
    ''' </summary>
    Private m_DevReqManager As DevReqManager
    ''' <summary>
    ''' Reset to False before a package write starts. DevRptCallBack sets it to True when the result
    ''' report with FILEID_LAST arrives, and the waiting loops leave as soon as they see True.
    ''' </summary>
    Private m_ReceivedRptCallback As Boolean = False
    ''' <summary>
    ''' Passed to SetCallBackTimeout in milliseconds: 600 * 1000 = 600000 ms. The waiting loops end
    ''' by their own countdown, which is separate from this value.
    ''' </summary>
    Private Const CALLBACK_TIMEOUT As Integer = 600   'タイムアウト時間[s]
    ''' <summary>
    ''' Result of the last Execute. On a new instance it stays False if Execute throws before the
    ''' assignment.
    ''' </summary>
    Private m_ExecuteResult As Boolean
    ''' <summary>
    ''' Owner of the audit log dialogs, and the form that progressSuspend and progressResume disable
    ''' and enable. It must be set through Parent before those paths run; otherwise the Enabled
    ''' assignment throws and WriteDeviceInfo's Catch returns False.
    ''' </summary>
    Private m_Parent As Form
    ''' <summary>
    ''' Package outcome. It is set to True just before WriteStartByPackage and then ANDed with every
    ''' result report, so one failed report leaves it False. Example: reports Success, Failed,
    ''' Success give True And True And False And True = False.
    ''' </summary>
    Private m_PackageWriteResult As Boolean = False
    ''' <summary>
    ''' Polling budget for the package waiting loops. It is reset to 50 at the start and on every
    ''' DevRptSetPackageDataStatus report, and decremented once per 3-second sleep, so a wait with
    ''' no status report ends after about 50 x 3 = 150 seconds.
    ''' </summary>
    Private m_CountDownValue As Integer
    ''' <summary>
    ''' Per-category counters fed by DevRptCallBack. For abbreviations, group abbreviations, program
    ''' keys, tracks and users it sets executed = target minus the length of the report's error
    ''' list; for example, 20 targeted with 3 errors gives 17.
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
    ''' Stored by the write-only BoxDeleteOption property; E_Public until that property is set.
    ''' </summary>
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
#End Region

#Region "Constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_TargetDevice">書込み先デバイス</param>
    ''' <param name="_LogFolder">ログフォルダパス</param>
    ''' <param name="_DataFolder">データフォルダパス</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _TargetDevice As v4.DataObjectV53.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean)
        ' The base constructor takes both folders; m_DataFolder later tells SaveToCacheFile where
        ' to write.
        MyBase.New(_LogFolder, _DataFolder)

        Me.m_CryptoKey = _CryptoKey
        ' The sequence works on the result of _TargetDevice.Copy rather than on the caller's
        ' reference, and Execute takes a further Copy of it as the result object.
        Me.m_targetDevice = _TargetDevice.Copy
        ' Requested automatic private-box creation. WriteDeviceInfo can still switch it off after
        ' reading the admin data, and the authentication writes act on it only for non-server
        ' authentication.
        m_CreateUserBoxAuto = _CreateUserBoxAuto
        m_BoxNameToUserName = _BoxNameToUserName
    End Sub
#End Region

#Region "Execute Function"
    ''' <summary>
    ''' デバイスへ詳細情報の書き込みを行います。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Execute() Implements IComExecutable.Execute
        Try
            ' Processes pending window messages so the calling form can repaint before the
            ' blocking device work begins.
            Application.DoEvents()
            ' Progress milestones over a run: 10 here; 20, 40, 50 and 90 inside WriteDeviceInfo;
            ' and 100 both in WriteDeviceInfo's Finally and after it returns.
            RaiseEvent NextProgress(10)

            ' A Nothing target only sets the result flag here. The Copy on the next step then
            ' throws, the Catch swallows the exception, and TakEnd still fires with ExecuteResult
            ' False.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
            End If


            ' The result starts as a copy of the target before writing, so when the write fails,
            ' Device returns that copy unchanged.
            m_ResultDevice = m_targetDevice.Copy
            ' The same m_targetDevice object is passed in. WriteDeviceInfo reassigns the field to
            ' it and updates that object's DeviceDataB02 while it rereads sections.
            m_ExecuteResult = WriteDeviceInfo(Me.m_targetDevice, m_DeviceManagementInfo)

            RaiseEvent NextProgress(100)
            If m_ExecuteResult Then
                ' Sections are copied into the result only on success. Admin info, admin settings
                ' and boxes are copied every time; authentication and address sections are copied
                ' only when isDoLoad reports their function.
                m_ResultDevice.AdminDeviceInfo = Me.m_targetDevice.AdminDeviceInfo.Copy
                m_ResultDevice.DeviceDataB02.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                ' 認証設定を取得し、結果に追加
                If isDoLoad(m_DeviceManagementInfo, EFunction.UserAuthSetting) Then
                    m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                End If
                ' アドレス帳の読込み設定をされている場合のみ結果に追加
                If isDoLoad(m_DeviceManagementInfo, EFunction.AddressSetting) Then
                    m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                End If
                m_ResultDevice.DeviceDataB02.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy

                ' The result's DeviceData is replaced by a copy of DeviceDataB02, so the edited
                ' values the caller supplied give way to the data the sequence ended with.
                m_ResultDevice.DeviceData = Me.m_targetDevice.DeviceDataB02.Copy()

                ' The cache file is written from m_targetDevice, not from m_ResultDevice, and only
                ' after a successful write.
                CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
            End If
        Catch ex As Exception
        Finally
            ' Raised in Finally, so the listener hears that the run ended after success, failure
            ' or an exception alike.
            RaiseEvent TakEnd()
        End Try

    End Sub

#End Region

#Region "WriteDeviceInfo"
    ''' <summary>
    ''' Runs the whole device session and returns True only when every enabled step succeeds. The
    ''' steps are connect, login, common admin read, lock, audit log check, admin write and reread,
    ''' authentication write and reread, address write and reread, then box reads. A failing step
    ''' returns False, usually after setting LastError, and exceptions also return False. The
    ''' parameter has the same name as the field, so the field is assigned through Me.
    ''' </summary>
    Public Function WriteDeviceInfo(ByVal _Device As v4.DataObjectV53.CDevice, ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        Me.m_targetDevice = _Device
        ' Snapshots kept in base fields: the before data comes from DeviceDataB01 and the after
        ' data from the edited DeviceData.
        Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
        Me.m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

        ' LastError is reset so that the Finally block asks the device for its last error only
        ' when this run recorded one.
        Me.LastError = ESDKLIBERROR.NO_ERROR
        Me.m_DeviceManagementInfo = m_DeviceManagementInfo

        RaiseEvent NextProgress(20)
        ' These flags record how far the session got. The Finally block unlocks only after a
        ' successful lock and logs out only after a successful login.
        Dim bolConnectResult As Boolean = False
        Dim bolLoginResult As Boolean = False
        Dim bolLockResult As Boolean = False
        Try
            'ロック
            Me.myLogger.AddDoShareMessage("個別書き込み:接続開始")
            If Not Me.Connect(m_DeviceManagementInfo) Then

                Me.LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            bolConnectResult = True
            Me.myLogger.AddDoShareMessage("個別書き込み:接続完了")

            'ログイン
            Me.myLogger.AddDoShareMessage("個別書き込み:ログイン開始")
            If Not Me.Login() Then

                Me.LastError = ESDKLIBERROR.LOGIN
                Return False
            End If
            bolLoginResult = True
            Me.myLogger.AddDoShareMessage("個別書き込み:ログイン完了")

            ' AFTER_LOGIN_WAIT is a millisecond delay for Thread.Sleep, and zero skips it. The
            ' same delay is applied before and after logout in the Finally block.
            If AFTER_LOGIN_WAIT <> 0 Then
                Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            '管理者制御設定のうち右記機能制限設定以外を取得する
            '１．デバイス情報（FW/SN）
            '２．認証方式
            '３．認証情報
            '④．公開取消 
            '     ユーザー個別設定、ユーザーグループ設定、エラー未設定
            '⑥．デバイスの許容最大ジョブ数
            '⑦．ジョブ制限機能
            '⑧．レイヤー動作レベル
            '         ユーザー認証後、基本情報認証後ジャンプ、基本情報認証後ジャンプオプション
            '⑨．動作設定
            '         視覚効果、スリープ省電力機能 
            '⑩．オプション情報
            '   外部媒体接続、コンビニプリントを取得する。
            If Not GetAdminDataCommon() Then
                ' A failure here returns without setting LastError in this method, so LastError
                ' holds whatever GetAdminDataCommon left.
                Return False
            End If
            ' Automatic private-box creation is switched off when the device requires password
            ' agreement or reports no installed hard disk. Both values are read from DeviceDataB02
            ' straight after GetAdminDataCommon.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement() OrElse Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                m_CreateUserBoxAuto = False
            End If
            '----管理者制御設定の取得完了------

            ' デバイスロック
            Me.myLogger.AddDoShareMessage("個別書き込み:デバイスロック開始")
            ' The lock is taken after the common admin read and before any write, so all later
            ' writes and rereads run under the lock.
            If Not Me.EnterDeviceLock() Then

                Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                Return False
            End If
            bolLockResult = True
            Me.myLogger.AddDoShareMessage("個別書き込み:デバイスロック完了")

            ' 監査ログ容量を確認する
            Me.myLogger.AddDoShareMessage("個別書き込み:監査ログ容量状態取得開始")
            Dim status As EAuditLogStatus
            ' status is meaningful only when this call returns True; a failed call is reported as
            ' GET_SUPPORTFUNCTION.
            If Not Me.GetAuditLogStatus(status) Then

                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If
            Me.myLogger.AddDoShareMessage("個別書き込み:監査ログ容量状態取得完了")

            ' 取得した結果に応じて、処理を継続すかどうかを判断
            If status = EAuditLogStatus.Full Then
                ' A full audit log stops the run with USER_CANCEL after an error dialog.
                ' progressResume re-enables the parent form and raises PauseProgress(True) before
                ' the dialog is shown.
                Dim message As New Gui.Utility.CMessageBox
                progressResume()
                Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                Me.LastError = ESDKLIBERROR.USER_CANCEL
                Return False
            End If

            If status = EAuditLogStatus.NearFull Then
                Dim message As New Gui.Utility.CMessageBox
                ' When the log is nearly full, the user is asked. Progress is paused and the
                ' parent form disabled while the dialog is open. No cancels with USER_CANCEL; Yes
                ' continues, and both answers pass through progressResume.
                progressSuspend()

                Dim result As DialogResult = Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")
                If result = Windows.Forms.DialogResult.No Then
                    progressResume()
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If

                progressResume()
            End If
            RaiseEvent NextProgress(40)

            ' 管理者設定へデータを書き込み
            If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.AdminSetting) Then
                ' Admin settings are written only when IsLoadFunction reports AdminSetting, and
                ' they are reread right after the write succeeds.
                Me.myLogger.AddDoShareMessage("個別書き込み:管理者設定データ書き込み開始")
                If Not Me.WriteAdminData() Then
                    Return False
                End If
                Me.myLogger.AddDoShareMessage("個別書き込み:管理者設定データ書き込み完了")


                '書き込んだデータを取得し、データの不整合がないかを確認
                Me.myLogger.AddDoShareMessage("個別書き込み:管理者設定データ取得開始")
                If Not Me.GetAdminData() Then
                    Return False
                End If
                Me.myLogger.AddDoShareMessage("個別書き込み:管理者設定データ取得完了")

            End If

            ' Reflection hooks the NowExcutingStatus event of the runtime type to OnNextDevice, so
            ' its status text is forwarded as NextDevice. GetEvent returns Nothing when no event
            ' has that name; the next statement then throws into the Catch and the method returns
            ' False. Each call of WriteDeviceInfo adds one more handler.
            Dim t As Type = Me.GetType
            ' 文字列に対応するイベント ハンドラの型を取得
            Dim et As EventInfo = t.GetEvent("NowExcutingStatus")
            Dim dt As Type = et.EventHandlerType
            Dim hh As MethodInfo = GetType(CDetailInfoWriteSequence).GetMethod("OnNextDevice")
            ' CreateDelegate binds OnNextDevice to this instance with the event's handler type, so
            ' OnNextDevice's single String parameter must fit that type or this call throws.
            Dim h As [Delegate] = [Delegate].CreateDelegate(dt, Me, hh)
            Dim hMethod As MethodInfo = et.GetAddMethod
            Dim hParams() As Object = New Object() {h}
            ' Invoking the add accessor is the reflective form of AddHandler.
            hMethod.Invoke(Me, hParams)

            RaiseEvent NextProgress(50)


            ' 認証設定へデータを書き込み
            If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.UserAuthSetting) Then
                ' Authentication is written only when something changed: the AuthSetting differs
                ' from DeviceDataB02, a user or track is flagged Modified, or the operation level
                ' changed. The reread after this block runs either way.
                Dim existAuthData As Boolean = False
                If Not Me.m_targetDevice.DeviceData.Authentication.Equals(m_targetDevice.DeviceDataB02.Authentication) Then
                    existAuthData = True
                    ' A changed AuthSetting is forced to NotRegistered, because both
                    ' authentication write methods write the permanent authentication setting only
                    ' for that flag.
                    If Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.NotRegistered Then
                        Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.NotRegistered
                    End If
                End If
                If Not existAuthData Then
                    ' Only the Modified flag counts here; users or tracks with other edit flags do
                    ' not trigger the write on their own.
                    For AuthIndex As Integer = 0 To Me.m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                        If Me.m_targetDevice.DeviceData.Authentication.UserCollection.Item(AuthIndex).EditFlag = EEditFlag.Modified Then
                            existAuthData = True
                        End If
                    Next
                End If

                If Not existAuthData Then
                    For AuthIndex As Integer = 0 To Me.m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
                        If Me.m_targetDevice.DeviceData.Authentication.TrackCollection.Item(AuthIndex).EditFlag = EEditFlag.Modified Then
                            existAuthData = True
                        End If
                    Next
                End If

                If Not existAuthData Then
                    ' The operation level is the last test, so a run whose only change is the
                    ' operation level still goes through WriteAuthData.
                    existAuthData = Me.isModifiedOperationLevel
                End If
                If existAuthData Then
                    Me.myLogger.AddDoShareMessage("個別書き込み:認証設定データ書き込み開始")
                    If Not Me.WriteAuthData() Then
                        Return False
                    End If
                    Me.myLogger.AddDoShareMessage("個別書き込み:認証設定データ書き込み完了")
                    ' An empty NextDevice text clears the status shown for the previous step.
                    RaiseEvent NextDevice("")
                End If
                'データの不整合を確認するために、管理者データの再取得
                Me.myLogger.AddDoShareMessage("個別書き込み:認証設定データ取得開始")
                If Not Me.GetAuthData() Then
                    Return False
                End If
                Me.myLogger.AddDoShareMessage("個別書き込み:認証設定データ取得完了")
            End If

            ' 90 is raised before the address step even when the authentication step was skipped.
            RaiseEvent NextProgress(90)
            ' アドレス帳へデータを書き込み
            If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.AddressSetting) Then
                Me.myLogger.AddDoShareMessage("個別書き込み:アドレス帳設定データ書き込み開始")
                If Not Me.WriteAddressData() Then
                    Return False
                End If
                Me.myLogger.AddDoShareMessage("個別書き込み:アドレス帳書き込み完了")
                RaiseEvent NextDevice("")
                '情報不整合を確認するため、アドレス帳情報あるいは機器の初期情報を再取得する
                Me.myLogger.AddDoShareMessage("個別書き込み:アドレス帳設定データ取得開始")
                ' After the address write, the address book is reread, then the TSI and fax
                ' permanent settings; any failure returns False.
                If Not Me.GetAddressData() Then
                    Return False
                End If
                Me.myLogger.AddDoShareMessage("個別書き込み:アドレス帳書込み完了")

                If Not GetDevicePermanentSetting_Tsi() Then
                    Return False
                End If

                If Not Me.GetDevicePermanentSetting_Fax Then
                    Return False
                End If
                Me.myLogger.AddDoShareMessage("個別書き込み:アドレス帳設定データ取得完了")
            End If


            ' Boxをすべて取得する
            Me.myLogger.AddDoShareMessage("個別書き込み:Box情報取得開始")
            ' The box configuration is read on every run, whatever the load settings say; its user
            ' MaxNumberOfBox then sizes GetBoxData.
            If Not Me.GetBoxConfiguration() Then
                Me.LastError = ESDKLIBERROR.GET_BOX_CONFIG
                Me.myLogger.AddDoShareMessage("個別書き込み:Box情報取得失敗")
                Return False
            End If

            ' 公共Box,個人Box,グループBoxを取得する
            ' ユーザー情報は認証設定で取得
            If Not Me.GetBoxData(Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                Return False
            End If
            ' Box names are copied into the reread abbreviation and program key entries of
            ' DeviceDataB02 only when a user box list exists.
            If Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList IsNot Nothing Then
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
            End If

            Me.myLogger.AddDoShareMessage("個別書き込み:Box情報取得完了")

            ' Reaching this point means every enabled step succeeded. The Finally block still runs
            ' all cleanup before True reaches the caller.
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Cleanup runs on every outcome, including early Return False and exceptions. It sits
            ' in its own Try, so a failure during cleanup cannot replace the return value.
            RaiseEvent NextDevice("")
            Try
                If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                    Me.GetLastOpenApiError()
                End If

                RaiseEvent NextProgress(100)

                ' デバイスのロックを解除する
                If bolLockResult Then
                    ' Unlocking comes before logout, the reverse of the login-then-lock order
                    ' above.
                    Me.ExitDeviceLock()
                End If

                ' 機器へのログインを開始した場合、ログアウトを実行する
                If Threading.Thread.CurrentThread.Join(100) Then
                    Threading.Thread.Sleep(100)
                End If

                If AFTER_LOGIN_WAIT <> 0 Then
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                ' Logout runs only if Login returned True, with the AFTER_LOGIN_WAIT delay on both
                ' sides.
                If bolLoginResult Then
                    Me.Logout()
                End If

                If AFTER_LOGIN_WAIT <> 0 Then
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ' The logger is closed but not cleared, so LogFileName still returns its FileName
                ' afterwards.
                If myLogger IsNot Nothing Then
                    myLogger.Close()
                End If

                System.GC.Collect()
            Catch ex As Exception
                'NOP	
            End Try

        End Try

    End Function
#End Region

#Region "部分正否"
    Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean


    End Function
#End Region

#Region "Property"

#Region "書込み結果を返すプロパティ"
    ''' <summary>
    ''' 書込み結果を返すプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>書込みに失敗した場合、書込み前のデバイスが返されます。</remarks>
    Public Property Device() As v4.DataObjectV53.CDevice Implements IComExecutable.Device
        Get
            ' Holds Execute's result. It is a copy of the target taken before writing, and its
            ' admin, authentication, address and box sections are replaced from the reread data
            ' only when the write succeeded.
            Return m_ResultDevice
        End Get
        Set(ByVal Value As v4.DataObjectV53.CDevice)
            m_ResultDevice = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' 実行結果(メインウィンドウ表示用)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

    ''' <summary>
    ''' 発生したエラーのSDKErrorコード
    ''' </summary>
    ''' <value>
    ''' Set処理は呼ばないでください。
    ''' </value>
    ''' <returns>
    ''' エラーが発生していない場合は-1、発生している場合はOpenAPIのｴﾗｰｺｰﾄﾞ。
    ''' </returns>
    Public Overloads Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' Whether an error occurred is judged by the stored fault object alone: with no fault,
            ' -1 is returned even if LastError was set.
            If m_Fault IsNot Nothing Then
                Return m_Fault.faultcode
            Else
                Return INT_MINUS1
            End If
        End Get
        Set(ByVal value As Integer)
            m_Fault.faultcode = value
        End Set
    End Property

    ''' <summary>
    ''' 発生したエラーのSDKErrorコード
    ''' </summary>
    ''' <value>
    ''' Set処理は呼ばないでください。
    ''' </value>
    ''' <returns>
    ''' エラーが発生していない場合は-1、発生している場合はOpenAPIのｴﾗｰｺｰﾄﾞ。
    ''' </returns>
    Public Overloads Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return Me.m_LastError
        End Get
        Set(ByVal value As ESDKLIBERROR)
            Me.m_LastError = value
        End Set
    End Property

    ''' <summary>
    ''' データ書きこみに失敗した場合の、機器からのエラーメッセージ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            If m_Fault Is Nothing Then
                ' With no stored fault, the detail is a single space rather than an empty string.
                Return " "
            Else
                Return Me.m_Fault.faultstring
            End If
        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value
        End Set
    End Property

    ''' <summary>
    ''' 親ウィンドウ設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Parent() As Form Implements IComExecutable.Parent
        Get
            Return Me.m_Parent
        End Get
        Set(ByVal Value As Form)
            Me.m_Parent = Value
        End Set
    End Property

#Region "一時停止要求"
    ''' <summary>
    ''' 一時停止要求
    ''' </summary>
    ''' <param name="resume">True:再開、False:中断</param>
    ''' <remarks></remarks>
    Public Event PauseProgress(ByVal [resume] As Boolean) Implements IComExecutable.PauseProgress
#End Region

#Region "スレッド終了通知"
    ''' <summary>
    ''' スレッド終了時に発生するイベント
    ''' </summary>
    ''' <remarks></remarks>
    Public Event TakEnd() Implements IComExecutable.TakEnd
#End Region

    ''' <summary>
    ''' プログレス管理変更バー用イベント
    ''' </summary>
    ''' <remarks></remarks>
    Public Event NextProgress(ByVal value As Double) Implements IComExecutable.NextProgress

    ''' <summary>
    ''' Must be assigned before Execute. It supplies the host address used for connecting and for
    ''' matching report IP addresses, and the load configuration the read-back decisions use.
    ''' </summary>
    Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return Me.m_DeviceManagementInfo
        End Get
        Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
            Me.m_DeviceManagementInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' Status text channel. It is raised with an empty string to clear the text, with forwarded
    ''' NowExcutingStatus text, and with per-item text from box ownership changes and package
    ''' reports.
    ''' </summary>
    Public Event NextDevice(ByVal str As String) Implements IComExecutable.NextDevice

#End Region

#Region "private methods"

    ''' <summary>
    ''' 機器から設定を読み込む機能かを返す
    ''' </summary>
    ''' <param name="_Function"></param>
    ''' <returns>機器より読込ならTrue</returns>
    ''' <remarks></remarks>
    Private Overloads Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean

        ' True only when the function is set to load and its load option is FromDevice.
        ' ItemByFunction's result is used without a Nothing check, so every EFunction queried
        ' needs an entry in LoadConfigList.
        Dim loadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If loadConfig.DoLoad AndAlso loadConfig.LoadOption = ELoadOption.FromDevice Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 機器から設定を読み込む機能かを返す
    ''' </summary>
    ''' <param name="_Function"></param>
    ''' <returns>機器より読込ならTrue</returns>
    ''' <remarks></remarks>
    Private Overloads Function isDoLoad(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean

        ' Same lookup as isLoadFromDevice but ignoring LoadOption. Execute uses it to choose which
        ' reread sections go into the result.
        Dim loadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If loadConfig.DoLoad Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' プログレスバー一時停止
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub progressSuspend()
        'ResumeはSDKではなく親で呼んでもらう
        RaiseEvent PauseProgress(False)
        ' PauseProgress(False) is raised before the parent is disabled. progressResume works in
        ' reverse: it enables the parent first, then raises PauseProgress(True).
        m_Parent.Enabled = False
    End Sub

    ''' <summary>
    ''' プログレスバー再開
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub progressResume()
        m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)
    End Sub

#End Region

    ''' <summary>
    ''' ログファイル名
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty name when no logger exists.
            If Me.myLogger Is Nothing Then
                Return ""
            Else
                Return Me.myLogger.FileName
            End If
        End Get
    End Property

#Region "Protected Method"

    ''' <summary>
    ''' デバイスへ認証情報を書き込む
    ''' ユーザー情報、認証項目、信頼できる印刷物
    ''' </summary>
    ''' <returns>失敗すればFalse</returns>
    Protected Overloads Function WriteAuthData() As Boolean
        ' Writes authentication data one request per step, or hands the whole job to
        ' WriteAuthDataByPackage when a list is too large. It returns False with LastError set at
        ' the first failing step.
        Dim boolIsCardAuth As Boolean = False
        Dim boolIsBioMetricAuth As Boolean = False

        '認証種別のチェック()
        '   2. 認証機器に登録されている認証情報の認証システムが書込み指定と違っている（BiometricAuth/CardAuth）：D-3
        '      認証システムが生態：WAを使用（社員番号入力不要）
        '      認証システムがIC：認証システムを使用する（社員番号入力必要）
        If Not Me.GetAuthData() Then
            ' The reread comes first so that the conflict checks below compare fresh DeviceDataB02
            ' data.
            Return False
        End If

        '-------：IDとパスワードで認証を行う場合-------
        '   認証中のユーザー情報を上書きする
        If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
            ' The device's authentication method string decides which extra lists are built:
            ' exactly "BiometricAuth" or "CardAuth". Any other value builds neither.
            boolIsBioMetricAuth = True
        End If
        If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
            boolIsCardAuth = True
        End If


        ' ------　認証機器に登録されている認証情報のの認証・集計動作：認証方式が異なっている:E-1000 →
        If Not Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(Me.m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
            ' If DeviceDataB02 differs from DeviceDataB01, the device's authentication setting no
            ' longer matches the earlier snapshot. The write is then refused with
            ' CONFLICT_AUTHDATA before anything is written.
            Me.LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
            Return False
        Else
            ' 認証・集計動作：単純認証モードありの場合
            ' ------　認証機器に登録されている認証情報の認証・集計動作：集計モードだけが異なっている　--> FALSE------
            '↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑
            ' 認証した状態で単純認証ユーザーを書き込む場合、単純認証モードによっては書き込み後の機器が操作不可になる
            ' CSVインポート時のメッセージボックスのように、単純認証モードによっては認証なしの状態でユーザーを登録しないとメッセージを出す
            ' 手動入力の場合は本メソッドで単純認証モードの考慮をしても入力項目がないため、
            ' 機器に書くデータとしては値を移しておくのみでよい。ただ、DRMとTOPの書込をどう進めるかは検討が必要。
            '↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑
            If (Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None) OrElse _
            (Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None) Then
                ' 単純認証モードだけが異なっている
                If Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    ' While the device has a simple authentication or simple track mode active,
                    ' the edited setting must pass IsSameAuthModeForDetailWrite against it;
                    ' otherwise the result is CONFLICT_AUTHMODE_CHANGE.
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If
        End If
        Dim authSystemSocial As Boolean = True
        If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
            authSystemSocial = False
        End If

        Dim userRegisteredIc, userRegistered As CUserInfoCollection
        Dim userList As CUserInfoCollection = Nothing
        userRegisteredIc = Nothing
        userRegistered = Nothing

        Dim userDeletedIc, userDeleted, userIc As CUserInfoCollection
        userDeletedIc = Nothing
        userIc = Nothing

        Dim userRegistAuthMode As CUserInfo
        Dim trackRegisted As CTrackInfoCollection
        Dim userAppend As CUserInfoCollection

        Dim trackDeleted As CTrackInfoCollection
        Dim intFileLimitCount As Integer
        Try
            ' The register, track and delete lists are built up front from m_targetDevice, before
            ' the first write call.
            userAppend = CAuthDataUtility.CreateRegistUserList(Me.m_targetDevice)
            userRegistAuthMode = CAuthDataUtility.CreateRegistPublicUserSetting(Me.m_targetDevice)
            trackRegisted = CAuthDataUtility.CreateRegistTrackList(Me.m_targetDevice)
            ' userRegistered is also the source for the private box list at the end of this
            ' method.
            userRegistered = CAuthDataUtility.CreateAppendUserList(Me.m_targetDevice)


            ' Biometric lists are built only for the Au102 device type, compared
            ' case-insensitively by upper-casing both sides. For other biometric types,
            ' userRegisteredIc and userIc stay Nothing.
            If boolIsBioMetricAuth AndAlso m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper.Equals("Au102".ToUpper) Then
                userRegisteredIc = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userAppend)
                userIc = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userAppend)
            End If

            If boolIsCardAuth Then
                ' userDeletedIc receives CreateIcCardRegiserUserList's result and is later written
                ' by WriteUserAuthData. userDeleted receives the delete list and is passed to
                ' DeleteUserAuthData.
                userDeletedIc = CAuthDataUtility.CreateIcCardRegiserUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userAppend)
                userDeleted = CAuthDataUtility.CreateIcCardDeleteUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userAppend)
            End If

            userList = CAuthDataUtility.CreateDeleteUserList(Me.m_targetDevice)
            trackDeleted = CAuthDataUtility.CreateDeleteTrackList(Me.m_targetDevice)
            intFileLimitCount = Me.FileWriteCount
            ' ぎりぎりまで残す
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso intFileLimitCount <> INT_MINUS1 Then
                ' With a hard disk installed and a cap other than -1, any list above
                ' FileWriteCount sends the whole authentication write to the package path.
                ' Example: with a cap of 100, 150 users to append exceed it, and the package
                ' method's result is returned directly.
                If userAppend.Count > intFileLimitCount OrElse _
                 trackRegisted.Count > intFileLimitCount OrElse _
                 userRegistered.Count > intFileLimitCount OrElse _
                 userList.Count > intFileLimitCount OrElse _
                 trackDeleted.Count > intFileLimitCount Then
                    ' The package path skips the user reread and the box creation below;
                    ' WriteDeviceInfo calls GetAuthData once this method returns.
                    If Not Me.WriteAuthDataByPackage(boolIsBioMetricAuth, boolIsCardAuth) Then
                        Return False
                    Else
                        Return True
                    End If

                End If
            End If

            ' For the per-request path, userAppend is replaced by the list without IC card data.
            ' The earlier list served the biometric and card lists and the size check above.
            userAppend.Clear()
            userAppend = CAuthDataUtility.CreateRegistUserListOmitIcCard(Me.m_targetDevice)

            '          IC  登録種別＝書込み,ユーザー存在:ユーザー情報の上書き
            '          IC  登録種別＝書込み,ユーザー未登録：新規ユーザー登録
            '          IC　登録種別=未設定,ユーザー存在：ユーザー情報」の初期化　未設定値の挿入
            '          IC　登録種別=削除, ユーザー存在：ユーザー情報の削除
            '          IC　登録種別=未設定, ユーザー未登録:：処理なし
            If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.NotRegistered Then
                ' After this optional write, DeviceDataB02 takes a copy of the edited AuthSetting
                ' so that later checks see the value just written.
                If Not Me.WriteDevicePermanentSetting_Authentication Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If
            Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.Copy


            ' The public user is written only when isPublicOn reports it for the edited setting; a
            ' failure reports SET_AUTHSETTING.
            If Me.isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Not Me.WritePublicUser Then
                    '	（#6）SetPublicUser
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If

            ' Track deletions run before any track registration and before any user is written.
            If Not Me.DeleteTrack(trackDeleted) Then
                Me.LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If
            ' With track management on, updates go first, then appends, then the counters of the
            ' registered tracks are cleared. Each failure has its own error code.
            If Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                '（#3)SetTrackSetting(Manage+Append)
                '（#3-2）SetTrackSetting(Manage+Update):TRK
                '（#4-2)DeleteTracCouner:TRK
                If Not Me.WriteTrackSettingForUpdate(trackRegisted) Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                '（#3-1）SetTrackSetting(Manage+Append)
                '（#4-1)DeleteTracCouner:TRK
                If Not Me.WriteTrackSettingForAppend(trackRegisted) Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                If Not Me.ClearTrackCounter(trackRegisted) Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                    Return False
                End If

            End If

            ' Users to delete are removed before registration runs.
            If Not Me.DeleteUserAuthSetting(userList) Then
                Me.LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If

            If Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' updateLinkTrackID clears user links that point at a missing or Deleted track
                    ' before the users are registered.
                    Me.updateLinkTrackID(userAppend, Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                End If
                '（#4-2)RegistUserAuthSetting(Manage+Append:USR
                '（#4-2＿2)RegistUserAuthSetting(Manage_trackid)
                '（#5-2)DeleteUserCouner:USR
                'ユーザーのみ登録
                If Not Me.RegistUserAuthSetting(userAppend, Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If
                '（#4-1)DeleteUserCouner:USR
                '（#5-1)DeleteUserCouner:BIO/IC

                If boolIsBioMetricAuth Then
                    ' UpdateAuthNo is called with the registered users and the biometric register
                    ' list after RegistUserAuthSetting and before that list is written to the
                    ' device; the card branch does the same with its register list.
                    CAuthDataUtility.UpdateAuthNo(userAppend, userRegisteredIc)

                End If

                If boolIsCardAuth Then
                    CAuthDataUtility.UpdateAuthNo(userAppend, userDeletedIc)
                End If


                If Not Me.ClearUserCounter(userAppend) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                    Return False
                End If

                If boolIsBioMetricAuth Then
                    ' Old biometric data is deleted before the new data is written, and the card
                    ' branch below follows the same delete-then-write order.
                    If Not Me.DeleteUserAuthData(userIc) Then
                        Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If

                    If Not Me.WriteUserAuthData(userRegisteredIc, False) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
                If boolIsCardAuth Then
                    If Not Me.DeleteUserAuthData(userDeleted) Then
                        Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If
                    '（#7-2)SetUserAuthData >　IC(Manage+Append)
                    If Not Me.WriteUserAuthData(userDeletedIc, False) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
            End If

            '（ユーザー情報の再取得
            Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            ' The user collection is emptied before the reread, so the reread users replace the
            ' old entries instead of adding to them.
            If Not Me.GetUserAuthSetting Then
                Return False
            End If

            '【確認ダイアログでOKを押した場合】
            If Me.m_CreateUserBoxAuto AndAlso Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                'ユーザーボックスの作成(Private)	
                Dim existBoxList As New ArrayList
                ' Private boxes are built from userRegistered against the current user box list.
                ' This happens only with automatic creation on and a non-server authentication
                ' type.
                Dim boxCollection As CUserBoxList = CAuthDataUtility.CreateRegistBoxList(userRegistered, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, existBoxList)
                If Not Me.CreatePrivateBox(boxCollection, Me.m_BoxNameToUserName) Then
                    Me.LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                    Return False
                End If
            End If

            ' 組織設定の onで動作設定の取得
            Me.IsModedOperation = Me.isModifiedOperationLevel

            ' IsModedOperation is recomputed here and kept on the instance, where WriteAddressData
            ' reads it.
            If IsModedOperation Then

                ' 動作設定のON OFF の書込みを行う
                If Not Me.WriteOperationLevelSetting() Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

            End If
        Finally
            ' The Finally clears the local lists and the status text on every exit, including the
            ' early returns.
            userAppend = Nothing
            userRegistAuthMode = Nothing
            trackRegisted = Nothing
            userRegistered = Nothing
            userRegisteredIc = Nothing
            userDeletedIc = Nothing
            userDeleted = Nothing
            userIc = Nothing
            userList = Nothing
            trackDeleted = Nothing
            RaiseEvent NextDevice("")
        End Try


        Return True
    End Function

    ''' <summary>
    ''' Clears TrackName and TrackID of each user whose track cannot be found in trackList or is
    ''' flagged Deleted. The name is tried first; the ID is used only when isGoodKey rejects the
    ''' name and the ID passes isGoodKey and isGoodId. Example: a user with no usable name and
    ''' TrackID "3", where track 3 is Deleted, ends with both fields set to empty strings. A Nothing
    ''' list skips the method.
    ''' </summary>
    Private Sub updateLinkTrackID(ByVal userList As CUserInfoCollection, ByVal trackList As CTrackInfoCollection)

        If userList Is Nothing OrElse trackList Is Nothing Then
            Return
        End If

        Dim objUser As CUserInfo = Nothing
        Dim objTrack As CTrackInfo = Nothing

        For index As Integer = 0 To userList.Count - 1
            objUser = userList.Item(index)
            objTrack = Nothing
            If isGoodKey(objUser.AuthUserSetting.TrackName) Then
                objTrack = trackList.ItemByTrackName(objUser.AuthUserSetting.TrackName)
            ElseIf isGoodKey(objUser.AuthUserSetting.TrackID) AndAlso isGoodId(objUser.AuthUserSetting.TrackID) Then
                ' The ID string is converted to Int32 only after isGoodId has accepted it.
                objTrack = trackList.ItemByTrackID(Convert.ToInt32(objUser.AuthUserSetting.TrackID))
            End If

            ' A user with neither a usable name nor an ID also ends with objTrack Nothing, so both
            ' fields are cleared.
            If objTrack Is Nothing OrElse objTrack.EditFlag = EEditFlag.Deleted Then
                objUser.AuthUserSetting.TrackName = ""
                objUser.AuthUserSetting.TrackID = ""
            End If

        Next index
    End Sub

    ''' <summary>
    ''' デバイスへアドレス情報を書き込む
    ''' 短縮情報、グループ短縮、プログラムキー		
    ''' </summary>
    ''' <returns>失敗すればFalse</returns>
    Protected Overloads Function WriteAddressData() As Boolean
        ' Writes abbreviations, group abbreviations, program keys, S/MIME, TSI, fax, program page
        ' names and scan settings, either per request or as a package. The address data is reread
        ' first, and the write is refused with DEVICE_CINFIG_CONFLICT when any of the three
        ' configurations differs from the device while IsModedOperation is False.
        If Not Me.GetAddressData Then
            Return False
        End If

        If Not Me.m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) Then
            If Not Me.IsModedOperation Then
                Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If
        End If
        If Not Me.m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) Then
            If Not Me.IsModedOperation Then
                Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If
        End If

        If Not Me.m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) Then
            If Not Me.IsModedOperation Then
                Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False

            End If
        End If

        ' short カットを作成し、SmimeList取得時にShortNoが必要となるため
        ' Smime情報の前処理はAbbr登録が終わったときに実施
        ' アドレス削除
        Dim intFileLimitCount As Integer
        ' All lists are built before any write: what to register, which S/MIME settings to add or
        ' delete, public boxes to create with their link tables, and what to delete.
        Dim registeredAbbr As CAbbrCollection
        Dim registeredGroup As CGroupAbbrCollection
        Dim registeredProgram As CProgramKeyCollection
        Dim registeredSmime As CSMimeSettingList = Nothing
        Dim deletedSmime As CSMimeSettingList = Nothing
        Dim deletedAbbr As CAbbrCollection
        Dim deletedGroup As CGroupAbbrCollection
        Dim deletedProgram As CProgramKeyCollection

        registeredAbbr = CAddressDataUtility.CreateRegistAbbrList(Me.m_targetDevice)
        registeredGroup = CAddressDataUtility.CreateRegistGroupAbbrList(Me.m_targetDevice)
        registeredProgram = CAddressDataUtility.CreateRegistProgramKeyList(Me.m_targetDevice)
        ' getSetSmimeList compares each registered entry's S/MIME data with the DeviceDataB02
        ' entry of the same number, and returns its lists through the ByRef parameters.
        Me.getSetSmimeList(registeredAbbr, registeredProgram, registeredSmime, deletedSmime)

        Dim publicBoxForAbbr As CUserBoxList
        Dim publicBoxForProgram As CUserBoxList

        ' Each link table pairs a key from CreateCreatePublicBoxList with an abbreviation or key
        ' number. updateBoxId later uses it to copy each created BoxID into the matching entry.
        Dim linkListAbbr As New Hashtable
        Dim linkListProgram As New Hashtable

        publicBoxForAbbr = CAddressDataUtility.CreateCreatePublicBoxList(registeredAbbr, linkListAbbr)
        publicBoxForProgram = CAddressDataUtility.CreateCreatePublicBoxList(registeredProgram, linkListProgram)
        deletedAbbr = CAddressDataUtility.CreateDeleteAbbrList(Me.m_targetDevice)
        deletedGroup = CAddressDataUtility.CreateDeleteGroupAbbrList(Me.m_targetDevice)
        deletedProgram = CAddressDataUtility.CreateDeleteProgramKeyList(Me.m_targetDevice)

        intFileLimitCount = Me.FileWriteCount
        ' ぎりぎりまで残す
        If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso intFileLimitCount <> INT_MINUS1 Then
            ' Same size rule as the authentication write: with a hard disk and a cap other than
            ' -1, any of these six lists above the cap sends the whole address write through the
            ' package path.
            If deletedAbbr.Count > intFileLimitCount OrElse _
             deletedGroup.Count > intFileLimitCount OrElse _
             deletedProgram.Count > intFileLimitCount OrElse _
             registeredAbbr.Count > intFileLimitCount OrElse _
             registeredGroup.Count > intFileLimitCount OrElse _
             registeredProgram.Count > intFileLimitCount Then

                ' Public boxes are created before the package so that updateBoxId can put their
                ' BoxIDs into the abbreviation and program key entries the package then sends.
                If publicBoxForAbbr.Count > 0 Then
                    If Me.CreatePublicBox(publicBoxForAbbr) Then
                        Me.updateBoxId(registeredAbbr, publicBoxForAbbr, linkListAbbr)
                    Else
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If

                If publicBoxForProgram.Count > 0 Then
                    If Me.CreatePublicBox(publicBoxForProgram) Then
                        Me.updateBoxId(registeredProgram, publicBoxForProgram, linkListProgram)
                    Else
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If

                If Not Me.WriteAddressDataByPackage(registeredAbbr, registeredProgram) Then
                    Return False
                End If
                ' On the package path, TSI and fax settings are written by separate calls after
                ' the package wait has ended.
                If Me.isModifiedTsiSetting Then
                    If Not Me.WriteTsiSetting Then
                        Me.LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If

                If Me.isModifiedFaxSetting Then
                    If Not Me.WriteFaxSetting Then
                        Me.LastError = ESDKLIBERROR.SET_PERMANENTFAX
                        Return False
                    End If
                End If
                ' GoTo skips the per-request steps and rejoins them at the page name and scan
                ' settings, which run on both paths.
                GoTo WRITE_PROGRAM_PAGE_NAME
            End If

        End If

        ' Per-request order: S/MIME deletions; program key, group and abbreviation deletions;
        ' public boxes; abbreviations and photos; groups; program keys; TSI; fax; and finally
        ' S/MIME registration. A failed S/MIME deletion reports DELETE_PROGRAMKEY.
        If Not Me.DeleteAbbrSmime(deletedSmime) Then
            Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
            Return False
        End If

        If Not Me.DeleteProgramKey(deletedProgram) Then
            Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
            Return False
        End If
        If Not Me.DeleteGroupAbbr(deletedGroup) Then
            Me.LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
            Return False
        End If


        If Not Me.DeleteAbbr(deletedAbbr) Then
            Me.LastError = ESDKLIBERROR.DELETE_ABBR
            Return False
        End If
        ' アドレス作成
        If publicBoxForAbbr.Count > 0 Then
            If Me.CreatePublicBox(publicBoxForAbbr) Then
                Me.updateBoxId(registeredAbbr, publicBoxForAbbr, linkListAbbr)
            Else
                Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                Return False
            End If
        End If
        If publicBoxForProgram.Count > 0 Then
            If Me.CreatePublicBox(publicBoxForProgram) Then
                Me.updateBoxId(registeredProgram, publicBoxForProgram, linkListProgram)
            Else
                Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                Return False
            End If
        End If

        If Not Me.RegistAbbr(registeredAbbr) Then
            Me.LastError = ESDKLIBERROR.REGIST_ABBR
            Return False
        End If

        If Not Me.WriteAbbrPhotoData(registeredAbbr) Then
            Me.LastError = ESDKLIBERROR.REGIST_ABBR
            Return False
        End If

        If Not Me.RegistGroupAbbr(registeredGroup) Then
            Me.LastError = ESDKLIBERROR.REGIST_GROUPABBR
            Return False
        End If

        If Not Me.RegistProgramKey(registeredProgram) Then
            Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
            Return False
        End If

        If Me.isModifiedTsiSetting Then
            If Not Me.WriteTsiSetting Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        End If

        If Me.isModifiedFaxSetting Then
            If Not Me.WriteFaxSetting Then
                Me.LastError = ESDKLIBERROR.SET_PERMANENTFAX
                Return False
            End If
        End If

        ' S/MIME data is registered last on this path, after the abbreviations exist. A failure
        ' reports REGIST_PROGRAMKEY.
        If Not Me.WriteAbbrSmime(registeredSmime) Then
            Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
            Return False
        End If

WRITE_PROGRAM_PAGE_NAME:
        ' The program page name is written only when isModifiedProgramPageName reports a change.
        If Me.isModifiedProgramPageName Then
            If Not Me.WriteProgramPageName Then
                Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
        End If

        ' Scan settings are written only when the edited Scan section differs from DeviceDataB02;
        ' a failure reports REGIST_SCANSETTING.
        If Not Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
            If Not Me.WriteAbbrScanSetting() Then
                Me.LastError = ESDKLIBERROR.REGIST_SCANSETTING
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Copies the BoxID of each created box into the abbreviation it belongs to. For each key k in
    ''' linkList, boxList.Item(k) is the box and linkList(k) the abbreviation number. Example: key 2
    ''' paired with "12" puts boxList.Item(2).BoxID into abbreviation 12's box mode. Keys are read
    ''' as Integer, and a Nothing or empty boxList changes nothing.
    ''' </summary>
    Private Sub updateBoxId(ByVal list As CAbbrCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)

        Dim existBox As New Hashtable
        Dim targetBox As CBoxInfo
        Dim targetAbbr As CAbbr
        Dim boxNo As String
        Dim abbrNo As Integer

        If boxList IsNot Nothing Then
            If boxList.Count = 0 Then
                Return
            End If
            For Each abbrNo In linkList.Keys
                targetBox = boxList.Item(abbrNo)
                boxNo = Convert.ToString(linkList(abbrNo))
                targetAbbr = list.ItemByAbbrNo(boxNo)
                targetAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID = targetBox.BoxID
            Next abbrNo
        End If

    End Sub

    ''' <summary>
    ''' Same mapping for program keys, which are looked up with ItemByKeyNo.
    ''' </summary>
    Private Sub updateBoxId(ByVal list As CProgramKeyCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)

        Dim existBox As New Hashtable
        Dim targetBox As CBoxInfo
        Dim targetProgram As CProgramKey
        Dim boxNo As String
        Dim abbrNo As Integer

        If boxList IsNot Nothing Then
            If boxList.Count = 0 Then
                Return
            End If
            For Each abbrNo In linkList.Keys
                targetBox = boxList.Item(abbrNo)
                boxNo = Convert.ToString(linkList(abbrNo))
                targetProgram = list.ItemByKeyNo(boxNo)
                targetProgram.SendConfiguration.AddressInfo.BoxMode.BoxID = targetBox.BoxID
            Next abbrNo
        End If

    End Sub

    ''' <summary>
    ''' Splits S/MIME changes into add and delete lists by comparing each registered entry with the
    ''' DeviceDataB02 entry at index number - 1. An entry marked "Exist" whose setting differs goes
    ''' to the add list. An entry not marked whose original was "Exist" puts the original setting on
    ''' the delete list. Otherwise nothing is added. Example: abbreviation "5" is compared with
    ''' AbbrCollection.Item(4).
    ''' </summary>
    Private Sub getSetSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)

        Dim tmpIndex As Integer
        ' ShortCutNumが確定する中で、SmimeData情報をもち、Smime情報を持たない場合
        ' Smime情報削除リストへ入れる
        Dim addSmimeList As New CSMimeSettingList
        Dim delSmimeList As New CSMimeSettingList

        For tmpIndex = 0 To abbrList.Count - 1

            ' The index assumes DeviceDataB02 holds entries by position, with entry n at index n -
            ' 1.
            Dim orignalAbbr As CAddressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(Convert.ToInt32(abbrList.Item(tmpIndex).AbbrNo) - 1).SendConfiguration.AddressInfo
            ' SmimeData にExistマークあり
            If abbrList.Item(tmpIndex).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                ' Smime追加 or 変更
                If Not orignalAbbr.SmimeSetting.Equals(abbrList.Item(tmpIndex).SendConfiguration.AddressInfo.SmimeSetting) Then
                    addSmimeList.Add(abbrList.Item(tmpIndex).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            ElseIf orignalAbbr.SmimeData = "Exist" Then
                ' Smime削除
                delSmimeList.Add(orignalAbbr.SmimeSetting)
            End If
            orignalAbbr = Nothing
        Next

        For tmpIndex = 0 To pgrList.Count - 1

            Dim orignalPgr As CAddressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(Convert.ToInt32(pgrList.Item(tmpIndex).KeyNo) - 1).SendConfiguration.AddressInfo
            If pgrList.Item(tmpIndex).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                ' Smime追加 or 変更
                If Not orignalPgr.SmimeSetting.Equals(pgrList.Item(tmpIndex).SendConfiguration.AddressInfo.SmimeSetting) Then
                    addSmimeList.Add(pgrList.Item(tmpIndex).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            ElseIf orignalPgr.SmimeData = "Exist" Then
                ' Smime削除
                delSmimeList.Add(orignalPgr.SmimeSetting)
            End If
            orignalPgr = Nothing
        Next

        ' New lists are always returned, empty when nothing changed.
        addList = addSmimeList
        delList = delSmimeList
    End Sub

    ''' <summary>
    ''' Abbreviation half of getSetSmimeList, used by the package path so that abbreviation and
    ''' program key S/MIME changes go out as separate package steps.
    ''' </summary>
    Private Sub getSetAbbrSmimeListForPackage(ByVal abbrList As CAbbrCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)

        Dim tmpIndex As Integer
        ' ShortCutNumが確定する中で、SmimeData情報をもち、Smime情報を持たない場合
        ' Smime情報削除リストへ入れる
        Dim addSmimeList As New CSMimeSettingList
        Dim delSmimeList As New CSMimeSettingList

        For tmpIndex = 0 To abbrList.Count - 1

            Dim orignalAbbr As CAddressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(Convert.ToInt32(abbrList.Item(tmpIndex).AbbrNo) - 1).SendConfiguration.AddressInfo
            ' SmimeData にExistマークあり
            If abbrList.Item(tmpIndex).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                ' Smime追加 or 変更
                If Not orignalAbbr.SmimeSetting.Equals(abbrList.Item(tmpIndex).SendConfiguration.AddressInfo.SmimeSetting) Then
                    addSmimeList.Add(abbrList.Item(tmpIndex).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            ElseIf orignalAbbr.SmimeData = "Exist" Then
                ' Smime削除
                delSmimeList.Add(orignalAbbr.SmimeSetting)
            End If
            orignalAbbr = Nothing
        Next


        addList = addSmimeList
        delList = delSmimeList
    End Sub

    ''' <summary>
    ''' Program key half of getSetSmimeList for the package path; it compares with the DeviceDataB02
    ''' program key at KeyNo - 1.
    ''' </summary>
    Private Sub getSetProgramSmimeListForPackage(ByVal pgrList As CProgramKeyCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)

        Dim tmpIndex As Integer
        ' ShortCutNumが確定する中で、SmimeData情報をもち、Smime情報を持たない場合
        ' Smime情報削除リストへ入れる
        Dim addSmimeList As New CSMimeSettingList
        Dim delSmimeList As New CSMimeSettingList

        For tmpIndex = 0 To pgrList.Count - 1

            Dim orignalPgr As CAddressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(Convert.ToInt32(pgrList.Item(tmpIndex).KeyNo) - 1).SendConfiguration.AddressInfo
            ' SmimeData にExistマークあり
            If pgrList.Item(tmpIndex).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                ' Smime追加 or 変更
                If Not orignalPgr.SmimeSetting.Equals(pgrList.Item(tmpIndex).SendConfiguration.AddressInfo.SmimeSetting) Then
                    addSmimeList.Add(pgrList.Item(tmpIndex).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            ElseIf orignalPgr.SmimeData = "Exist" Then
                ' Smime削除
                delSmimeList.Add(orignalPgr.SmimeSetting)
            End If

            orignalPgr = Nothing
        Next

        addList = addSmimeList
        delList = delSmimeList
    End Sub

    Private Sub getDeleteSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, ByRef delList As CSMimeSettingList)

    End Sub

    ''' <summary>
    ''' Moves every box whose attribute is "Private" to public ownership, one request per box in
    ''' list order. It returns False on the first rejected request or on any exception, and other
    ''' boxes are skipped without a message. Each request carries the stored m_AuthKey and
    ''' m_LockKey.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

        Dim intMethodCount As Integer = 0

        ' Each request gets a one-second timeout.
        Dim intTimeoutInMSec As Integer = 1000

        ' The function name serves as the result variable and starts as True.
        ChangeBoxTypeToPublic = True

        ' Progress text pieces. With 3 boxes, the second box shows the resource text followed by
        ' "3/2/3", because intUserBoxIndex + 1 is evaluated before the strings are joined.
        Dim str1 As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerMsg") & oUserBoxList.Count & "/"
        Dim str2 As String = "/" & oUserBoxList.Count

        ' 先頭から順番にBoxオーナーを交代し、公共Boxに編入する
        Try
            For intUserBoxIndex As Integer = 0 To oUserBoxList.Count - 1

                Dim oUserBoxInfo As CBoxInfo = oUserBoxList(intUserBoxIndex)

                If oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                    ' 現在の処理状況の表示データ
                    RaiseEvent NextDevice(str1 & intUserBoxIndex + 1 & str2)

                    '変更対象ユーザーのID（1固定）
                    Dim ChangedUserID As String = "1"

                    ' XML template with placeholders for auth key, lock key, TrackID and BoxID.
                    ' The new owner is always the Public user with ServerIndex 1.
                    Dim strSend As String = _
                "<AppReqChangeUserBoxOwner>" & _
                   "<OperatorInfo>" & _
                     "<AuthKey>{0}</AuthKey>" & _
                   "</OperatorInfo>" & _
                   "<LockKey>{1}</LockKey>" & _
                   "<NewOwnerInfo>" & _
                    "<UserType>Public</UserType>" & _
                    "<UserName>Public</UserName>" & _
                    "<ServerIndex>1</ServerIndex>" & _
                    "<TrackID>{2}</TrackID>" & _
                   "</NewOwnerInfo>" & _
                   "<BoxInfo>" & _
                     "<BoxID>{3}</BoxID>" & _
                   "</BoxInfo>" & _
                 "</AppReqChangeUserBoxOwner>"


                    ' Values are inserted by String.Format as they stand, and TrackID is always
                    ' "1" here.
                    Dim strReq As String = String.Format(strSend, m_AuthKey, m_LockKey, ChangedUserID, oUserBoxInfo.BoxID)

                    myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", strReq)
                    ' The request and the response are logged around the call, and the raw
                    ' response is kept in m_Response.
                    Dim responseMsg As String = m_Req.Request("AppReqChangeUserBoxOwner", intMethodCount, intTimeoutInMSec, strReq)
                    myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", responseMsg)

                    m_Response = responseMsg

                    ' A non-ACK response stores the fault for LastSdkErrorInfo and
                    ' LastOpenAPIErrorDetail. Exit Try then ends the loop, so later boxes keep
                    ' their owner.
                    If Not v4.Utility.CMessageUtility.IsAck(responseMsg, Me.m_MessageNamespace) Then
                        m_Fault = v4.Utility.CMessageUtility.GetFault(responseMsg, Me.m_MessageNamespace)
                        ChangeBoxTypeToPublic = False
                        Me.log("ChangeBoxTypeToPublic", False, oUserBoxInfo.BoxID, "Public")
                        Exit Try
                    Else
                        Me.log("ChangeBoxTypeToPublic", True, oUserBoxInfo.BoxID, "Public")
                    End If

                End If

            Next

        Catch ex As Exception
            ChangeBoxTypeToPublic = False
            Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Target of the reflective NowExcutingStatus subscription in WriteDeviceInfo. It must stay
    ''' Public, because GetMethod is called without binding flags and then finds only public
    ''' methods.
    ''' </summary>
    Public Sub OnNextDevice(ByVal sStatus As String)
        RaiseEvent NextDevice(sStatus)
    End Sub

#Region "DevRptコールバック削除"

    ''' <summary>
    ''' Handler for both package report types. Reports whose IP address differs from HostAddress are
    ''' ignored. A result report with FILEID_LAST ends the wait. Other result reports fold their
    ''' outcome into m_PackageWriteResult, log errors and update the per-category counts. Status
    ''' reports show progress text and refill the countdown. All exceptions are swallowed, so a
    ''' report that cannot be handled is dropped.
    ''' </summary>
    Private Sub DevRptCallBack(ByVal sender As Object, ByVal e As DevReqCallbackArg)

        Dim strResult As String
        Dim msgDevRptSetPackageDataResult As New CDevRptSetPackageDataResult
        Dim msgDevRptSetPackageDataStatus As New CDevRptSetPackageDataStatus
        Dim intTotalCount As Integer
        Dim blnRet As Boolean = False
        Dim setResultPackage As Boolean = True
        Dim errorCode As CSetErrorInfo
        Try
            'IF文の確認だけは実行する
            If e.DeviceInfo.IPAddress.Equals(Me.toIpAddress(m_DeviceManagementInfo.HostAddress)) Then
                If e.OpenAPIMsgName.Equals("DevRptSetPackageDataResult") Then
                    msgDevRptSetPackageDataResult = v4.Utility.CMessageUtility.SetDevRptSetPackageDataResult(e.OpenAPIMessage.OuterXml, m_MessageNamespace)
                    ' FILEID_LAST marks the final report: its outcome is ANDed in, and
                    ' m_ReceivedRptCallback releases the waiting loop.
                    If msgDevRptSetPackageDataResult.FileID = FILEID_LAST Then
                        If msgDevRptSetPackageDataResult.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                            Me.m_PackageWriteResult = Me.m_PackageWriteResult And setResultPackage
                        Else
                            Me.m_PackageWriteResult = Me.m_PackageWriteResult And False
                        End If
                        Me.m_ReceivedRptCallback = True
                    Else
                        If msgDevRptSetPackageDataResult.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                            strResult = "I"
                            blnRet = True
                        Else
                            strResult = "E"
                            blnRet = False
                        End If
                        ' Any failed intermediate report makes the whole package result False.
                        Me.m_PackageWriteResult = Me.m_PackageWriteResult And blnRet

                        Select Case msgDevRptSetPackageDataResult.RequestItem
                            Case CDevRptSetPackageDataResult.RequestItemEnum.Abbr
                                Me.log("SetPackageDataResult", blnRet, CSdkSequence.GetMessageResource("Abbr"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("Abbr")))
                                ' A missing error list counts as zero errors.
                                If msgDevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    intTotalCount = 0
                                Else
                                    intTotalCount = msgDevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each errorCode In msgDevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        ' Each error is formatted with its ID as {0}, for the
                                        ' resource text to use, and its error code as {1}, which
                                        ' is appended in parentheses.
                                        Me.rptlog(String.Format(CSdkSequence.GetMessageResource("RegistAbbr") & "({1})", errorCode.ID, errorCode.SetErrorCode), False)
                                    Next
                                End If
                                ' Executed count = target minus errors; for example, 20 targeted
                                ' with 3 errors gives 17.
                                Me.m_nAbbrExecutedCount = Me.m_nAbbrTargetCount - intTotalCount
                            ' The S/MIME, biometric and card report branches log and show status
                            ' but change none of the counters.
                            Case CDevRptSetPackageDataResult.RequestItemEnum.AbbrSmime
                                Me.log("SetPackageDataResult", blnRet, CSdkSequence.GetMessageResource("AbbrSmime"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("AbbrSmime")))
                                If msgDevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    intTotalCount = 0
                                Else
                                    intTotalCount = msgDevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each errorCode In msgDevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        Me.rptlog(String.Format(CSdkSequence.GetMessageResource("WriteAbbrSmime") & "({1})", errorCode.ID, errorCode.SetErrorCode), False)
                                    Next
                                End If
                            Case CDevRptSetPackageDataResult.RequestItemEnum.BiometricAuthData
                                Me.log("SetPackageDataResult", blnRet, CSdkSequence.GetMessageResource("UserAuthData"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserAuthData")))
                                If msgDevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    intTotalCount = 0
                                Else
                                    intTotalCount = msgDevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each errorCode In msgDevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        Me.rptlog(String.Format(CSdkSequence.GetMessageResource("SetUserAuthData") & "({1})", errorCode.ID, errorCode.SetErrorCode), False)
                                    Next
                                End If
                            Case CDevRptSetPackageDataResult.RequestItemEnum.CardAuthData
                                Me.log("SetPackageDataResult", blnRet, CSdkSequence.GetMessageResource("UserAuthData"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserAuthData")))
                                If msgDevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    intTotalCount = 0
                                Else
                                    intTotalCount = msgDevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each errorCode In msgDevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        Me.rptlog(String.Format(CSdkSequence.GetMessageResource("SetUserAuthData") & "({1})", errorCode.ID, errorCode.SetErrorCode), False)
                                    Next
                                End If
                            Case CDevRptSetPackageDataResult.RequestItemEnum.GroupAbbr
                                Me.log("SetPackageDataResult", blnRet, CSdkSequence.GetMessageResource("GroupAbbr"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("GroupAbbr")))
                                If msgDevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    intTotalCount = 0
                                Else
                                    intTotalCount = msgDevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each errorCode In msgDevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        Me.rptlog(String.Format(CSdkSequence.GetMessageResource("RegistGroupAbbr") & "({1})", errorCode.ID, errorCode.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nGroupAbbrExecutedCount = Me.m_nGroupAbbrTargetCount - intTotalCount
                            Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramKey
                                Me.log("SetPackageDataResult", blnRet, CSdkSequence.GetMessageResource("ProgramKey"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("ProgramKey")))
                                If msgDevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    intTotalCount = 0
                                Else
                                    intTotalCount = msgDevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each errorCode In msgDevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        Me.rptlog(String.Format(CSdkSequence.GetMessageResource("RegistProgramKey") & "({1})", errorCode.ID, errorCode.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nProgramKeyExecutedCount = Me.m_nProgramKeyTargetCount - intTotalCount
                            Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramSmime
                                Me.log("SetPackageDataResult", blnRet, CSdkSequence.GetMessageResource("ProgramKeySmime"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("ProgramKeySmime")))
                                If msgDevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    intTotalCount = 0
                                Else
                                    intTotalCount = msgDevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each errorCode In msgDevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        Me.rptlog(String.Format(CSdkSequence.GetMessageResource("WriteProgramKeySmime") & "({1})", errorCode.ID, errorCode.SetErrorCode), False)
                                    Next
                                End If
                            Case CDevRptSetPackageDataResult.RequestItemEnum.Track
                                Me.log("SetPackageDataResult", blnRet, CSdkSequence.GetMessageResource("TrackSetting"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("TrackSetting")))
                                If msgDevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    intTotalCount = 0
                                Else
                                    intTotalCount = msgDevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each errorCode In msgDevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        Me.rptlog(String.Format(CSdkSequence.GetMessageResource("RegistTrackSetting") & "({1})", errorCode.ID, errorCode.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nTrackExecutedCount = Me.m_nTrackTargetCount - intTotalCount
                            Case CDevRptSetPackageDataResult.RequestItemEnum.UserAuth
                                Me.log("SetPackageDataResult", blnRet, CSdkSequence.GetMessageResource("UserSetting"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserSetting")))
                                If msgDevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    intTotalCount = 0
                                Else
                                    intTotalCount = msgDevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each errorCode In msgDevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        Me.rptlog(String.Format(CSdkSequence.GetMessageResource("RegistUserAuthSetting") & "({1})", errorCode.ID, errorCode.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nUserExecutedCount = Me.m_nUserTargetCount - intTotalCount
                            Case CDevRptSetPackageDataResult.RequestItemEnum.Photo
                                Me.log("SetPackageDataResult", blnRet, CSdkSequence.GetMessageResource("Photo"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("Photo")))
                                If msgDevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    intTotalCount = 0
                                Else
                                    intTotalCount = msgDevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each errorCode In msgDevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        Me.rptlog(String.Format(CSdkSequence.GetMessageResource("RegistAbbr") & "({1})", errorCode.ID, errorCode.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nAbbrTargetCount = Me.m_nAbbrTargetCount - intTotalCount
                            Case CDevRptSetPackageDataResult.RequestItemEnum.UserBox
                                Me.log("SetPackageDataResult", blnRet, CSdkSequence.GetMessageResource("UserBox"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserBox")))
                                If msgDevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    intTotalCount = 0
                                Else
                                    intTotalCount = msgDevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each errorCode In msgDevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        Me.rptlog(String.Format(CSdkSequence.GetMessageResource("CreatePrivateBox") & "({1})", errorCode.ID, errorCode.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nAbbrTargetCount = Me.m_nAbbrTargetCount - intTotalCount
                        End Select
                    End If
                ElseIf e.OpenAPIMsgName.Equals("DevRptSetPackageDataStatus") Then
                    Try
                        ' Status reports are parsed in their own Try, so a parse or lookup failure
                        ' still reaches the countdown refill after it.
                        msgDevRptSetPackageDataStatus = v4.Utility.CMessageUtility.SetDevRptSetPackageDataStatus(e.OpenAPIMessage.OuterXml, m_MessageNamespace)
                        Dim targetResult As Hashtable
                        Dim commandResult As Hashtable
                        If Not msgDevRptSetPackageDataStatus Is Nothing Then
                            ' m_HashTableFileID maps a package FileID to a table keyed by command
                            ' name, whose inner table maps item IDs to display values. The first
                            ' command name found picks the message resource, and CurrentID picks
                            ' the value shown.
                            If Me.m_HashTableFileID.ContainsKey(msgDevRptSetPackageDataStatus.FileID) Then
                                targetResult = Me.m_HashTableFileID(msgDevRptSetPackageDataStatus.FileID)
                                If targetResult.ContainsKey("DeleteTrackMsg") Then
                                    commandResult = targetResult("DeleteTrackMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteTrackStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                ElseIf targetResult.ContainsKey("SetTrackSettingAppendMsg") Then
                                    commandResult = targetResult("SetTrackSettingAppendMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetTrackStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                ElseIf targetResult.ContainsKey("DeleteUserAuthSettingMsg") Then
                                    commandResult = targetResult("DeleteUserAuthSettingMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteUserStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                ElseIf targetResult.ContainsKey("RegistUserAuthSettingMsg") Then
                                    commandResult = targetResult("RegistUserAuthSettingMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetUserStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                ElseIf targetResult.ContainsKey("CreateUserBoxMsg") Then
                                    commandResult = targetResult("CreateUserBoxMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("CreateUserBoxStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                ElseIf targetResult.ContainsKey("SetUserAuthDataMsg") Then
                                    commandResult = targetResult("SetUserAuthDataMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetUserAuthDataStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                ElseIf targetResult.ContainsKey("DeleteUserAuthDataMsg") Then
                                    commandResult = targetResult("DeleteUserAuthDataMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteUserAuthDataStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                ElseIf targetResult.ContainsKey("SetSMimeMsg") Then
                                    commandResult = targetResult("SetSMimeMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetSMimeStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                ElseIf targetResult.ContainsKey("DeleteSMimeMsg") Then
                                    commandResult = targetResult("DeleteSMimeMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteSMimeStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                ElseIf targetResult.ContainsKey("SetPhotoDataMsg") Then
                                    commandResult = targetResult("SetPhotoDataMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPhotoDataStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                ElseIf targetResult.ContainsKey("SetAbbrMsg") Then
                                    commandResult = targetResult("SetAbbrMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetAbbrStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                ElseIf targetResult.ContainsKey("DeleteAbbrMsg") Then
                                    commandResult = targetResult("DeleteAbbrMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteAbbrStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                ElseIf targetResult.ContainsKey("SetGroupAbbrMsg") Then
                                    commandResult = targetResult("SetGroupAbbrMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetGroupAbbrStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                ElseIf targetResult.ContainsKey("DeleteGroupAbbrMsg") Then
                                    commandResult = targetResult("DeleteGroupAbbrMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteGroupAbbrStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                ElseIf targetResult.ContainsKey("DeleteProgramKeyMsg") Then
                                    commandResult = targetResult("DeleteProgramKeyMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteProgramKeyStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                ElseIf targetResult.ContainsKey("SetProgramKeyMsg") Then
                                    commandResult = targetResult("SetProgramKeyMsg")
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetProgramKeyStatusMsg"), commandResult(msgDevRptSetPackageDataStatus.CurrentID).ToString()))
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    ' Every status report for this device refills the countdown to 50, even one
                    ' that failed to parse, giving the waiting loop another 150 seconds.
                    Me.m_CountDownValue = 50
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "package"

    ''' <summary>
    ''' Sends the address changes as one package and waits for the device's reports. It resets
    ''' FileID and its lookup table, adapts the data to the device version and opens a report
    ''' listener on the SSL or plain callback port. It then issues the delete and register steps,
    ''' starts the package and polls until the final report or the end of the countdown. The result
    ''' is the accumulated report outcome, and the listener is removed in Finally on every exit.
    ''' </summary>
    Protected Overloads Function WriteAddressDataByPackage(ByVal oRegistAbbrList As CAbbrCollection, ByVal oRegistProgramList As CProgramKeyCollection) As Boolean

        Dim oDevDescParam As OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription = Nothing
        Try
            ' A fresh table for this package, in which DevRptCallBack looks up status text by
            ' FileID.
            Me.m_HashTableFileID = New Hashtable
            'Smimeデータの設定を行う
            ' Short番号更新後、再取得
            Dim registSmime As CSMimeSettingList = Nothing
            Dim deleteSmime As CSMimeSettingList = Nothing
            Dim registProgramSmime As CSMimeSettingList = Nothing
            Dim deleteProgramSmime As CSMimeSettingList = Nothing

            ' S/MIME add and delete lists are computed separately for abbreviations and for
            ' program keys.
            Me.getSetAbbrSmimeListForPackage(oRegistAbbrList, registSmime, deleteSmime)
            Me.getSetProgramSmimeListForPackage(oRegistProgramList, registProgramSmime, deleteProgramSmime)

            'パッケージ書きこみ前に、機器バージョンに応じて送るデータを調整する
            Me.updateForVersion()

            'パッケージ書きこみ時はファイルIDは0でスタートする
            Me.m_FileID = 0

            ' The descriptor carries only the device IP. The same object is used to add the
            ' callbacks and to remove them.
            oDevDescParam = New OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription
            oDevDescParam.IPAddress = Me.toIpAddress(m_DeviceManagementInfo.HostAddress)

            ' コールバック結果格納変数を初期化
            Me.m_ReceivedRptCallback = False

            Me.m_DevReqManager = DevReqManagerFactory.CreateInstance()
            ' 600 seconds, passed as 600000 ms.
            m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)
            ' The callback port follows the request channel: the SSL port when requests use SSL,
            ' otherwise the plain port. Finally removes the callbacks on that same port.
            If Me.m_Req.UseSSL Then
                Me.m_DevReqManager.IsSSL = True
                Me.m_CurrentCallbackPort = Me.m_CallBackPortSsl
            Else
                Me.m_DevReqManager.IsSSL = False
                Me.m_CurrentCallbackPort = Me.m_CallBackPort
            End If

            Dim strDirectorySeparatorChar As String = IO.Path.DirectorySeparatorChar & "DRADEVIO" & IO.Path.DirectorySeparatorChar & "PSDA"
            Dim strDataBase As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            strDataBase &= strDirectorySeparatorChar
            ' The certificate path is fixed under the local application data folder, and its
            ' existence is not checked here.
            Me.m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", strDataBase)
            ' まとめてサービス設定書込で書き込みが完了した時のコールバッック
            Me.m_DevReqManager.AddDevReqCallback( _
               "DevRptSetPackageDataStatus", _
               New DevRptHandler(AddressOf Me.DevRptCallBack), _
               oDevDescParam, Me.m_CurrentCallbackPort)
            ' まとめてサービス設定書込で書き込みが完了した時のコールバッック
            Me.m_DevReqManager.AddDevReqCallback( _
               "DevRptSetPackageDataResult", _
               New DevRptHandler(AddressOf Me.DevRptCallBack), _
               oDevDescParam, Me.m_CurrentCallbackPort)
            ' アドレス削除
            If Not Me.DeleteProgramKeySmimeByPackage(deleteProgramSmime) Then
                Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            If Not Me.DeleteAbbrSmimeByPackage(deleteSmime) Then
                Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            ' Deletions run as package steps in this order: program key S/MIME, abbreviation
            ' S/MIME, program keys, groups, abbreviations. Both S/MIME deletions report
            ' DELETE_PROGRAMKEY.
            If Not Me.DeleteProgramKeyByPackage(Me.m_nProgramKeyExecutedCount, 0.0) Then
                Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            If Not Me.DeleteGroupAbbrByPackage(Me.m_nGroupAbbrExecutedCount, 0.0) Then
                Me.LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If
            If Not Me.DeleteAbbrByPackage(Me.m_nAbbrExecutedCount, 0.0) Then
                Me.LastError = ESDKLIBERROR.DELETE_ABBR
                Return False
            End If

            ' Registrations follow all deletions: abbreviations, photos, groups, program keys,
            ' then abbreviation S/MIME and program key S/MIME after their entries.
            If Not Me.WriteAbbrByPackage(Me.m_nAbbrExecutedCount, oRegistAbbrList, 0.0) Then
                Me.LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If


            If Not Me.WriteAbbrPhotoDataByPackage() Then
                Me.LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If

            If Not Me.WriteGroupAbbrByPackage() Then
                Me.LastError = ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If


            If Not Me.WriteProgramKeyByPackage(oRegistProgramList) Then
                Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            If Not Me.WriteAbbrSmimeByPackage(registSmime) Then
                Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            If Not Me.WriteProgramKeySmimeByPackage(registProgramSmime) Then
                Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If


            ' 書きこみ処理が正常に終了した場合、処理結果を期待地で初期化
            Me.m_PackageWriteResult = True

            ' パッケージ書きこみを実行
            Me.WriteStartByPackage()

            ' 書き込み待ち処理
            Dim intWaitLoop As Integer = 7200
            ' The wait allows up to 7200 checks of 3 seconds (6 hours at most), but since only
            ' status reports refill the countdown of 50, it ends after 150 seconds without one.
            Me.m_CountDownValue = 50
            For intCount As Integer = 1 To intWaitLoop
                ' 書きこみ完了のコールバックを受領して場合、処理を終了する
                If Me.m_ReceivedRptCallback Then
                    Exit For
                End If

                ' プログレスを更新する
                RaiseProgressEvent(Me.m_ProgressValue)

                ' カウントダウン
                Me.m_CountDownValue = Me.m_CountDownValue - 1

                ' 書き込み時間がタイムアウトだと判断した場合、処理を終了
                If Me.m_CountDownValue <= 0 Then
                    ' A timeout forces the result to False; the listener is still removed in
                    ' Finally.
                    Me.m_PackageWriteResult = False
                    Exit For
                End If

                System.Threading.Thread.Sleep(3000)
            Next

            ' The result is whatever the callbacks accumulated into m_PackageWriteResult, or False
            ' after a timeout.
            WriteAddressDataByPackage = Me.m_PackageWriteResult

        Catch ex As Exception
            WriteAddressDataByPackage = False
        Finally
            Try
                If Me.m_DevReqManager IsNot Nothing Then
                    Try
                        ' まとめてサービス設定書込完了のコールバックを削除
                        Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", oDevDescParam, MyBase.m_CurrentCallbackPort)
                        ' まとめてサービス設定書込完了のコールバックを削除
                        Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", oDevDescParam, MyBase.m_CurrentCallbackPort)


                    Catch ex As Exception
                        '処理を継続
                    End Try
                End If
            Catch ex As Exception
                '握りつぶす
            End Try

            ' The listener is dropped so that the next package write creates its own.
            Me.m_DevReqManager = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 選択された機器バージョンに応じて、機器に送信するメッセージを変更する
    ''' </summary>
    Private Sub updateForVersion()
        ' Adapts the edited address data in DeviceData to the device version before a package
        ' write. Abbreviations are updated first while the fax abbreviation numbers are collected,
        ' then groups with the fax group numbers, and finally program keys, which receive both
        ' number lists; the order therefore matters. Unless the device's Ifax maximum resolution
        ' is "UltraSuperFine", Ifax abbreviations and program keys get their 600x600 capability
        ' set to "false".
        Dim canByPassVersionConvert As Boolean = True
        Dim isIfaxResolandUSF As Boolean = False
        If "UltraSuperFine".Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then
            isIfaxResolandUSF = True
        End If
        Dim listFaxKey As New StringCollection
        Dim listGroupFaxKey As New StringCollection
        For Each address As CAbbr In Me.m_targetDevice.DeviceData.Address.AbbrCollection
            '  アドレス帳、グループについて、書込むデータの追加処理
            ' OAPバージョンが 4.0以下の場合、短縮のタイプに応じて、Faxインフォメーションに設定を追加し、Smimeコンフィグレーション削除
            ' プログラムキーのタイプを決定した後、短縮のタイプに応じて、Faxインフォメーションに設定を追加し、Smimeインフォメーション初期化
            v4.Utility.CVersionConvertUtility.UpdateAbbr(address, Me.m_OapVersion)
            If v4.Utility.CVersionConvertUtility.IsFaxAddress(address) Then
                ' Numbers pass through Int32, so "007" is stored as "7".
                listFaxKey.Add(Convert.ToInt32(address.AbbrNo).ToString)
            End If

            If Not isIfaxResolandUSF AndAlso "Ifax".Equals(address.SendConfiguration.AddressInfo.SendMode) Then
                address.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
            End If
        Next
        ' グループ短縮番号 (Fax)
        v4.Utility.CVersionConvertUtility.UpdateGroup(Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection, Me.m_targetDevice.DeviceData.Address.AbbrCollection, Me.m_OapVersion)

        For Each address As CGroupAbbr In Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection
            If address.SendGroup = "Fax" Then
                listGroupFaxKey.Add(Convert.ToInt32(address.GroupAbbrNo).ToString)
            End If
        Next
        ' プログラムキー
        For Each program As CProgramKey In Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection
            ' canByPassVersionConvert is True for every call made here.
            v4.Utility.CVersionConvertUtility.UpdateProgramKey(program, listFaxKey, listGroupFaxKey, Me.m_OapVersion, canByPassVersionConvert)
            If Not isIfaxResolandUSF AndAlso "Ifax".Equals(program.SendConfiguration.AddressInfo.SendMode) Then
                program.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
            End If
        Next
    End Sub

    ''' <summary>
    ''' デバイスへ認証情報を書き込む
    ''' ユーザー情報、認証項目、信頼できる印刷物
    ''' </summary>
    ''' <returns>失敗すればFalse</returns>
    Protected Overloads Function WriteAuthDataByPackage(ByVal bolIsBioMetric As Boolean, ByVal bolIsIcCard As Boolean) As Boolean
        ' Package variant of WriteAuthData, called from it after its GetAuthData reread. It
        ' repeats the conflict checks and opens a listener, then writes the permanent setting and
        ' public user directly and issues the track, user, authentication data and private box
        ' steps by package. It starts the package and waits, and only a wait that ends without
        ' timeout goes on to counter clearing and the operation level write.
        Dim intTrackCount As Integer = 0
        Dim intUserCount As Integer = 0

        '認証種別のチェック()
        '   2. 認証機器に登録されている認証情報の認証システムが書込み指定と違っている（BiometricAuth/CardAuth）：D-3
        '      認証システムが生態：WAを使用（社員番号入力不要）
        '      認証システムがIC：認証システムを使用する（社員番号入力必要）

        ' 認証項目もしくは認証方式の違いを確認する
        ' ------　認証機器に登録されている認証情報のの認証・集計動作：認証方式が異なっている:E-1000 →
        If Not Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(Me.m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
            ' Same conflict rules as WriteAuthData, checked again on entry.
            Me.LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
            Return False
        Else
            ' 認証・集計動作：単純認証モードありの場合
            ' ------　認証機器に登録されている認証情報の認証・集計動作：集計モードだけが異なっている　--> FALSE------
            '↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑
            ' 認証した状態で単純認証ユーザーを書き込む場合、単純認証モードによっては書き込み後の機器が操作不可になる
            ' CSVインポート時のメッセージボックスのように、単純認証モードによっては認証なしの状態でユーザーを登録しないとメッセージを出す
            ' 手動入力の場合は本メソッドで単純認証モードの考慮をしても入力項目がないため、
            ' 機器に書くデータとしては値を移しておくのみでよい。ただ、DRMとTOPの書込をどう進めるかは検討が必要。
            '↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑
            If (Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None) OrElse _
            (Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None) Then
                ' 単純認証モードだけが異なっている
                If Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If
        End If
        Dim authSystemSocial As Boolean = True
        If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
            authSystemSocial = False
        End If

        Dim userRegisteredIc, userRegistered As CUserInfoCollection
        userRegisteredIc = Nothing
        userRegistered = Nothing
        Dim userDeletedIc, userDeleted, userIc As CUserInfoCollection
        userDeletedIc = Nothing
        userDeleted = Nothing
        userIc = Nothing

        Dim userRegistAuthMode As CUserInfo
        Dim trackRegisted As CTrackInfoCollection
        Dim userAppend As CUserInfoCollection
        Dim userList As CUserInfoCollection
        Dim trackDeleted As CTrackInfoCollection


        Dim oDevDescParam As OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription = Nothing

        Try
            'パッケージ書きこみ時はファイルIDは0でスタートする
            Me.m_FileID = 0
            ' FileID restarts at 0 with a fresh lookup table, as in the address package.
            Me.m_HashTableFileID = New Hashtable

            oDevDescParam = New OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription
            oDevDescParam.IPAddress = Me.toIpAddress(m_DeviceManagementInfo.HostAddress)

            ' コールバック結果格納変数を初期化
            Me.m_ReceivedRptCallback = False

            Me.m_DevReqManager = DevReqManagerFactory.CreateInstance()
            m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)
            If Me.m_Req.UseSSL Then
                Me.m_DevReqManager.IsSSL = True
                Me.m_CurrentCallbackPort = Me.m_CallBackPortSsl
            Else
                Me.m_DevReqManager.IsSSL = False
                Me.m_CurrentCallbackPort = Me.m_CallBackPort
            End If

            Dim strDirectorySeparatorChar As String = IO.Path.DirectorySeparatorChar & "DRADEVIO" & IO.Path.DirectorySeparatorChar & "PSDA"
            Dim strDataBase As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            strDataBase &= strDirectorySeparatorChar
            Me.m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", strDataBase)
            ' 認証設定の書き込み状況のコールバック
            Me.m_DevReqManager.AddDevReqCallback( _
               "DevRptSetPackageDataStatus", _
               New DevRptHandler(AddressOf Me.DevRptCallBack), _
               oDevDescParam, Me.m_CurrentCallbackPort)
            ' 認証設定の書き込みが完了した時のコールバック
            Me.m_DevReqManager.AddDevReqCallback( _
               "DevRptSetPackageDataResult", _
               New DevRptHandler(AddressOf Me.DevRptCallBack), _
               oDevDescParam, Me.m_CurrentCallbackPort)

            ' 書込み対象
            userAppend = CAuthDataUtility.CreateRegistUserListForPackage(Me.m_targetDevice)
            userRegistAuthMode = CAuthDataUtility.CreateRegistPublicUserSetting(Me.m_targetDevice)
            trackRegisted = CAuthDataUtility.CreateRegistTrackListForPackage(Me.m_targetDevice)
            userRegistered = CAuthDataUtility.CreateAppendUserList(Me.m_targetDevice)


            ' In this method, biometric lists are built whenever bolIsBioMetric is True, using the
            ' Au102 list builders.
            If bolIsBioMetric Then
                userRegisteredIc = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userAppend)
                userIc = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userAppend)
            End If

            If bolIsIcCard Then
                userDeletedIc = CAuthDataUtility.CreateIcCardRegiserUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userAppend)
                userDeleted = CAuthDataUtility.CreateIcCardDeleteUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userAppend)
            End If

            ' The package list without IC card data replaces the first list, which served only to
            ' derive the biometric and card lists.
            userAppend.Clear()
            'パッケージ書きこみ時は、ICカード情報はのぞいて書き込む
            userAppend = CAuthDataUtility.CreateRegistUserListOmitIcCardForPackage(Me.m_targetDevice)

            userList = CAuthDataUtility.CreateDeleteUserList(Me.m_targetDevice)
            trackDeleted = CAuthDataUtility.CreateDeleteTrackList(Me.m_targetDevice)

            '          IC  登録種別＝書込み,ユーザー存在:ユーザー情報の上書き
            '          IC  登録種別＝書込み,ユーザー未登録：新規ユーザー登録
            '          IC　登録種別=未設定,ユーザー存在：ユーザー情報」の初期化　未設定値の挿入
            '          IC　登録種別=削除, ユーザー存在：ユーザー情報の削除
            '          IC　登録種別=未設定, ユーザー未登録:：処理なし
            If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.NotRegistered Then
                If Not Me.WriteDevicePermanentSetting_Authentication Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

            End If
            Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.Copy

            ' 認証情報の書込み
            '   認証方式＝パスワード、信頼できる印刷物＝利用できる
            '   「公開取り消し時」公開取消　＝Hide 
            '   「許容範囲最大ジョブ数」
            '   「書込み終了後機器の状態（リセット」
            If Me.isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Me.WritePublicUser Then

                    '	（#6）SetPublicUser


                Else
                    '	（#6）SetPublicUser
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If


            If Not Me.DeleteTrackByPackage(trackDeleted, intTrackCount, 0.0) Then
                Me.LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If
            If Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                '（#3)SetTrackSetting(Manage+Append)
                '（#3-2）SetTrackSetting(Manage+Update):TRK
                '（#4-2)DeleteTracCouner:TRK

                If Not Me.WriteTrackByPackage(trackRegisted, intTrackCount, 0.0) Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
            End If


            If Not Me.DeleteUserByPackage(userList, intUserCount, 0.0) Then
                Me.LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If
            If Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    Me.updateLinkTrackID(userAppend, Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                End If
                'ユーザーのみ登録
                If Not Me.WriteUserByPackage(userAppend, intUserCount, 0.0) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                'レーベル更新(生体)
                If bolIsBioMetric Then
                    CAuthDataUtility.UpdateAuthNo(userAppend, userRegisteredIc)
                End If

                'レーベル更新(IC)
                If bolIsIcCard Then
                    CAuthDataUtility.UpdateAuthNo(userAppend, userDeletedIc)
                End If

                If bolIsBioMetric Then
                    If Not Me.DeleteUserAuthDataByPackage(userIc) Then
                        Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If
                    If Not Me.WriteUserAuthDataByPackage(userRegisteredIc) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
                If bolIsIcCard Then
                    If Not Me.DeleteUserAuthDataByPackage(userDeleted) Then
                        Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If
                    If Not Me.WriteUserAuthDataByPackage(userDeletedIc) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
            End If

            '【確認ダイアログでOKを押した場合】
            If Me.m_CreateUserBoxAuto AndAlso Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                'ユーザーボックスの作成(Private)	
                Dim existBoxList As New ArrayList
                Dim boxCollection As CUserBoxList = CAuthDataUtility.CreateRegistBoxList(userRegistered, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, existBoxList)
                ' Private boxes go into the same package when automatic creation is on and
                ' authentication is not server type.
                If Not Me.CreateUserPrivateBoxByPackage(boxCollection, Me.m_BoxNameToUserName) Then
                    Me.LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                    Return False
                End If
            End If

            '----------------パッケージ書きこみ-------------------

            ' 書きこみ処理が正常に終了した場合、処理結果を期待地で初期化
            Me.m_PackageWriteResult = True

            ' パッケージ書きこみを実行
            Me.WriteStartByPackage()

            ' 書き込み待ち処理

            Dim intWaitLoop As Integer = 7200
            ' Same polling as the address package: 50 checks of 3 seconds without a status report
            ' end the wait.
            Me.m_CountDownValue = 50
            For intCount As Integer = 1 To intWaitLoop
                ' 書きこみ完了のコールバックを受領して場合、処理を終了する
                If Me.m_ReceivedRptCallback Then
                    Exit For
                End If

                ' プログレスを更新する
                RaiseProgressEvent(Me.m_ProgressValue)

                ' カウントダウン
                Me.m_CountDownValue = Me.m_CountDownValue - 1

                ' 書き込み時間がタイムアウトだと判断した場合、処理を終了
                If Me.m_CountDownValue <= 0 Then
                    ' A timeout returns False directly. Finally still removes the listener, and
                    ' the counter clearing below is skipped.
                    Return False
                End If
                System.Threading.Thread.Sleep(3000)
            Next


            ' =========書きこみが終わった後の処理=======
            If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' Counters are cleared only after the package wait, through separate calls: first
                ' for the registered tracks, then for the appended users.
                If Not Me.ClearTrackCounter(trackRegisted) Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                    Return False
                End If
            End If

            If Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Not Me.ClearUserCounter(userAppend) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                    Return False
                End If
            End If

            ' 組織設定の onで動作設定の取得
            Me.IsModedOperation = Me.isModifiedOperationLevel

            ' IsModedOperation is recomputed here as well, for WriteAddressData to read.
            If IsModedOperation Then

                ' 動作設定のON OFF の書込みを行う
                If Not Me.WriteOperationLevelSetting() Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

            End If


        Finally
            userAppend = Nothing
            userRegistAuthMode = Nothing
            trackRegisted = Nothing

            userRegistered = Nothing
            userRegisteredIc = Nothing
            userDeletedIc = Nothing
            userDeleted = Nothing
            userIc = Nothing
            userList = Nothing
            trackDeleted = Nothing
            RaiseEvent NextDevice("")
            Try
                If Me.m_DevReqManager IsNot Nothing Then
                    Try
                        ' 認証設定完了のコールバックを削除
                        Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", oDevDescParam, MyBase.m_CurrentCallbackPort)
                        ' 認証設定のコールバックから戻り値を取得する
                        Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", oDevDescParam, MyBase.m_CurrentCallbackPort)
                    Catch ex As Exception
                        '処理を継続
                    End Try
                End If
            Catch ex As Exception
                '握りつぶす
            End Try

            Me.m_DevReqManager = Nothing
        End Try

        ' Returns the report outcome accumulated by DevRptCallBack, which can be False even when
        ' the counter and operation level steps above succeeded.
        Return Me.m_PackageWriteResult

    End Function

#End Region

#Region "複写時利用処理"
    Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
        Set(ByVal value As EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property

#End Region
End Class
End Namespace
