' Writes edited device settings back to a networked device and reports the outcome to a
' progress-driven caller through IComExecutable. Execute calls WriteDeviceInfo, which connects,
' logs in, reads the current device state into the B02 data, may take a device lock, and then
' writes admin, authentication and address data in that order, reading each area back after
' writing it. Each area is written either entry by entry or, when a disk is installed and some
' list is longer than FileWriteCount, as one package. A package finishes asynchronously:
' DevRptCallBack collects the device's reports while a polling loop waits. IsModedOperation is set
' while writing authentication and relaxes the configuration-conflict checks of the later address
' write, so authentication has to run first. On success Execute copies the refreshed B02 data into
' the result device and saves a cache file.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV71.XmlLogger
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Data
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.DevRequest
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV71.ComSequence
    ''' <summary>
    ''' Holds one write job for one device. The working device, the lock decision, the package state
    ''' and the per-item counters are all instance fields, so one instance serves one write at a
    ''' time. The package writers and DevRptCallBack share m_PackageWriteResult,
    ''' m_ReceivedRptCallback and m_CountDownValue.
    ''' </summary>
    Public Class CDetailInfoWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        Public Event OnProgress(percentage As Integer)
#Region "Private Member"
        ''' <summary>
        ''' Device handed back to the caller through the Device property. Execute starts it as a
        ''' copy of the target taken before writing. Its admin, authentication, address, box and
        ''' DeviceData sections are replaced from the read-back data only when the write succeeds;
        ''' on failure it keeps the pre-write copy.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key passed to CLocalFileConctol.SaveToCacheFile when a successful result is cached under
        ''' the data folder.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Set by checkDeviceLockRequire on every write. It decides two things: whether
        ''' WriteDeviceInfo enters a device lock, and which address writer runs. WriteAddressData
        ''' runs with the lock; WriteAddressData_ActiveJobChk runs without it.
        ''' </summary>
        Private m_DeviceLockRequire As Boolean
        ''' <summary>
        ''' Becomes True when an authentication write finds a changed operation level and writes it.
        ''' While True, the address writers accept Abbr, group and program-key configuration that
        ''' differs between the edited data and B02 instead of stopping with DEVICE_CINFIG_CONFLICT.
        ''' It is a field, so a value set by an earlier write on the same instance stays until the
        ''' next authentication write sets it again.
        ''' </summary>
        Private IsModedOperation As Boolean = False
        ''' <summary>
        ''' Created fresh by each package writer, which registers the two report callbacks on it.
        ''' The same writer removes the callbacks and sets the field back to Nothing in its Finally
        ''' block.
        ''' </summary>
        Private m_DevReqManager As DevReqManager
        ''' <summary>
        ''' Cleared before a package starts. DevRptCallBack sets it when the result report with the
        ''' last FileID arrives. The wait loops poll it to stop before the countdown runs out.
        ''' </summary>
        Private m_ReceivedRptCallback As Boolean = False
        Private Const CALLBACK_TIMEOUT As Integer = 600
        ''' <summary>
        ''' Outcome read through ExecuteResult. It is False after a failed write or after any
        ''' exception that Execute catches.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner window for the audit-log dialogs. progressSuspend and progressResume switch its
        ''' Enabled flag, so it has to be assigned before a write that may show a dialog.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>
        ''' Raised with False when progress pauses for a dialog and with True when it resumes.
        ''' </summary>
        Public Event PauseProgress(IsStart As Boolean) Implements IComExecutable.PauseProgress
        Public Event TaskEnd() Implements IComExecutable.TakEnd
        Public Event NextProgress(percentage As Double) Implements IComExecutable.NextProgress
        Public Event NextDevice(status As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Overall result of the current package. It is set True just before the package starts,
        ''' ANDed with every intermediate item result, and forced to False by a failed final report
        ''' or by the idle countdown reaching zero.
        ''' </summary>
        Private m_PackageWriteResult As Boolean = False
        ''' <summary>
        ''' Idle countdown for the package wait loops. Each 3-second poll subtracts one, and every
        ''' status report from the device resets it to 50, so 150 seconds without a report ends the
        ''' wait.
        ''' </summary>
        Private m_CountDownValue As Integer

        ''' <summary>
        ''' Target and executed counts for each kind of package item. DevRptCallBack sets an
        ''' executed count to its target count minus the errors the device reported for that item
        ''' kind.
        ''' </summary>
        Dim m_nAbbrTargetCount As Integer = 0
        Dim m_nAbbrExecutedCount As Integer = 0
        Dim m_nGroupAbbrTargetCount As Integer = 0
        Dim m_nGroupAbbrExecutedCount As Integer = 0
        Dim m_nProgramKeyTargetCount As Integer = 0
        Dim m_nProgramKeyExecutedCount As Integer = 0
        Dim m_nUserTargetCount As Integer = 0
        Dim m_nUserExecutedCount As Integer = 0
        Dim m_nUserAuthDataTargetCount As Integer = 0
        Dim m_nUserAuthDataExecutedCount As Integer = 0
        Dim m_nTrackTargetCount As Integer = 0
        Dim m_nTrackExecutedCount As Integer = 0

#End Region
        ''' <summary>
        ''' Defaults to the public option and changes only through the write-only BoxDeleteOption
        ''' property.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
#Region "Constructor"
        ''' <summary>
        ''' Stores what the job needs: folders for the base class, the cache key, and the two box
        ''' options. _CreateUserBoxAuto may be switched off later by WriteDeviceInfo, depending on
        ''' the device's admin settings. _BoxNameToUserName is passed on to private-box creation.
        ''' </summary>
        Public Sub New(_TargetDevice As CDevice, _LogFolder As String, _DataFolder As String, _CryptoKey As String, _CreateUserBoxAuto As Boolean, _BoxNameToUserName As Boolean)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            ' Keeps the value returned by _TargetDevice.Copy rather than the reference the caller
            ' passed in, so edits made during the write are made to that copy.
            m_targetDevice = _TargetDevice.Copy
            m_CreateUserBoxAuto = _CreateUserBoxAuto
            m_BoxNameToUserName = _BoxNameToUserName
            ' The lock requirement starts False and is decided again by checkDeviceLockRequire
            ' during each write.
            m_DeviceLockRequire = False
        End Sub

#End Region
#Region "Public methods"

#Region "IComExecutable"
        ''' <summary>
        ''' 実行
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Execute runs the whole job: the write through WriteDeviceInfo, folding write
            ' failures into B02, building m_ResultDevice and saving the cache. TaskEnd is raised
            ' in Finally on every path, including exceptions absorbed by the Catch, which sets
            ' ExecuteResult to False. Callers read ExecuteResult to learn the outcome.
            Try


                ' Loop indexes for the two failure-copy passes below.
                Dim i As Integer = 0, nAbbrIndex As Integer = 0
                ' Lets pending window messages run before the blocking write starts.
                System.Windows.Forms.Application.DoEvents()
                ' Execute raises 10 before the write and 100 after it. WriteDeviceInfo raises 20,
                ' 40, 50 and 90 in between and raises 100 again in its own Finally block.
                RaiseEvent NextProgress(10)
                If m_targetDevice Is Nothing Then
                    m_ExecuteResult = False
                End If
                ' The result starts as a copy of the target as it stands before the write. Its
                ' sections are overwritten from the read-back data below only if the write
                ' succeeds.
                m_ResultDevice = m_targetDevice.Copy
                ' Passes the target together with the management info that the caller set through
                ' the DeviceManagementInfo property. During the write, WriteDeviceInfo fills the
                ' target's B02 data from the device.
                m_ExecuteResult = WriteDeviceInfo(m_targetDevice, m_DeviceManagementInfo)
                RaiseEvent NextProgress(100)
                ' When the write fails, the result device keeps its pre-write copy and no cache
                ' file is written.
                If m_ExecuteResult Then

                    '登録失敗Flag初期化
                    If CDevice.IsSparrow_1_2_SFP_Device(m_DeviceManagementInfo.SysObjectId) = False Then
                        ' Counts only the failures of this run, so the count is reset before the
                        ' scan.
                        m_targetDevice.DeviceDataB02.Address.AbbrCollection.ItemFailedCount = 0
                        'B02.Addressの登録失敗に値を設定
                        For nAbbrIndex = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1
                            '登録失敗した場合
                            If m_targetDevice.DeviceData.Address.AbbrCollection.Item(nAbbrIndex).IsWriteFailDuringJobExecution = True Then
                                ' Finds the B02 entry with the same AbbrNo, replaces it with a
                                ' copy of the edited entry that failed to write, and counts it.
                                ' For example, if edited Abbr 12 was marked as failed during the
                                ' job, the B02 entry numbered 12 becomes the attempted version and
                                ' ItemFailedCount goes from 0 to 1. The marks come from
                                ' DevRptCallBack or from the entry-by-entry writers.
                                For i = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                                    If m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(i).AbbrNo = m_targetDevice.DeviceData.Address.AbbrCollection.Item(nAbbrIndex).AbbrNo Then
                                        m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(i) = m_targetDevice.DeviceData.Address.AbbrCollection.Item(nAbbrIndex).Copy
                                        m_targetDevice.DeviceDataB02.Address.AbbrCollection.ItemFailedCount = m_targetDevice.DeviceDataB02.Address.AbbrCollection.ItemFailedCount + 1
                                    End If
                                Next i
                            End If
                        Next nAbbrIndex
                        'B02VLAN.Addressの登録失敗に値を設定
                        If m_targetDevice.IsVLANEnable = True Then
                            ' Same fold for the VLAN data. The VLAN failure count is reset only
                            ' when VLAN is enabled.
                            m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.ItemFailedCount = 0
                            For nAbbrIndex = 0 To m_targetDevice.DeviceDataVLAN.Address.AbbrCollection.Count - 1
                                '登録失敗した場合
                                If m_targetDevice.DeviceDataVLAN.Address.AbbrCollection.Item(nAbbrIndex).IsWriteFailDuringJobExecution = True Then
                                    For i = 0 To m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.Count - 1
                                        If m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.Item(i).AbbrNo = m_targetDevice.DeviceDataVLAN.Address.AbbrCollection.Item(nAbbrIndex).AbbrNo Then
                                            m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.Item(i) = m_targetDevice.DeviceDataVLAN.Address.AbbrCollection.Item(nAbbrIndex).Copy
                                            m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.ItemFailedCount = m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.ItemFailedCount + 1
                                        End If
                                    Next i
                                End If
                            Next nAbbrIndex
                        End If   'If m_targetDevice.IsVLANEnable = True Then
                    End If ' If CDevice.IsSparrow_1_2_SFP_Device(m_DeviceManagementInfo.SysObjectId) = False Then

                    ' Admin info and admin settings are copied from the target whichever functions
                    ' were loaded.
                    m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy

                    m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy

                    'B02
                    If m_targetDevice.IsVLANEnable Then
                        ' Authentication and address sections are copied only for functions whose
                        ' load config has DoLoad set. Result sections for other functions keep
                        ' their pre-write values.
                        If isDoLoad(m_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.Authentication) Then
                            m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                            'VLAN
                            m_ResultDevice.DeviceDataB02VLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy()
                        End If
                        If isDoLoad(m_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.Address) Then
                            m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                            'VLAN
                            m_ResultDevice.DeviceDataB02VLAN.Address = m_targetDevice.DeviceDataB02VLAN.Address.Copy()
                        End If
                        ' Box data is copied unconditionally because WriteDeviceInfo reads the box
                        ' configuration and box list on every successful run.
                        m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()

                        ' DeviceData, and DeviceDataVLAN in the VLAN branch, are replaced by the
                        ' read-back B02 data. The caller's edited view therefore now matches what
                        ' the device holds, including the failed entries folded in above.
                        m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()
                        'VLAN
                        m_ResultDevice.DeviceDataVLAN = m_targetDevice.DeviceDataB02VLAN.Copy()
                    Else
                        If isDoLoad(m_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.Authentication) Then
                            m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                        End If
                        If isDoLoad(m_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.Address) Then
                            m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                        End If
                        m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()

                        m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()


                    End If

                    ' Caches the refreshed target under the data folder together with the
                    ' management info and the constructor's key. This runs only when
                    ' WriteDeviceInfo returned True and the copies above did not throw.
                    CLocalFileConctol.SaveToCacheFile(m_targetDevice, Me.m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                End If
            Catch ex As Exception
                m_ExecuteResult = False
            Finally
                RaiseEvent TaskEnd()
            End Try


        End Sub


        ''' <summary>
        ''' Runs one session against the device and returns True only if every enabled area was
        ''' written and read back. Every early Return False still passes through Finally, which uses
        ''' the three flags to undo only the steps that succeeded. An exception caught by the empty
        ''' Catch leaves the function's default return value, False.
        ''' </summary>
        Public Function WriteDeviceInfo(_Device As CDevice, ByVal m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
            Dim _isConnected As Boolean
            Dim _isLogin As Boolean
            Dim _isDeviceLock As Boolean
            Dim _auditLogStatus As EAuditLogStatus
            ' Works on the device passed in. Execute passes its own m_targetDevice, so the field
            ' keeps the same object.
            m_targetDevice = _Device
            ' Stores the data as loaded earlier (B01) and as edited (DeviceData) in base-class
            ' fields before any write changes them. The VLAN pair is stored the same way.
            Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
            Me.m_AfterDeviceData = m_targetDevice.DeviceData.Copy
            'VLAN
            Me.m_BeforeDeviceDataVLAN = m_targetDevice.DeviceDataB01VLAN.Copy
            Me.m_AfterDeviceDataVLAN = m_targetDevice.DeviceDataVLAN.Copy
            ' Reset so that Finally asks for the device's error detail only when a later step
            ' records an error.
            LastError = ESDKLIBERROR.NO_ERROR


            ' Kept on the instance because checkDeviceLockRequire reads it through the
            ' DeviceManagementInfo property and DevRptCallBack reads the host address from it.
            Me.m_DeviceManagementInfo = m_DeviceManagementInfo


            RaiseEvent NextProgress(20)


            ' These flags record how far the session got. Finally releases the lock only if it was
            ' taken and logs out only if login succeeded.
            _isConnected = False
            _isLogin = False
            _isDeviceLock = False
            Try

                'コネクト
                If Connect(m_DeviceManagementInfo) = False Then
                    LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                ' Set only after Connect succeeds. A connect failure ends the session with
                ' LastError CONNECT and no logout.
                _isConnected = True
                'ログイン
                If Login() = False Then
                    LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                _isLogin = True
                ' A nonzero AFTER_LOGIN_WAIT makes the thread sleep for that value after login,
                ' and again before and after logout in Finally.
                If Me.AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                End If

                'Admin情報など取得
                If GetAdminDataCommon() = False Then
                    ' GetAdminDataCommon fills the B02 admin settings that the following checks
                    ' read. When it fails, this method sets no error code of its own.
                    Return False
                End If
                ' 20220512 ExtendAuth start
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement OrElse _
                    Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                    ' Automatic private-box creation is turned off for this run when the device
                    ' requires password agreement or reports no installed disk. Both values come
                    ' from the admin data just read. WriteAuthData and WriteAuthDataByPackage read
                    ' this flag before creating boxes.
                    m_CreateUserBoxAuto = False
                End If
                ' 20220512 ExtendAuth end

                checkDeviceLockRequire()
                ' The lock decision compares edited data against B02, so it has to run after the
                ' admin read. If entering the lock fails, the session ends with DEVICE_LOCK.
                If m_DeviceLockRequire Then
                    If EnterDeviceLock() = False Then
                        LastError = ESDKLIBERROR.DEVICE_LOCK
                        Return False
                    End If
                    _isDeviceLock = True
                End If


                '機器状態チェック
                If GetAuditLogStatus(_auditLogStatus) = False Then
                    ' A failed audit-log status read is reported as GET_SUPPORTFUNCTION.
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' A full audit log stops the write after an error dialog and reports USER_CANCEL.
                ' A nearly full log asks the user and continues only on Yes; No also reports
                ' USER_CANCEL. Progress is paused and the parent form is disabled while each
                ' dialog is shown.
                If _auditLogStatus = EAuditLogStatus.FULL Then
                    Dim oMessageBox As New CMessageBox
                    progressSuspend()
                    CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf _auditLogStatus = EAuditLogStatus.NearFull Then
                    Dim oMessageBox As New CMessageBox
                    progressSuspend()

                    ' Every path out of this dialog calls progressResume, so the parent form is
                    ' enabled again whether or not the user continues.
                    If CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL") = System.Windows.Forms.DialogResult.No Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If

                    progressResume()
                End If


                RaiseEvent NextProgress(40)

                'Admin情報以外を取得
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.DeviceAdmin) Then
                    ' When DeviceAdmin is loaded, the admin write runs and the admin data is then
                    ' read again, so the following steps see the values the device now holds.
                    If WriteAdminData() = False Then
                        Return False
                    End If
                    If GetAdminData() = False Then
                        Return False
                    End If
                End If

                'Authentication
                AddHandler NowExcutingStatus, AddressOf Me.OnNextDevice

                '認証ユーザーとサーバー認証を合わせたliistの作成
                RaiseEvent NextProgress(50)
                ' The authentication area is written only when a change is detected. A change is
                ' any of: edited and B02 authentication differ, a user or track is marked Deleted,
                ' or the operation level changed. Without any of these nothing is written, but
                ' both authentication reads below still run.
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Authentication) Then
                    Dim bChgAuth As Boolean = False
                    If m_targetDevice.DeviceData.Authentication.Equals(m_targetDevice.DeviceDataB02.Authentication) = False Then
                        bChgAuth = True
                        'TrackID、UserIDの変更を行う場合には、AuthSettingフラグがNoneでも、バーコードを印字するためEdit扱いとする。
                        If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag <> EEditFlag.Modified Then
                            ' Marking AuthSetting as Modified makes the writer write the permanent
                            ' authentication setting even when only users or tracks changed.
                            m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Modified
                        End If
                    End If

                    If bChgAuth = False Then
                        'ユーザー登録設定変更(サーバー認証時のBoxアクセス権限の再作成)
                        For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                            If m_targetDevice.DeviceData.Authentication.UserCollection(i).EditFlag = EEditFlag.Deleted Then
                                bChgAuth = True
                            End If
                        Next i
                    End If
                    If bChgAuth = False Then
                        'TrackUserID登録変更
                        For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
                            If m_targetDevice.DeviceData.Authentication.TrackCollection(i).EditFlag = EEditFlag.Deleted Then
                                bChgAuth = True
                            End If
                        Next i
                    End If
                    ' !!!!OperationPanel変更時は、ユーザー権限にカスタムを設定する
                    If bChgAuth = False Then
                        ' isModifiedOperationLevel is asked last, and only when no earlier test
                        ' already found a change.
                        bChgAuth = isModifiedOperationLevel()
                    End If

                    If bChgAuth Then
                        ' WriteAuthData first reads the current authentication and may hand the
                        ' whole area to the package writer. Its failure ends the session.
                        If WriteAuthData() = False Then
                            Return False
                        End If
                        RaiseEvent NextDevice("")
                    End If


                    ' VLAN authentication is tested the same way but without the track and
                    ' operation-level tests, and only when VLAN is enabled.
                    Dim bChgAuthVLAN As Boolean = False
                    If m_targetDevice.IsVLANEnable = True Then
                        If m_targetDevice.DeviceDataVLAN.Authentication.Equals(m_targetDevice.DeviceDataB02VLAN.Authentication) = False Then
                            bChgAuthVLAN = True
                            'TrackID、UserIDの変更を行う場合には、AuthSettingフラグがNoneでも、バーコードを印字するためEdit扱いとする。
                            If m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.EditFlag <> EEditFlag.Modified Then
                                m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.EditFlag = EEditFlag.Modified
                            End If
                        End If

                        If bChgAuthVLAN = False Then
                            'ユーザー登録設定変更(サーバー認証時のBoxアクセス権限の再作成)
                            For i As Integer = 0 To m_targetDevice.DeviceDataVLAN.Authentication.UserCollection.Count - 1
                                If m_targetDevice.DeviceDataVLAN.Authentication.UserCollection(i).EditFlag = EEditFlag.Deleted Then
                                    bChgAuthVLAN = True
                                End If
                            Next i
                        End If

                        If bChgAuthVLAN = True Then
                            If WriteAuthDataVLAN() = False Then
                                Return False
                            End If
                            RaiseEvent NextDevice("")
                        End If
                    End If 'If m_targetDevice.IsVLANEnable = True Then
                    ' Both authentication reads run whenever the area is loaded, so B02 and
                    ' B02VLAN are fresh for the result device.
                    If GetAuthData() = False Then
                        Return False
                    End If
                    If GetAuthDataVLAN() = False Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(90)

                'Address
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Address) Then
                    ' With the lock, the full address writer runs: it creates public boxes and
                    ' writes TSI, fax and scan settings. Without the lock, the active-job-check
                    ' writer runs with the delete-and-add flag True and has none of those steps.
                    If m_DeviceLockRequire Then
                        If WriteAddressData() = False Then Return False
                    Else
                        If WriteAddressData_ActiveJobChk() = False Then Return False
                    End If
                    RaiseEvent NextDevice("")

                    ' After writing, the address data and the TSI and fax permanent settings are
                    ' read back into B02.
                    If GetAddressData() = False Then
                        Return False
                    End If
                    If GetDevicePermanentSetting_Tsi() = False Then
                        Return False
                    End If
                    If GetDevicePermanentSetting_Fax() = False Then
                        Return False
                    End If
                End If


                ' The box configuration and the box list are read on every run, even when the
                ' address area is not loaded. The user-box limit from the configuration sets how
                ' many boxes GetBoxData reads.
                If GetBoxConfiguration() = False Then
                    LastError = ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If
                ' MaxNumberOfBox goes through Convert.ToInt32, so a value that is not numeric
                ' raises an exception, which the Catch below turns into a False result.
                If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    Return False
                End If
                ' Box names inside address and program-key entries are refreshed from the box list
                ' just read. The VLAN entries are refreshed too when VLAN is enabled, always
                ' against the non-VLAN box list.
                If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList IsNot Nothing Then
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    If m_targetDevice.IsVLANEnable = True Then
                        CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    End If

                End If

                Return True
            Catch ex As Exception
            Finally
                ' Finally runs on every exit, including the early returns above, and starts by
                ' raising an empty status.
                RaiseEvent NextDevice("")
                Try
                    ' The device's error detail is fetched only when some step set LastError.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                    End If

                    RaiseEvent NextProgress(100)

                    ' Teardown order is: release the lock, wait, log out, wait. Each step is
                    ' guarded by the flag set when that step succeeded. Any exception here is
                    ' swallowed, so the caller still gets the value already returned.
                    If _isDeviceLock Then
                        ExitDeviceLock()
                    End If

                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If
                    If _isLogin Then
                        Logout()
                    End If

                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If

                    ' Closes the logger and forces a garbage collection at the end of every
                    ' session.
                    If myLogger IsNot Nothing Then myLogger.Close()
                    GC.Collect()
                Catch ex As Exception
                End Try
            End Try
        End Function

        ''' <summary>
        ''' DeviceLock取得判定
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub checkDeviceLockRequire()
            ' Decides m_DeviceLockRequire for this run and stops at the first reason found.
            ' Loading DeviceAdmin always needs the lock. So do authentication changes, VLAN
            ' authentication changes, registered entries that use public boxes, TSI or fax setting
            ' changes, and scan setting changes.
            m_DeviceLockRequire = False
            'ADMIN情報修正対応
            If DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.DeviceAdmin) = True Then
                ' Loading DeviceAdmin is enough; no other test is made.
                m_DeviceLockRequire = True
                Return
            End If

            If DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Authentication) Then
                Dim bChgAuth As Boolean = False
                ' Unlike the write decision in WriteDeviceInfo, the loops here stop at the first
                ' Deleted entry, and a TSI or fax change also counts when authentication is
                ' loaded.
                If m_targetDevice.DeviceData.Authentication.Equals(m_targetDevice.DeviceDataB02.Authentication) = False Then
                    bChgAuth = True
                End If
                'ユーザー登録設定変更(サーバー認証時のBoxアクセス権限の再作成)
                If bChgAuth = False Then
                    For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                        If m_targetDevice.DeviceData.Authentication.UserCollection(i).EditFlag = EEditFlag.Deleted Then
                            bChgAuth = True
                            Exit For
                        End If
                    Next i
                End If
                If bChgAuth = False Then
                    'TrackUserID登録変更
                    For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
                        If m_targetDevice.DeviceData.Authentication.TrackCollection(i).EditFlag = EEditFlag.Deleted Then
                            bChgAuth = True
                            Exit For
                        End If
                    Next i
                End If
                ' !!!!OperationPanel変更時は、ユーザー権限にカスタムを設定する
                If bChgAuth = False Then
                    bChgAuth = isModifiedOperationLevel()
                End If
                ' FAX設定変更 start
                If bChgAuth = False Then
                    bChgAuth = isModifiedTsiSetting()
                End If
                ' FAX設定変更 end
                '>>>20100825 FAX設定
                If bChgAuth = False Then
                    bChgAuth = isModifiedFaxSetting()

                End If
                '<<<20100825

                If bChgAuth Then
                    m_DeviceLockRequire = True
                    Return
                End If
            End If

            '--20100824 VLAN対応
            If m_targetDevice.IsVLANEnable Then

                'VLAN ユーザー登録変更
                If DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Authentication) Then
                    Dim bChgAuthVLAN As Boolean = False
                    ' VLAN authentication also counts Deleted tracks here, which the VLAN write
                    ' decision in WriteDeviceInfo does not test.
                    If m_targetDevice.DeviceDataVLAN.Authentication.Equals(m_targetDevice.DeviceDataB02VLAN.Authentication) = False Then
                        bChgAuthVLAN = True
                    End If

                    'ユーザー登録設定変更(サーバー認証時のBoxアクセス権限の再作成)
                    If bChgAuthVLAN = False Then
                        For i As Integer = 0 To m_targetDevice.DeviceDataVLAN.Authentication.UserCollection.Count - 1
                            If m_targetDevice.DeviceDataVLAN.Authentication.UserCollection(i).EditFlag = EEditFlag.Deleted Then
                                bChgAuthVLAN = True
                                Exit For
                            End If
                        Next i
                    End If
                    If bChgAuthVLAN = False Then
                        'TrackUserID登録変更
                        For i As Integer = 0 To m_targetDevice.DeviceDataVLAN.Authentication.TrackCollection.Count - 1
                            If m_targetDevice.DeviceDataVLAN.Authentication.TrackCollection(i).EditFlag = EEditFlag.Deleted Then
                                bChgAuthVLAN = True
                                Exit For
                            End If

                        Next i
                    End If

                    If bChgAuthVLAN = True Then
                        m_DeviceLockRequire = True
                        Return
                    End If


                End If

                If DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Address) Then
                    ' VLANあて先かきこみOK DeviceLockの判定

                    If CAddressDataUtility.CheckPublicBoxListForDeviceLock(CAddressDataUtility.CreateRegistAbbrList(m_targetDevice, True)) = True Then
                        m_DeviceLockRequire = True
                        Return
                    End If
                    If CAddressDataUtility.CheckPublicBoxListForDeviceLock(CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice, True)) = True Then
                        m_DeviceLockRequire = True
                        Return
                    End If

                End If


            End If


            'B02
            If DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Address) Then
                ' 登録するあて先に共有ボックスを使っている場合DeviceLockを行う
                ' Private box作成で失敗する現象を修正する為PrivateBoxの場合はDeviceLockしない 20110901
                If CAddressDataUtility.CheckPublicBoxListForDeviceLock(CAddressDataUtility.CreateRegistAbbrList(m_targetDevice, False)) = True Then
                    ' The registration lists are built with the same calls and arguments the
                    ' address writer uses later, so the test covers the entries that would be
                    ' written.
                    m_DeviceLockRequire = True
                    Return
                End If
                If CAddressDataUtility.CheckPublicBoxListForDeviceLock(CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice, False)) = True Then
                    m_DeviceLockRequire = True
                    Return
                End If
                ' TSI and fax settings are written only on the locked address path.
                If isModifiedTsiSetting() OrElse isModifiedFaxSetting() Then
                    m_DeviceLockRequire = True
                    Return
                End If

                '1or「2.00」solo対応2
                If CheckScanSettingModified() = True Then
                    ' Scan changes are the last test and have no Return, so nothing after them can
                    ' clear the flag.
                    m_DeviceLockRequire = True
                End If
                '1or「2.00」solo対応2 end



            End If

        End Sub


        ''' <summary>
        ''' 管理者パスワードチェック
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean

        End Function

#End Region

#Region "Properties"
        ''' <summary>
        ''' Returns the result device that Execute builds. Before Execute it is Nothing unless the
        ''' caller assigned a device.
        ''' </summary>
        Public Property Device As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(value As CDevice)
                m_ResultDevice = value
            End Set
        End Property
        Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Reports the fault code of the last failed request as an integer, or -1 when no fault was
        ''' stored. CInt raises an exception if the stored code is not numeric.
        ''' </summary>
        Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                If m_Fault IsNot Nothing Then
                    Return CInt(m_Fault.faultcode)
                Else
                    Return -1
                End If

            End Get
            Set(value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property
        Public Property LastErrorInfo As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError

            End Get
            Set(value As ESDKLIBERROR)
                Me.m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' Returns a single space, not an empty string, when no fault was stored.
        ''' </summary>
        Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                If m_Fault Is Nothing Then
                    Return " "
                Else
                    Return m_Fault.faultstring
                End If
            End Get
            Set(value As String)
                m_Fault.faultstring = value

            End Set
        End Property
        ''' <summary>
        ''' Has to be set before a write that may show audit-log dialogs, because progressSuspend
        ''' and progressResume set Enabled on it.
        ''' </summary>
        Public Property Parent As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property
        ''' <summary>
        ''' Has to be set before Execute, which passes this value to WriteDeviceInfo.
        ''' </summary>
        Public Property DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(value As DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property
#End Region

#End Region
#Region "Private methods"
        ''' <summary>
        ''' 取得対象か判定
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">管理対象</param>
        ''' <param name="_Function">チェックする機能</param>
        ''' <returns>Trueの場合RAM取得</returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal _Function As InterfaceDefine.CEnumDefine.EFunction) As Boolean
            ' Returns True only when the function is set to load and its load option is the normal
            ' one. isDoLoad below tests DoLoad alone.
            Dim l As DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If l.DoLoad AndAlso l.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.LoadOptionNormal Then
                Return True
            Else : Return False
            End If
        End Function

        ''' <summary>
        ''' 機能パラメーム取得
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_Function"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isDoLoad(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal _Function As InterfaceDefine.CEnumDefine.EFunction) As Boolean
            ' Looks up the load config for the function and returns its DoLoad flag. Execute uses
            ' it to decide which sections go into the result device.
            Dim lconfig As DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If lconfig.DoLoad Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' プログレスをサスペンド
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            ' Raises the pause before disabling the owner window. progressResume reverses both
            ' steps in the opposite order, so the window is enabled before progress resumes.
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' プログレスをリジューム
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()
            ' Re-enables the owner window first, then tells listeners that progress continues.
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' ログファイル名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
            Get
                ' Empty until a logger exists.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property
        ''' <summary>
        ''' Writes the non-VLAN authentication area entry by entry, or hands it to
        ''' WriteAuthDataByPackage when the lists are large. Order matters: tracks are deleted
        ''' before they are added, and users are deleted before they are registered. The device's
        ''' user list is read back before automatic box creation uses it, and the operation level
        ''' comes last.
        ''' </summary>
        Protected Function WriteAuthData() As Boolean

            Dim bolIsBioMetric As Boolean = False
            Dim bolIsIcCard As Boolean = False


            'GETで取得したAuth情報をセットする
            If GetAuthData() = False Then
                Return False

            End If

            ' GetAuthData has just refreshed B02 authentication from the device. DeviceAuthMethod
            ' chooses biometric or IC-card handling; any other value leaves both off.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
                bolIsBioMetric = True
            End If
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                bolIsIcCard = True
            End If

            'AUTHユーザー
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.CompareWithout_AssignedAuthUser(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) = False Then
                ' The device's current settings are compared with those loaded earlier (B01),
                ' ignoring the assigned auth user. A difference means the device changed since the
                ' load, and the write stops with CONFLICT_AUTHDATA.
                LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If
            ' When the device uses a simple authentication or simple track mode, the edited auth
            ' mode must pass IsSameAuthModeForDetailWrite; otherwise the write stops with
            ' CONFLICT_AUTHMODE_CHANGE.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None OrElse _
                m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then

                If m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = False Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If
            If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then

            End If
            Dim userList As CUserInfoCollection
            Dim publicUser As CUserInfo
            Dim trackList As CTrackInfoCollection
            Dim userBoxList As CUserBoxList

            ' 20220512 ExtendAuth start
            Dim userBoxAppendList As CUserInfoCollection
            ' 20220512 ExtendAuth end

            Dim BiometricRegisterList As CUserInfoCollection = Nothing
            Dim BiometricDeleteList As CUserInfoCollection = Nothing
            Dim IcCardRegisterList As CUserInfoCollection = Nothing
            Dim IcCardDeleteList As CUserInfoCollection = Nothing

            Dim deleteUserList As CUserInfoCollection
            Dim deleteTrackList As CTrackInfoCollection
            Try
                ' The registration, public-user, track, append and delete lists are all built from
                ' the edited data before anything is written to the device.
                userList = CAuthDataUtility.CreateRegistUserList(m_targetDevice, False)
                publicUser = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice, False)
                trackList = CAuthDataUtility.CreateRegistTrackList(m_targetDevice)
                ' 20220512 ExtendAuth start
                userBoxAppendList = CAuthDataUtility.CreateAppendUserList(m_targetDevice, False)
                ' 20220512 ExtendAuth end

                If bolIsBioMetric AndAlso m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper.Equals("Au102".ToUpper) Then
                    BiometricRegisterList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                    BiometricDeleteList = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                End If
                If bolIsIcCard Then
                    IcCardRegisterList = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                    IcCardDeleteList = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                End If

                deleteUserList = CAuthDataUtility.CreateDeleteUserList(m_targetDevice, False)
                deleteTrackList = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

                ' FileWriteCount is the per-list limit for writing entry by entry; -1 turns
                ' package writing off. For example, with a disk installed and a limit of 100,
                ' registering 150 users, or having more than 100 entries in any of the five lists,
                ' sends the whole area through WriteAuthDataByPackage and returns its result.
                Dim nFileWriteCount As Integer = FileWriteCount '20100802
                'インストール、未インストール時でデータ数の基準を変更する
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True Then

                    If nFileWriteCount <> -1 Then
                        If userList.Count > nFileWriteCount OrElse _
                            trackList.Count > nFileWriteCount OrElse _
                            userBoxAppendList.Count > nFileWriteCount OrElse _
                            deleteUserList.Count > nFileWriteCount OrElse _
                            deleteTrackList.Count > nFileWriteCount Then
                            ' The package writer handles the rest of the area itself, including
                            ' private-box creation and the operation-level write, so nothing below
                            ' runs on that path.
                            If WriteAuthDataByPackage(bolIsBioMetric, bolIsIcCard) = True Then
                                Return True
                            Else
                                Return False
                            End If
                        End If
                    End If
                End If

                'パッケージ書き込み対象外アイテム
                userList.Clear()
                ' The entry-by-entry path registers the list built without IC-card data, not the
                ' full list.
                userList = CAuthDataUtility.CreateRegistUserListOmitIcCard(m_targetDevice, False)

                '　認証設定
                If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Modified Then
                    ' The permanent authentication setting is written only when it is flagged
                    ' Modified. Either way, the B02 copy is then set from the edited setting.
                    If WriteDevicePermanentSetting_Authentication() = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If
                m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy

                ' The public user is written only when the edited setting has public use turned
                ' on.
                If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    If WritePublicUser() = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                'トラックユーザー　削除
                If DeleteTrack(deleteTrackList) = False Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
                'トラックユーザー　条件判定
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    'トラックユーザー　登録(登録済みなら更新）
                    If WriteTrackSettingForUpdate(trackList) = False Then
                        ' Tracks are written in two passes, first updating tracks that already
                        ' exist and then appending new ones, and their counters are cleared
                        ' afterwards. All three steps run only when track management is on, after
                        ' the deletions.
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    If WriteTrackSettingForAppend(trackList) = False Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    'トラックユーザー　カウンタークリア
                    If ClearTrackCounter(trackList) = False Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If
                End If


                'ユーザー 削除
                If DeleteUserAuthSetting(deleteUserList) = False Then
                    ' Users are deleted before registration whether or not user authentication is
                    ' on.
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
                'ユーザー 登録
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        ' With track management on, each user's track link is checked against the
                        ' edited track list before registration.
                        updateLinkTrackID(userList, m_targetDevice.DeviceData.Authentication.TrackCollection)
                    End If

                    If RegistUserAuthSetting(userList, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    '認証ユーザーのデータ更新情報にユーザーNoを更新する
                    If bolIsBioMetric Then
                        ' After registration, the assigned user numbers are copied into the
                        ' biometric or IC-card lists so the auth data goes to the right users.
                        CAuthDataUtility.UpdateAuthNo(userList, BiometricRegisterList)
                    End If
                    If bolIsIcCard Then
                        CAuthDataUtility.UpdateAuthNo(userList, IcCardRegisterList)
                    End If

                    'ユーザー用カウンタークリア
                    If ClearUserCounter(userList) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If
                    If bolIsBioMetric Then
                        '生態データ削除
                        If DeleteUserAuthData(BiometricDeleteList) = False Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False

                        End If
                        ' Old biometric data is deleted before new data is written. IC-card data
                        ' below follows the same order.
                        If WriteUserAuthData(BiometricRegisterList, False) = False Then   'Jobが動作中だとエラー
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If


                    End If

                    If bolIsIcCard Then
                        'IcCardデータ削除
                        If DeleteUserAuthData(IcCardDeleteList) = False Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If WriteUserAuthData(IcCardRegisterList, False) = False Then   'Jobが動作中だとエラー
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                End If
                ' B02 users are cleared and read again from the device, so the box creation below
                ' and the result device see the registered users.
                m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                If GetUserAuthSetting() = False Then
                    Return False
                End If


                ' Private boxes are created only while automatic creation is still on and the
                ' login method is not server authentication. CreateRegistBoxList works from the
                ' append list and the device's current user boxes.
                If m_CreateUserBoxAuto AndAlso Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then ' ログイン時サーバー認証のBox作成は行わない
                    Dim newUserBoxList As New ArrayList
                    userBoxList = CAuthDataUtility.CreateRegistBoxList(userBoxAppendList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, newUserBoxList)

                    If CreatePrivateBox(userBoxList, m_BoxNameToUserName) = False Then
                        LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If
                End If

                ' The operation level is written last. The outcome is kept in IsModedOperation,
                ' which the address writers read later to skip the configuration-conflict checks.
                IsModedOperation = isModifiedOperationLevel()
                If IsModedOperation Then
                    If WriteOperationLevelSetting() = False Then
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If
                Return True
            Finally
                ' Finally releases the local lists and raises an empty status on every exit,
                ' including the hand-over to the package writer.
                userList = Nothing
                trackList = Nothing
                userBoxList = Nothing
                BiometricRegisterList = Nothing
                BiometricDeleteList = Nothing
                IcCardRegisterList = Nothing
                IcCardDeleteList = Nothing
                deleteUserList = Nothing
                deleteTrackList = Nothing
                userBoxAppendList = Nothing
                RaiseEvent NextDevice("")
            End Try

        End Function


        ''' <summary>
        ''' VLAN counterpart of WriteAuthData. It reads B02VLAN authentication first, checks for
        ''' conflicts, then deletes and registers VLAN users and their auth data. It has no track
        ''' steps, no automatic box creation and no operation-level write, and only the simple
        ''' authentication mode gates the auth-mode check.
        ''' </summary>
        Protected Function WriteAuthDataVLAN() As Boolean

            Dim bolIsBioMetric As Boolean = False
            Dim bolIsIcCard As Boolean = False


            'GETで取得したAuth情報をセットする
            If GetAuthDataVLAN() = False Then
                Return False

            End If

            If m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
                bolIsBioMetric = True
            End If
            If m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                bolIsIcCard = True
            End If

            'AUTHユーザー
            If m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.CompareWithout_AssignedAuthUser(m_targetDevice.DeviceDataB01VLAN.Authentication.AuthSetting) = False Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If
            If m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None Then
                If m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting) = False Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            If m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then

            End If
            Dim userList As CUserInfoCollection
            Dim publicUser As CUserInfo

            Dim BiometricRegisterList As CUserInfoCollection = Nothing
            Dim BiometricDeleteList As CUserInfoCollection = Nothing
            Dim IcCardRegisterList As CUserInfoCollection = Nothing
            Dim IcCardDeleteList As CUserInfoCollection = Nothing

            Dim deleteUserList As CUserInfoCollection
            Try
                userList = CAuthDataUtility.CreateRegistUserList(m_targetDevice, True)
                publicUser = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice, True)

                ' The Au102 test reads the non-VLAN admin setting, while the auth-method flags
                ' above come from the VLAN admin setting.
                If bolIsBioMetric AndAlso m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper.Equals("Au102".ToUpper) Then
                    BiometricRegisterList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, userList)
                    BiometricDeleteList = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, userList)
                End If
                If bolIsIcCard Then
                    IcCardRegisterList = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, userList)
                    IcCardDeleteList = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, userList)
                End If

                deleteUserList = CAuthDataUtility.CreateDeleteUserList(m_targetDevice, True)

                ' Here the package limit covers only the register and delete user lists, and the
                ' disk test reads the non-VLAN admin data.
                Dim nFileWriteCount As Integer = FileWriteCount '20100802
                'インストール、未インストール時でデータ数の基準を変更する
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True Then

                    If nFileWriteCount <> -1 Then
                        If userList.Count > nFileWriteCount OrElse _
                            deleteUserList.Count > nFileWriteCount Then
                            If WriteAuthDataByPackageVLAN(bolIsBioMetric, bolIsIcCard) = True Then
                                Return True
                            Else
                                Return False
                            End If
                        End If
                    End If
                End If

                'パッケージ書き込み対象外アイテム
                userList.Clear()
                userList = CAuthDataUtility.CreateRegistUserListOmitIcCard(m_targetDevice, True)

                '　認証設定
                If m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.EditFlag = EEditFlag.Modified Then
                    If WriteDevicePermanentSetting_AuthenticationVLAN() = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If
                m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting = m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.Copy

                If isPublicOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) Then

                    If WritePublicUserVLAN() = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                    End If
                End If


                'ユーザー 削除
                If DeleteUserAuthSettingVLAN(deleteUserList) = False Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
                'ユーザー 登録
                If isUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) Then

                    If RegistUserAuthSettingVLAN(userList, m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    '認証ユーザーのデータ更新情報にユーザーNoを更新する
                    If bolIsBioMetric Then
                        CAuthDataUtility.UpdateAuthNo(userList, BiometricRegisterList)
                    End If
                    If bolIsIcCard Then
                        CAuthDataUtility.UpdateAuthNo(userList, IcCardRegisterList)
                    End If

                    'ユーザー用カウンタークリア
                    If ClearUserCounterVLAN(userList) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If
                    If bolIsBioMetric Then
                        '生態データ削除
                        If DeleteUserAuthDataVLAN(BiometricDeleteList) = False Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False

                        End If
                        If WriteUserAuthDataVLAN(BiometricRegisterList, False) = False Then   'Jobが動作中だとエラー
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If


                    End If

                    If bolIsIcCard Then
                        'IcCardデータ削除
                        If DeleteUserAuthDataVLAN(IcCardDeleteList) = False Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If WriteUserAuthDataVLAN(IcCardRegisterList, False) = False Then   'Jobが動作中だとエラー
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                End If
                ' VLAN users are cleared from B02VLAN and read back from the device.
                m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Clear()
                If GetUserAuthSettingVLAN() = False Then
                    Return False
                End If

                Return True
            Finally
                userList = Nothing
                BiometricRegisterList = Nothing
                BiometricDeleteList = Nothing
                IcCardRegisterList = Nothing
                IcCardDeleteList = Nothing
                deleteUserList = Nothing
                RaiseEvent NextDevice("")
            End Try

        End Function


        ''' <summary>
        ''' Clears a user's track link when it points to no track, or to a track marked Deleted, in
        ''' the given list. The name is tried first. The ID is used only when the name is not a good
        ''' key and the ID passes both isGoodKey and isGoodId. For example, a user with no track
        ''' name and TrackID "5" is matched to track 5; if that track is flagged Deleted, both
        ''' TrackName and TrackID become empty.
        ''' </summary>
        Private Sub updateLinkTrackID(userList As CUserInfoCollection, trackList As CTrackInfoCollection)
            ' Nothing is changed when either list is missing.
            If userList Is Nothing OrElse trackList Is Nothing Then
                Return
            End If
            Dim userInfo As CUserInfo = Nothing
            Dim trackInfo As CTrackInfo = Nothing

            For i As Integer = 0 To userList.Count - 1
                userInfo = userList.Item(i)
                trackInfo = Nothing
                If isGoodKey(userInfo.AuthUserSetting.TrackName) Then
                    trackInfo = trackList.ItemByTrackName(userInfo.AuthUserSetting.TrackName)
                ElseIf isGoodKey(userInfo.AuthUserSetting.TrackID) AndAlso isGoodId(userInfo.AuthUserSetting.TrackID) Then
                    ' Convert.ToInt32 is reached only after isGoodId has accepted the ID.
                    trackInfo = trackList.ItemByTrackID(Convert.ToInt32(userInfo.AuthUserSetting.TrackID))
                End If
                If trackInfo Is Nothing OrElse trackInfo.EditFlag = EEditFlag.Deleted Then
                    userInfo.AuthUserSetting.TrackName = ""
                    userInfo.AuthUserSetting.TrackID = ""
                End If
            Next i
        End Sub

        ''' <summary>
        ''' Writes the non-VLAN address book on the locked path, in this order: VLAN address data
        ''' first when enabled; then addresses, groups and program keys with their S/MIME settings
        ''' and public boxes; then TSI and fax settings, program page names and scan settings. The
        ''' delete-and-add flag stays False here, unlike the active-job-check variant.
        ''' </summary>
        Protected Function WriteAddressData() As Boolean
            Dim bolTSIIsDelAndAdd As Boolean = False
            'GETで取得したAuth情報をセットする
            If GetAddressData() = False Then
                Return False
            End If

            ' The device's Abbr, group and program-key configuration must equal the edited data's,
            ' unless the operation level was changed in this run; otherwise DEVICE_CINFIG_CONFLICT
            ' stops the write. GetAddressData, called just before, makes B02 current.
            If m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) = False AndAlso Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            If m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) = False AndAlso Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            If m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) = False AndAlso Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            ' VLAN address data is written before the non-VLAN data, and a VLAN failure stops the
            ' whole address write.
            If m_targetDevice.IsVLANEnable Then
                If WriteAddressDataVLAN() = False Then
                    Return False
                End If
            End If


            Dim abbrList As CAbbrCollection
            Dim grpAbbrList As CGroupAbbrCollection
            Dim pgrList As CProgramKeyCollection
            Dim addSList As Address.Parameter.CSMimeSettingList = Nothing

            Dim pubBoxList As CUserBoxList
            Dim pubPgrBoxList As CUserBoxList

            Dim deleteAbbrList As CAbbrCollection
            Dim deleteGrpAbbrList As CGroupAbbrCollection
            Dim deletePgrList As CProgramKeyCollection
            Dim delSList As Address.Parameter.CSMimeSettingList = Nothing

            ' The registration lists come from the edited data; the False argument selects the
            ' non-VLAN data.
            abbrList = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice, False)
            grpAbbrList = CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice, False)
            pgrList = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice, False)

            ' 20130515 修正 ->
            getSetSmimeList(abbrList, pgrList, addSList, delSList, False)
            ' 20130515 修正 <-

            Dim pubBoxKeyList As New Hashtable
            Dim pubPgrBoxKeyList As New Hashtable
            ' Each call returns the public boxes to create and fills its hashtable with pairs of
            ' box-list index and entry number. updateBoxId uses those pairs after creation to
            ' write the new box IDs into the entries.
            pubBoxList = CAddressDataUtility.CreateCreatePublicBoxList(abbrList, pubBoxKeyList)
            pubPgrBoxList = CAddressDataUtility.CreateCreatePublicBoxList(pgrList, pubPgrBoxKeyList)

            ' 削除対象リスト作成
            deleteAbbrList = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice, False)
            deleteGrpAbbrList = CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice, False)
            deletePgrList = CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice, False)

            ' Same limit rule as the authentication write, but over six lists. For example, with a
            ' disk installed and a limit of 100, deleting 120 addresses is enough on its own to
            ' choose the package path.
            Dim nFileWriteCount As Integer = FileWriteCount '' 20100802
            'インストール、未インストール時でデータ数の基準を変更する
            '件数の多いものを判断材料に加える
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True AndAlso _
                nFileWriteCount <> -1 AndAlso _
                (deleteAbbrList.Count > nFileWriteCount OrElse _
                deleteGrpAbbrList.Count > nFileWriteCount OrElse _
                deletePgrList.Count > nFileWriteCount OrElse _
                abbrList.Count > nFileWriteCount OrElse _
                grpAbbrList.Count > nFileWriteCount OrElse _
                pgrList.Count > nFileWriteCount) Then

                ' 最初にパブリックボックスを作成してしまう
                If pubBoxList.Count > 0 Then
                    ' On the package path, public boxes are created before the package is built,
                    ' so the box IDs are already in the entries when they are packaged.
                    If CreatePublicBox(pubBoxList) = False Then
                        LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    Else
                        ' パブリックボックスのBOXIDを設定
                        updateBoxId(abbrList, pubBoxList, pubBoxKeyList)
                    End If
                End If
                If pubPgrBoxList.Count > 0 Then
                    If CreatePublicBox(pubPgrBoxList) = False Then
                        LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    Else
                        ' パブリックボックスのBOXIDを設定
                        updateBoxId(pgrList, pubPgrBoxList, pubPgrBoxKeyList)
                    End If
                End If

                'パケージ書込み
                If WriteAddressDataByPackage(abbrList, pgrList, bolTSIIsDelAndAdd) = False Then Return False

                ' TSI and fax settings are written separately after the package, because
                ' WriteAddressDataByPackage does not include them.
                If isModifiedTsiSetting() Then
                    '    '20100327
                    If WriteTsiSetting() = False Then
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                    '    '<<20100327
                End If

                '>>20100825 FAX設定

                If (isModifiedFaxSetting() = True) Then

                    If (WriteFaxSetting() = False) Then
                        LastError = ESDKLIBERROR.SET_PERMANENTFAX
                        Return False
                    End If
                End If
                '<<20100825

                'あて先、グループあて先、プログラムキーをパッケージで書き込んだ場合、
                'プログラムキーSmimeに関しては、個別に処理を行う
                '処理をスキップします。
            Else

                ' Smime削除処理
                If DeleteAbbrSmime(delSList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    ' The entry-by-entry branch runs in this order: it deletes S/MIME settings,
                    ' program keys, groups and addresses; creates public boxes; registers
                    ' addresses, groups and program keys; writes TSI and fax; and adds S/MIME
                    ' last. Groups and program keys are built from address data, as
                    ' updateForVersion shows, so they go first when deleting and last when
                    ' registering.
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If
                If DeleteProgramKey(deletePgrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If


                'グループあて先削除
                If DeleteGroupAbbr(deleteGrpAbbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If

                'あて先削除
                If DeleteAbbr(deleteAbbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If

                ' あて先 パブリックボックスの作成（共有のみ）
                If pubBoxList.Count > 0 Then
                    If CreatePublicBox(pubBoxList) = False Then
                        LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    Else
                        ' パブリックボックスのBOXIDを設定
                        updateBoxId(abbrList, pubBoxList, pubBoxKeyList)
                    End If
                End If

                ' プログラムキー パブリックボックスの作成（共有のみ）
                If pubPgrBoxList.Count > 0 Then
                    If CreatePublicBox(pubPgrBoxList) = False Then
                        LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    Else
                        ' パブリックボックスのBOXIDを設定
                        updateBoxId(pgrList, pubPgrBoxList, pubPgrBoxKeyList)
                    End If
                End If

                'あて先
                If RegistAbbr(abbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    ' Registration comes after box creation, so entries that use a public box
                    ' carry its new ID.
                    LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                'グループあて先
                If RegistGroupAbbr(grpAbbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_GROUPABBR
                    Return False
                End If
                'PK
                If RegistProgramKey(pgrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If


                'デバイス個別のFaxオプション
                If isModifiedTsiSetting() Then
                    '    '20100327
                    If WriteTsiSetting() = False Then
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                    '    '<<20100327
                End If

                '>>20100825 PermanentFAXオプション設定

                If (isModifiedFaxSetting() = True) Then

                    If (WriteFaxSetting() = False) Then
                        LastError = ESDKLIBERROR.SET_PERMANENTFAX
                        Return False
                    End If

                End If

                '<<20100825

                'PK Smime

                If WriteAbbrSmime(addSList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If

            '20100809
            If isModifiedProgramPageName() Then
                ' Program page names and scan settings are written after either branch when they
                ' have changed. The page-name write also receives the delete-and-add flag.
                If WriteProgramPageName(bolTSIIsDelAndAdd) = False Then
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If


            ' Scan settings are written only here, on the locked path; the active-job-check writer
            ' has no scan step.
            If CheckScanSettingModified() = True Then
                If WriteAbbrScanSetting() = False Then
                    LastError = ESDKLIBERROR.REGIST_SCANSETTING
                    Return False
                End If
            End If

            Return True
        End Function

        '20100827
        Protected Function WriteAddressDataVLAN() As Boolean
            ' VLAN address writer for the locked path. It relies on the caller having read the
            ' address data already, creates no public boxes, and writes no TSI, fax or scan
            ' settings. Otherwise it follows WriteAddressData step for step with the VLAN lists
            ' and the delete-and-add flag False.
            Dim bolTSIIsDelAndAdd As Boolean = False

            If m_targetDevice.DeviceDataVLAN.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02VLAN.Address.AbbrConfiguration) = False AndAlso Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            If m_targetDevice.DeviceDataVLAN.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02VLAN.Address.GroupAbbrConfiguration) = False AndAlso Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            If m_targetDevice.DeviceDataVLAN.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyConfiguration) = False AndAlso Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            Dim abbrList As CAbbrCollection
            Dim grpAbbrList As CGroupAbbrCollection
            Dim pgrList As CProgramKeyCollection
            Dim addSList As Address.Parameter.CSMimeSettingList = Nothing

            Dim deleteAbbrList As CAbbrCollection
            Dim deleteGrpAbbrList As CGroupAbbrCollection
            Dim deletePgrList As CProgramKeyCollection
            Dim delSList As Address.Parameter.CSMimeSettingList = Nothing

            ' True selects the edited VLAN data and the B02VLAN data.
            abbrList = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice, True)
            grpAbbrList = CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice, True)
            pgrList = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice, True)

            getSetSmimeList(abbrList, pgrList, addSList, delSList, True)

            ' 削除対象リスト作成
            deleteAbbrList = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice, True)
            deleteGrpAbbrList = CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice, True)
            deletePgrList = CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice, True)

            ' The package decision reads the disk state from the non-VLAN admin data.
            Dim nFileWriteCount As Integer = FileWriteCount '' 20100802
            'インストール、未インストール時でデータ数の基準を変更する
            '件数の多いものを判断材料に加える
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True AndAlso _
                nFileWriteCount <> -1 AndAlso _
                (deleteAbbrList.Count > nFileWriteCount OrElse _
                deleteGrpAbbrList.Count > nFileWriteCount OrElse _
                deletePgrList.Count > nFileWriteCount OrElse _
                abbrList.Count > nFileWriteCount OrElse _
                grpAbbrList.Count > nFileWriteCount OrElse _
                pgrList.Count > nFileWriteCount) Then

                'パケージ書込み
                If WriteAddressDataByPackageVLAN(abbrList, pgrList, bolTSIIsDelAndAdd) = False Then Return False

            Else

                ' Smime削除処理
                If DeleteAbbrSmimeVLAN(delSList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If
                If DeleteProgramKeyVLAN(deletePgrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                'グループあて先削除
                If DeleteGroupAbbrVLAN(deleteGrpAbbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If

                'あて先削除
                If DeleteAbbrVLAN(deleteAbbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If

                'あて先
                If RegistAbbrVLAN(abbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                'グループあて先
                If RegistGroupAbbrVLAN(grpAbbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.REGIST_GROUPABBR
                    Return False
                End If
                'PK
                If RegistProgramKeyVLAN(pgrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                'PK Smime

                If WriteAbbrSmimeVLAN(addSList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If

            '20100809
            If isModifiedProgramPageNameVLAN() Then
                If WriteProgramPageNameVLAN(bolTSIIsDelAndAdd) = False Then
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If

            Return True
        End Function


        ''' <summary>
        ''' Same steps as WriteAddressDataVLAN but with the delete-and-add flag True, for use when
        ''' no device lock was taken. WriteAddressData_ActiveJobChk calls it before its own writes.
        ''' </summary>
        Protected Function WriteAddressData_ActiveJobChkVLAN() As Boolean
            Dim bolTSIIsDelAndAdd As Boolean = True

            If m_targetDevice.DeviceDataVLAN.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02VLAN.Address.AbbrConfiguration) = False AndAlso Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            If m_targetDevice.DeviceDataVLAN.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02VLAN.Address.GroupAbbrConfiguration) = False AndAlso Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            If m_targetDevice.DeviceDataVLAN.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyConfiguration) = False AndAlso Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            Dim abbrList As CAbbrCollection
            Dim grpAbbrList As CGroupAbbrCollection
            Dim pgrList As CProgramKeyCollection
            Dim addSList As Address.Parameter.CSMimeSettingList = Nothing

            Dim deleteAbbrList As CAbbrCollection
            Dim deleteGrpAbbrList As CGroupAbbrCollection
            Dim deletePgrList As CProgramKeyCollection
            Dim delSList As Address.Parameter.CSMimeSettingList = Nothing

            abbrList = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice, True)
            grpAbbrList = CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice, True)
            pgrList = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice, True)

            getSetSmimeList(abbrList, pgrList, addSList, delSList, True)

            ' 削除対象リスト作成
            deleteAbbrList = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice, True)
            deleteGrpAbbrList = CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice, True)
            deletePgrList = CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice, True)

            Dim nFileWriteCount As Integer = FileWriteCount '' 20100802
            'インストール、未インストール時でデータ数の基準を変更する
            '件数の多いものを判断材料に加える
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True AndAlso _
                nFileWriteCount <> -1 AndAlso _
                (deleteAbbrList.Count > nFileWriteCount OrElse _
                deleteGrpAbbrList.Count > nFileWriteCount OrElse _
                deletePgrList.Count > nFileWriteCount OrElse _
                abbrList.Count > nFileWriteCount OrElse _
                grpAbbrList.Count > nFileWriteCount OrElse _
                pgrList.Count > nFileWriteCount) Then

                'パケージ書込み
                If WriteAddressDataByPackageVLAN(abbrList, pgrList, bolTSIIsDelAndAdd) = False Then Return False

            Else

                ' Smime削除処理
                If DeleteAbbrSmimeVLAN(delSList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If
                If DeleteProgramKeyVLAN(deletePgrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                'グループあて先削除
                If DeleteGroupAbbrVLAN(deleteGrpAbbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If

                'あて先削除
                If DeleteAbbrVLAN(deleteAbbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If

                'あて先
                If RegistAbbrVLAN(abbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                'グループあて先
                If RegistGroupAbbrVLAN(grpAbbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.REGIST_GROUPABBR
                    Return False
                End If
                'PK
                If RegistProgramKeyVLAN(pgrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                'PK Smime

                If WriteAbbrSmimeVLAN(addSList, bolTSIIsDelAndAdd) = False Then ' 20100329追加
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If

            '20100809
            If isModifiedProgramPageNameVLAN() Then
                If WriteProgramPageNameVLAN(bolTSIIsDelAndAdd) = False Then
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If

            Return True
        End Function


        ''' <summary>
        ''' Compares the edited and B02 scan subject, content, suffix and prefix lists and returns
        ''' True at the first difference. Both the lock decision and WriteAddressData's scan write
        ''' use it.
        ''' </summary>
        Private Function CheckScanSettingModified() As Boolean


            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList) = False Then
                Return True
            End If

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList) = False Then
                Return True
            End If


            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList) = False Then
                Return True
            End If


            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList) = False Then
                Return True
            End If
            Return False

        End Function

        ''' <summary>
        ''' Address writer used without a device lock. It makes the same checks and builds the same
        ''' lists as WriteAddressData, but with the delete-and-add flag True, and it has no
        ''' public-box creation and no TSI, fax or scan writes.
        ''' </summary>
        Protected Function WriteAddressData_ActiveJobChk() As Boolean
            Dim bolTSIIsDelAndAdd As Boolean = True
            'GETで取得したAuth情報をセットする
            If GetAddressData() = False Then
                Return False
            End If

            If m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) = False AndAlso Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            If m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) = False AndAlso Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            If m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) = False AndAlso Not IsModedOperation Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            If m_targetDevice.IsVLANEnable Then
                If WriteAddressData_ActiveJobChkVLAN() = False Then
                    Return False
                End If
            End If

            Dim abbrList As CAbbrCollection
            Dim grpAbbrList As CGroupAbbrCollection
            Dim pgrList As CProgramKeyCollection
            Dim addSList As Address.Parameter.CSMimeSettingList = Nothing

            Dim deleteAbbrList As CAbbrCollection
            Dim deleteGrpAbbrList As CGroupAbbrCollection
            Dim deletePgrList As CProgramKeyCollection
            Dim delSList As Address.Parameter.CSMimeSettingList = Nothing

            ' The non-VLAN lists are built only after the VLAN write has succeeded.
            abbrList = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice, False)
            grpAbbrList = CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice, False)
            pgrList = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice, False)

            getSetSmimeList(abbrList, pgrList, addSList, delSList, False)

            Dim pubBoxKeyList As New Hashtable
            Dim pubPgrBoxKeyList As New Hashtable
            CAddressDataUtility.CreateCreatePublicBoxList(abbrList, pubBoxKeyList)
            CAddressDataUtility.CreateCreatePublicBoxList(pgrList, pubPgrBoxKeyList)

            ' 削除対象リスト作成
            deleteAbbrList = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice, False)
            deleteGrpAbbrList = CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice, False)
            deletePgrList = CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice, False)

            Dim nFileWriteCount As Integer = FileWriteCount '' 20100802
            'インストール、未インストール時でデータ数の基準を変更する
            '件数の多いものを判断材料に加える
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True AndAlso _
                nFileWriteCount <> -1 AndAlso _
                (deleteAbbrList.Count > nFileWriteCount OrElse _
                deleteGrpAbbrList.Count > nFileWriteCount OrElse _
                deletePgrList.Count > nFileWriteCount OrElse _
                abbrList.Count > nFileWriteCount OrElse _
                grpAbbrList.Count > nFileWriteCount OrElse _
                pgrList.Count > nFileWriteCount) Then

                'パケージ書込み
                If WriteAddressDataByPackage(abbrList, pgrList, bolTSIIsDelAndAdd) = False Then Return False

            Else

                ' Smime削除処理
                If DeleteAbbrSmime(delSList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If
                If DeleteProgramKey(deletePgrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                'グループあて先削除
                If DeleteGroupAbbr(deleteGrpAbbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If

                'あて先削除
                If DeleteAbbr(deleteAbbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If

                'あて先
                If RegistAbbr(abbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                'グループあて先
                If RegistGroupAbbr(grpAbbrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_GROUPABBR
                    Return False
                End If
                'PK
                If RegistProgramKey(pgrList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                'PK Smime

                If WriteAbbrSmime(addSList, bolTSIIsDelAndAdd) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If


            '20100809
            If isModifiedProgramPageName() Then
                If WriteProgramPageName(bolTSIIsDelAndAdd) = False Then
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' Writes each created public box's ID into the address entry it was made for. linkList
        ''' maps an index in boxList to an AbbrNo. For example, the pair 0 → "12" copies
        ''' boxList.Item(0).BoxID into the entry whose AbbrNo is "12". Nothing happens when the box
        ''' list is missing or empty.
        ''' </summary>
        Private Sub updateBoxId(list As CAbbrCollection, boxList As CUserBoxList, linkList As Hashtable)
            Dim existKeyList As New Hashtable
            If boxList Is Nothing OrElse boxList.Count = 0 Then
                Return
            End If
            Dim boxInfo As CBoxInfo
            Dim updateBoxKey As String
            For Each k As Integer In linkList.Keys
                boxInfo = boxList.Item(k)
                updateBoxKey = Convert.ToString(linkList.Item(k))
                list.ItemByAbbrNo(updateBoxKey).SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
            Next k


        End Sub

        ''' <summary>
        ''' Program-key form of the same step, matching on KeyNo instead of AbbrNo.
        ''' </summary>
        Private Sub updateBoxId(list As CProgramKeyCollection, boxList As CUserBoxList, linkList As Hashtable)
            Dim existKeyList As New Hashtable
            If boxList Is Nothing OrElse boxList.Count = 0 Then
                Return
            End If
            Dim boxInfo As CBoxInfo
            Dim updateBoxKey As String
            For Each k As Integer In linkList.Keys
                boxInfo = boxList.Item(k)
                updateBoxKey = Convert.ToString(linkList.Item(k))
                list.ItemByKeyNo(updateBoxKey).SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
            Next k
        End Sub

        ''' <summary>
        ''' スマイム処理
        ''' </summary>
        ''' <param name="abbrList">書き込みAbbrList</param>
        ''' <param name="pgrList">書き込みProgramKeyList</param>
        ''' <param name="addList">Add対象</param>
        ''' <param name="delList">Delete対象</param>
        ''' <remarks></remarks>
        Private Sub getSetSmimeList(abbrList As CAbbrCollection, pgrList As CProgramKeyCollection, ByRef addList As Address.Parameter.CSMimeSettingList, ByRef delList As Address.Parameter.CSMimeSettingList, Optional isVLAN As Boolean = False)
            ' Builds the S/MIME add and delete lists by comparing each entry to be written with
            ' its B02 counterpart. An entry whose SmimeData is "Exist" goes into the add list when
            ' its setting differs from the device's. An entry without S/MIME whose device copy has
            ' it puts the device's setting into the delete list. Matching entries go into neither
            ' list.
            Dim adlist As New Address.Parameter.CSMimeSettingList
            Dim delelist As New Address.Parameter.CSMimeSettingList

            Dim info As CAddressInfo

            Dim i As Integer
            'Smime処理を行う
            If isVLAN = True Then
                ' VLAN entries are found in B02VLAN by number, with ItemByAbbrNo and ItemByKeyNo.
                For i = 0 To abbrList.Count - 1
                    info = m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.ItemByAbbrNo(abbrList.Item(i).AbbrNo).SendConfiguration.AddressInfo
                    If abbrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                        If info.SmimeSetting.Equals(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                            adlist.Add(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                        End If
                    Else
                        If info.SmimeData = "Exist" Then
                            delelist.Add(info.SmimeSetting)
                        End If
                    End If
                    info = Nothing
                Next

                For i = 0 To pgrList.Count - 1
                    info = m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection.ItemByKeyNo(pgrList.Item(i).KeyNo).SendConfiguration.AddressInfo
                    If pgrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                        If info.SmimeSetting.Equals(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                            adlist.Add(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                        End If
                    Else
                        If info.SmimeData = "Exist" Then
                            delelist.Add(info.SmimeSetting)
                        End If
                    End If
                    info = Nothing
                Next

            Else
                For i = 0 To abbrList.Count - 1
                    ' Non-VLAN entries are found by position: AbbrNo "12" is read as Item(11), so
                    ' B02 has to hold the entries in number order starting at 1. Program keys are
                    ' found the same way by KeyNo.
                    info = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList.Item(i).AbbrNo) - 1).SendConfiguration.AddressInfo
                    If abbrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                        If info.SmimeSetting.Equals(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                            adlist.Add(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                        End If
                    Else
                        If info.SmimeData = "Exist" Then
                            delelist.Add(info.SmimeSetting)
                        End If
                    End If
                    info = Nothing
                Next

                For i = 0 To pgrList.Count - 1
                    info = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(CInt(pgrList.Item(i).KeyNo) - 1).SendConfiguration.AddressInfo
                    If pgrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                        If info.SmimeSetting.Equals(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                            adlist.Add(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                        End If
                    Else
                        If info.SmimeData = "Exist" Then
                            delelist.Add(info.SmimeSetting)
                        End If
                    End If
                    info = Nothing
                Next
            End If 'If isVLAN = True Then

            ' The ByRef outputs are assigned only at the end, replacing whatever the caller passed
            ' in.
            addList = adlist
            delList = delelist
        End Sub

        '>>20101002 具体的な処理に合わせるために追加 start
        ''' <summary>
        ''' スマイム処理
        ''' </summary>
        ''' <param name="abbrList">書き込みAbbrList</param>
        ''' <param name="addList">Add対象</param>
        ''' <param name="delList">Delete対象</param>
        ''' <remarks></remarks>
        Private Sub getSetAbbrSmimeListForPackage(abbrList As CAbbrCollection, ByRef addList As Address.Parameter.CSMimeSettingList, ByRef delList As Address.Parameter.CSMimeSettingList)
            ' Abbr-only form of the non-VLAN S/MIME comparison. The package writer uses it because
            ' it queues Abbr and program-key S/MIME separately.
            Dim adlist As New Address.Parameter.CSMimeSettingList
            Dim delelist As New Address.Parameter.CSMimeSettingList

            Dim info As CAddressInfo
            Dim i As Integer
            'Smime処理を行う

            Dim nAbbrNo As Integer
            For i = 0 To abbrList.Count - 1
                nAbbrNo = CInt(abbrList.Item(i).AbbrNo) - 1
                info = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(nAbbrNo).SendConfiguration.AddressInfo
                If abbrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If info.SmimeSetting.Equals(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                        adlist.Add(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If info.SmimeData = "Exist" Then
                        delelist.Add(info.SmimeSetting)
                    End If
                End If
                info = Nothing
            Next

            addList = adlist
            delList = delelist
        End Sub

        Private Sub getSetProgramSmimeListForPackage(pgrList As CProgramKeyCollection, ByRef addList As Address.Parameter.CSMimeSettingList, ByRef delList As Address.Parameter.CSMimeSettingList)
            ' Program-key form of the same comparison, finding B02 entries by position from KeyNo.
            Dim adlist As New Address.Parameter.CSMimeSettingList
            Dim delelist As New Address.Parameter.CSMimeSettingList

            Dim info As CAddressInfo
            'Smime処理を行う
            Dim i As Integer
            Dim nProgramKey As Integer
            For i = 0 To pgrList.Count - 1
                nProgramKey = CInt(pgrList.Item(i).KeyNo) - 1
                info = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(nProgramKey).SendConfiguration.AddressInfo
                If pgrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If info.SmimeSetting.Equals(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                        adlist.Add(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If info.SmimeData = "Exist" Then
                        delelist.Add(info.SmimeSetting)
                    End If
                End If
                info = Nothing
            Next

            addList = adlist
            delList = delelist
        End Sub
        '<<20101002 具体的な処理に合わせるために追加 end
        ''' <summary>
        ''' スマイム Delete処理
        ''' </summary>
        ''' <param name="abbrList">書き込みAbbrList</param>
        ''' <param name="pgrList">書き込みProgramKeyList</param>
        ''' <param name="delList">Delete対象</param>
        ''' <remarks></remarks>
        Private Sub getDeleteSmimeList(abbrList As CAbbrCollection, pgrList As CProgramKeyCollection, ByRef delList As Address.Parameter.CSMimeSettingList)
        End Sub

        ' 2011-09-09
        'CreateUserBoxAPが失敗した場合に対象をPublicに変更する
        Public Function ChangeBoxTypeToPublic(oUserBoxList As CUserBoxList) As Boolean
            ' Changes the owner of every Private box in the list to Public, one request per box,
            ' and stops at the first reply that is not an acknowledgement. Returns True when every
            ' request was acknowledged or when no box was Private.
            Dim sReceive As String
            Dim sCmd As String
            Dim nTimeOut As Integer = 0
            Dim nSleep As Integer = 1000

            Dim myBoxInfo As CBoxInfo
            Dim bRet As Boolean = True

            ' The status text is the resource message, the total and a slash, then the position,
            ' then a slash and the total again. For the third of five boxes the tail reads
            ' "5/3/5".
            Dim sMsg As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerMsg") + _
                                 CStr(oUserBoxList.Count) + "/"
            Dim sMsg1 As String = "/" + CStr(oUserBoxList.Count)

            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    myBoxInfo = oUserBoxList.Item(i)
                    If myBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        RaiseEvent NextDevice(sMsg + CStr(i + 1) + sMsg1)

                        Dim serverNO As String
                        '20140226 start
                        '   Private Boxの時は空文字ではなく、１を入力
                        serverNO = "1"
                        '20140226 end
                        sCmd = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                        "<LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName>" + _
                        "<ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo>" + _
                        "<BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, _
                        serverNO, myBoxInfo.BoxID)

                        ' The four placeholders take the auth key, the lock key, serverNO (placed
                        ' in TrackID) and the box ID. Both the request and the reply are written
                        ' to the XML log.
                        Me.myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", sCmd)
                        ' nTimeOut 0 and nSleep 1000 are passed unchanged to the request helper.
                        sReceive = m_Req.Request("AppReqChangeUserBoxOwner", nTimeOut, nSleep, sCmd)
                        Me.myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", sReceive)

                        m_Response = sReceive

                        ' A reply that is not an acknowledgement stores its fault, which
                        ' LastSdkErrorInfo and LastOpenAPIErrorDetail then report, and ends the
                        ' loop.
                        If CMessageUtility.IsAck(sReceive, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(sReceive, m_MessageNamespace)
                            bRet = False

                            log("ChangeBoxTypeToPublic", False, myBoxInfo.BoxID, "Public")
                            Exit For
                        Else
                            log("ChangeBoxTypeToPublic", True, myBoxInfo.BoxID, "Public")
                        End If
                    End If
                Next
            Catch ex As Exception
                ' An exception also returns False and is logged with the word Exception in place
                ' of a box ID.
                bRet = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return bRet
        End Function

        ''' <summary>
        ''' Passes status text from the base class on to NextDevice. WriteDeviceInfo attaches this
        ''' handler to NowExcutingStatus.
        ''' </summary>
        Public Sub OnNextDevice(sStatus As String)

            RaiseEvent NextDevice(sStatus)

        End Sub


        ''' <summary>
        ''' Handles the two kinds of report the device sends during a package write. Result reports
        ''' fold each item's outcome into m_PackageWriteResult and the executed counts, and the
        ''' report with the last FileID ends the wait. Status reports show the name of the entry
        ''' being processed and restart the idle countdown. Every exception is swallowed, so a
        ''' malformed report ends only this call.
        ''' </summary>
        Private Sub DevRptCallBack(sender As Object, e As DevReqCallbackArg)
            Dim bolresult As Boolean = True
            Dim RptSetPackageDataResult As New CDevRptSetPackageDataResult
            Dim RptSetPackageDataStatus As New CDevRptSetPackageDataStatus
            Dim nSetErrorCount As Integer

            Dim bSetPackageResult As Boolean = False

            Try
                'センサからの通知（デバイスアラート)の場合
                If (e.DeviceInfo.IPAddress.Equals(CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress))) Then

                    ' Reports from any address other than the target host are ignored.
                    If e.OpenAPIMsgName.Equals("DevRptSetPackageDataResult") Then
                        RptSetPackageDataResult = CMessageUtility.SetDevRptSetPackageDataResult(e.OpenAPIMessage.OuterXml, m_MessageNamespace)

                        ' The final report sets the overall result: success keeps the AND of the
                        ' earlier results, failure forces False. Either way, m_ReceivedRptCallback
                        ' ends the wait loop.
                        If RptSetPackageDataResult.FileID = FILEID_LAST Then
                            'FileID=999のときは、最後のデータ転送が完了したことを示す

                            If RptSetPackageDataResult.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                                'すべて成功
                                m_PackageWriteResult = m_PackageWriteResult And bolresult
                            Else
                                'パラメータチェックAPI(242302)、パッケージ書き込みAPI(234302)、パッケージ書き込みAPI(238302)失敗
                                m_PackageWriteResult = False
                            End If
                            m_ReceivedRptCallback = True
                        Else
                            If RptSetPackageDataResult.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                                'DevRptSetPackageDataResultの結果 (成功)
                                bSetPackageResult = True
                            Else
                                'DevRptSetPackageDataResultの結果 (失敗)
                                bSetPackageResult = False
                            End If
                            ' Each intermediate result is ANDed in, so one failed item makes the
                            ' whole package False even if the final report says success.
                            m_PackageWriteResult = m_PackageWriteResult And bSetPackageResult
                            'KnyData属性ごとの処理
                            Select Case RptSetPackageDataResult.RequestItem
                                Case CDevRptSetPackageDataResult.RequestItemEnum.Abbr

                                    log("SetPackageDataResult", bSetPackageResult, CSdkSequence.GetMessageResource("Abbr"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("Abbr")))

                                    ' For addresses, an error that
                                    ' SetWriteFailedStatusForAbbrForPackage can match to an entry
                                    ' is marked on that entry in DeviceData and not counted; the
                                    ' other errors are logged. Example: 40 targets and 3 errors,
                                    ' one of them marked, give 40 − 2 = 38 executed. Execute later
                                    ' copies the marked entries into B02.
                                    If RptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        nSetErrorCount = 0
                                    Else
                                        nSetErrorCount = RptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each SetErrorInfo As CSetErrorInfo In RptSetPackageDataResult.ResultInfo.SetErrorList
                                            ' Boxが作成できない場合のAbbrの書き込み失敗ステータス更新
                                            If CMessageUtility.SetWriteFailedStatusForAbbrForPackage(m_targetDevice.DeviceData.Address.AbbrCollection, SetErrorInfo) = True Then
                                                nSetErrorCount = nSetErrorCount - 1
                                            Else
                                                rptlog(String.Format(CSdkSequence.GetMessageResource("RegistAbbr") + "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)
                                            End If
                                        Next
                                    End If

                                    m_nAbbrExecutedCount = m_nAbbrTargetCount - nSetErrorCount

                                ' For S/MIME and auth-data items the errors are only logged; no
                                ' executed count changes.
                                Case CDevRptSetPackageDataResult.RequestItemEnum.AbbrSmime
                                    log("SetPackageDataResult", bSetPackageResult, CSdkSequence.GetMessageResource("AbbrSmime"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("AbbrSmime")))

                                    If RptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        nSetErrorCount = 0
                                    Else
                                        nSetErrorCount = RptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each SetErrorInfo As CSetErrorInfo In RptSetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("WriteAbbrSmime") + "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)

                                        Next
                                    End If

                                Case CDevRptSetPackageDataResult.RequestItemEnum.BiometricAuthData
                                    log("SetPackageDataResult", bSetPackageResult, CSdkSequence.GetMessageResource("UserAuthData"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserAuthData")))

                                    If RptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        nSetErrorCount = 0
                                    Else
                                        nSetErrorCount = RptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each SetErrorInfo As CSetErrorInfo In RptSetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("SetUserAuthData") + "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)

                                        Next
                                    End If

                                Case CDevRptSetPackageDataResult.RequestItemEnum.CardAuthData
                                    log("SetPackageDataResult", bSetPackageResult, CSdkSequence.GetMessageResource("UserAuthData"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserAuthData")))

                                    If RptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        nSetErrorCount = 0
                                    Else
                                        nSetErrorCount = RptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each SetErrorInfo As CSetErrorInfo In RptSetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("SetUserAuthData") + "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)


                                        Next
                                    End If

                                Case CDevRptSetPackageDataResult.RequestItemEnum.GroupAbbr
                                    log("SetPackageDataResult", bSetPackageResult, CSdkSequence.GetMessageResource("GroupAbbr"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("GroupAbbr")))

                                    If RptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        nSetErrorCount = 0
                                    Else
                                        nSetErrorCount = RptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each SetErrorInfo As CSetErrorInfo In RptSetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("RegistGroupAbbr") + "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)

                                        Next
                                    End If

                                    ' Executed groups are the target count minus the reported
                                    ' errors, as for program keys, tracks and users below.
                                    m_nGroupAbbrExecutedCount = m_nGroupAbbrTargetCount - nSetErrorCount

                                Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramKey
                                    log("SetPackageDataResult", bSetPackageResult, CSdkSequence.GetMessageResource("ProgramKey"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("ProgramKey")))

                                    If RptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        nSetErrorCount = 0
                                    Else
                                        nSetErrorCount = RptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each SetErrorInfo As CSetErrorInfo In RptSetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("RegistProgramKey") + "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)

                                        Next
                                    End If

                                    m_nProgramKeyExecutedCount = m_nProgramKeyTargetCount - nSetErrorCount

                                Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramSmime
                                    log("SetPackageDataResult", bSetPackageResult, CSdkSequence.GetMessageResource("ProgramKeySmime"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("ProgramKeySmime")))

                                    If RptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        nSetErrorCount = 0
                                    Else
                                        nSetErrorCount = RptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each SetErrorInfo As CSetErrorInfo In RptSetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("WriteProgramKeySmime") + "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)

                                        Next
                                    End If

                                Case CDevRptSetPackageDataResult.RequestItemEnum.Track
                                    log("SetPackageDataResult", bSetPackageResult, CSdkSequence.GetMessageResource("TrackSetting"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("TrackSetting")))

                                    If RptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        nSetErrorCount = 0
                                    Else
                                        nSetErrorCount = RptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each SetErrorInfo As CSetErrorInfo In RptSetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("RegistTrackSetting") + "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)

                                        Next
                                    End If

                                    m_nTrackExecutedCount = m_nTrackTargetCount - nSetErrorCount

                                Case CDevRptSetPackageDataResult.RequestItemEnum.UserAuth
                                    log("SetPackageDataResult", bSetPackageResult, CSdkSequence.GetMessageResource("UserSetting"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserSetting")))

                                    If RptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        nSetErrorCount = 0
                                    Else
                                        nSetErrorCount = RptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each SetErrorInfo As CSetErrorInfo In RptSetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("RegistUserAuthSetting") + "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)

                                        Next
                                    End If

                                    m_nUserExecutedCount = m_nUserTargetCount - nSetErrorCount

                                Case CDevRptSetPackageDataResult.RequestItemEnum.Photo
                                    log("SetPackageDataResult", bSetPackageResult, CSdkSequence.GetMessageResource("Photo"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("Photo")))

                                    If RptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        nSetErrorCount = 0
                                    Else
                                        nSetErrorCount = RptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each SetErrorInfo As CSetErrorInfo In RptSetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("RegistAbbr") + "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)

                                        Next
                                    End If

                                    m_nAbbrTargetCount = m_nAbbrTargetCount - nSetErrorCount

                                Case CDevRptSetPackageDataResult.RequestItemEnum.UserBox
                                    log("SetPackageDataResult", bSetPackageResult, CSdkSequence.GetMessageResource("UserBox"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserBox")))

                                    If RptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        nSetErrorCount = 0
                                    Else
                                        nSetErrorCount = RptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                        For Each SetErrorInfo As CSetErrorInfo In RptSetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("CreatePrivateBox") + "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)

                                        Next
                                    End If

                                    m_nAbbrTargetCount = m_nAbbrTargetCount - nSetErrorCount


                            End Select
                        End If
                    End If

                    ' Status reports carry the FileID of the queued request and the ID of the
                    ' current entry. Every status report resets the countdown to 50, allowing
                    ' another 50 polls of 3 seconds (150 seconds) before the writer gives up.
                    If e.OpenAPIMsgName.Equals("DevRptSetPackageDataStatus") Then
                        Dim strMessage As String

                        ' A failed lookup, such as an entry ID missing from the table, is ignored,
                        ' and the countdown below is still reset.
                        Try
                            RptSetPackageDataStatus = CMessageUtility.SetDevRptSetPackageDataStatus(e.OpenAPIMessage.OuterXml, m_MessageNamespace)

                            ' m_HashTableFileID maps each FileID to a table with one message key,
                            ' and that key's value maps entry IDs to display text. The first key
                            ' found chooses the status message. For example, a FileID queued by a
                            ' track deletion shows DeleteTrackStatusMsg filled with that track's
                            ' text.
                            If RptSetPackageDataStatus IsNot Nothing AndAlso m_HashTableFileID.ContainsKey(RptSetPackageDataStatus.FileID) Then
                                Dim fileIdTable As Hashtable
                                fileIdTable = CType(m_HashTableFileID.Item(RptSetPackageDataStatus.FileID), Hashtable)

                                If fileIdTable.ContainsKey("DeleteTrackMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("DeleteTrackStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("DeleteTrackMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                ElseIf fileIdTable.ContainsKey("SetTrackSettingAppendMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("SetTrackStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("SetTrackSettingAppendMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                ElseIf fileIdTable.ContainsKey("DeleteUserAuthSettingMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("DeleteUserStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("DeleteUserAuthSettingMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                ElseIf fileIdTable.ContainsKey("RegistUserAuthSettingMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("SetUserStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("RegistUserAuthSettingMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                ElseIf fileIdTable.ContainsKey("CreateUserBoxMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("CreateUserBoxStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("CreateUserBoxMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                ElseIf fileIdTable.ContainsKey("SetUserAuthDataMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("SetUserAuthDataStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("SetUserAuthDataMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                ElseIf fileIdTable.ContainsKey("DeleteUserAuthDataMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("DeleteUserAuthDataStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("DeleteUserAuthDataMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                ElseIf fileIdTable.ContainsKey("SetSMimeMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("SetSMimeStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("SetSMimeMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                ElseIf fileIdTable.ContainsKey("DeleteSMimeMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("DeleteSMimeStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("DeleteSMimeMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                ElseIf fileIdTable.ContainsKey("SetPhotoDataMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("SetPhotoDataStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("SetPhotoDataMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                ElseIf fileIdTable.ContainsKey("SetAbbrMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("SetAbbrStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("SetAbbrMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                ElseIf fileIdTable.ContainsKey("DeleteAbbrMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("DeleteAbbrStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("DeleteAbbrMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                ElseIf fileIdTable.ContainsKey("SetGroupAbbrMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("SetGroupAbbrStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("SetGroupAbbrMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                ElseIf fileIdTable.ContainsKey("DeleteGroupAbbrMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("DeleteGroupAbbrStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("DeleteGroupAbbrMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                ElseIf fileIdTable.ContainsKey("DeleteProgramKeyMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("DeleteProgramKeyStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("DeleteProgramKeyMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                ElseIf fileIdTable.ContainsKey("SetProgramKeyMsg") Then
                                    With fileIdTable
                                        strMessage = CSdkSequence.GetMessageResource("SetProgramKeyStatusMsg")
                                        RaiseEvent NextDevice(String.Format(strMessage, CType(.Item("SetProgramKeyMsg"), Hashtable).Item(RptSetPackageDataStatus.CurrentID).ToString))
                                    End With

                                End If

                            End If

                        Catch ex As Exception
                            'メッセージの内容：エラーにならない
                        End Try
                        'タイムアウト間隔を切り替え
                        m_CountDownValue = Convert.ToInt32(50.0)
                    End If
                End If

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Builds and starts one package holding the non-VLAN address changes, then waits for the
        ''' device's reports. WriteStartByPackage starts processing, and DevRptCallBack updates
        ''' m_PackageWriteResult while this method polls. The callbacks are removed in Finally
        ''' however the method exits.
        ''' </summary>
        Protected Function WriteAddressDataByPackage(oRegistAbbrList As CAbbrCollection, oRegistProgramList As CProgramKeyCollection, ByVal bActiveJobChk As Boolean) As Boolean

            Dim Device As DeviceNetDescription = Nothing

            Try

                'HashTableを初期化
                m_HashTableFileID = New Hashtable()

                Dim addSList As Address.Parameter.CSMimeSettingList = Nothing
                Dim addSListPK As Address.Parameter.CSMimeSettingList = Nothing
                Dim delSList As Address.Parameter.CSMimeSettingList = Nothing
                Dim delSListPK As Address.Parameter.CSMimeSettingList = Nothing

                ' The package needs Abbr and program-key S/MIME in separate lists.
                getSetAbbrSmimeListForPackage(oRegistAbbrList, addSList, delSList)
                getSetProgramSmimeListForPackage(oRegistProgramList, addSListPK, delSListPK)

                'バージョンに応じて本体への書き込み可否を更新する
                updateForVersion()

                'タイムアウト間隔を切り替え
                m_FileID = 0

                ' Reports are registered for the target's IP address, and DevRptCallBack checks
                ' the same host address again.
                Device = New DeviceNetDescription
                Device.IPAddress = CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress)

                '前回ロード時の残データを消す
                m_ReceivedRptCallback = False
                'DevRequest Manager設定
                m_DevReqManager = DevReqManagerFactory.CreateInstance()
                'コールバック・タイムアウト設定
                m_DevReqManager.SetCallBackTimeout(600000)
                ' The callback port follows the request channel: the SSL port when requests use
                ' SSL, the plain port otherwise.
                If m_Req.UseSSL = True Then
                    m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = m_CallBackPortSsl
                Else
                    m_DevReqManager.IsSSL = False

                    m_CurrentCallbackPort = m_CallBackPort
                End If
                ' The certificate file path is built under the local application data folder.
                Dim str As String = System.IO.Path.DirectorySeparatorChar & "DRADEVIO" & System.IO.Path.DirectorySeparatorChar & "PSDA"
                Dim str1 As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                str1 = str1 & str
                m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", str1)
                'デバイスからの通知イベントに関するコールバック関数登録
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf DevRptCallBack), Device, m_CurrentCallbackPort)
                ' Both report types go to the same handler and are registered before any package
                ' step is queued.
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf DevRptCallBack), Device, m_CurrentCallbackPort)
                ' Queue order: program-key and Abbr S/MIME deletions; program-key, group and Abbr
                ' deletions; Abbr, group and program-key registrations; then Abbr and program-key
                ' S/MIME additions.
                If DeleteProgramKeySmimeByPackage(delSListPK, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If
                If DeleteAbbrSmimeByPackage(delSList, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If
                ' 1or「2.00」solo対応2 ->
                If DeleteProgramKeyByPackage(m_nProgramKeyExecutedCount, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                'グループあて先削除
                If DeleteGroupAbbrByPackage(m_nGroupAbbrExecutedCount, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If

                'あて先削除
                If DeleteAbbrByPackage(m_nAbbrExecutedCount, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If
                'あて先登録
                If WriteAbbrByPackage(m_nAbbrExecutedCount, oRegistAbbrList, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                'グループあて先処理
                If WriteGroupAbbrByPackage(bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_GROUPABBR
                    Return False
                End If

                'PK処理
                If WriteProgramKeyByPackage(oRegistProgramList, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                'PK Smime
                If WriteAbbrSmimeByPackage(addSList, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
                'PK Smime
                If WriteProgramKeySmimeByPackage(addSListPK, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                ' The result starts True here; afterwards only the reports or the timeout can
                ' lower it.
                m_PackageWriteResult = True

                'ここでType1のStart
                WriteStartByPackage(bActiveJobChk)

                'コールバック通知待ち
                Dim CallBackTimeOut As Integer

                ' The loop allows at most 7200 polls of 3 seconds (6 hours), but the countdown of
                ' 50 ends it after 150 seconds without a status report. Each poll also raises the
                ' current progress value again.
                CallBackTimeOut = 7200
                'タイムアウト間隔を切り替え
                m_CountDownValue = Convert.ToInt32(50.0)
                Dim ii As Integer
                For ii = 1 To CallBackTimeOut
                    If m_ReceivedRptCallback Then Exit For
                    RaiseProgressEvent(m_ProgressValue)
                    Me.m_CountDownValue -= 1
                    If m_CountDownValue <= 0 Then
                        m_PackageWriteResult = False
                        Exit For
                    End If
                    Threading.Thread.Sleep(3000)
                Next
                ' A failed item, a failed final report or a timeout all show up in this returned
                ' value.
                Return m_PackageWriteResult

            Catch ex As Exception
                ' Exceptions return False; Finally still removes both callbacks and drops the
                ' manager.
                Return False
            Finally
                Try
                    ' Each removal is wrapped in its own Try, so a failure here cannot replace the
                    ' method's return value.
                    If m_DevReqManager IsNot Nothing Then
                        Try
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", Device, m_CurrentCallbackPort)
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", Device, m_CurrentCallbackPort)
                        Catch ex As Exception

                        End Try

                    End If
                Catch ex As Exception

                End Try
                m_DevReqManager = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Adjusts the edited address data for the device before packaging. Each Abbr is converted
        ''' for m_OapVersion and fax addresses are collected by number; groups are converted against
        ''' the Abbrs and fax groups are collected; program keys are converted using both fax-number
        ''' lists.
        ''' </summary>
        Private Sub updateForVersion()
            Dim bProgramSubstitute As Boolean = True
            Dim bIfax As Boolean
            ' When the device's Ifax maximum resolution is not "UltraSuperFine", the 600×600
            ' capability of every Ifax address and program key is set to "false".
            If "UltraSuperFine".Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then
                bIfax = True
            Else
                bIfax = False
            End If

            '旧式PKバージョンアップ用リストのインスタンスを生成
            Dim abbrFaxNo As New Specialized.StringCollection
            Dim groupFaxNo As New Specialized.StringCollection
            For Each data As CAbbr In m_targetDevice.DeviceData.Address.AbbrCollection
                CVersionConvertUtility.UpdateAbbr(data, m_OapVersion)
                If CVersionConvertUtility.IsFaxAddress(data) Then
                    ' Numbers are normalized through Convert.ToInt32, so "007" is stored as "7". A
                    ' non-numeric AbbrNo raises an exception.
                    abbrFaxNo.Add(System.Convert.ToInt32(data.AbbrNo).ToString())
                End If

                'PermanentSettingのifaxResolutionの値が"UltraSuperFine"ではない場合、
                'アドレス情報にIFAXの600dpiの登録が存在すれば値をクリアする
                If bIfax = False Then
                    If "Ifax".Equals(data.SendConfiguration.AddressInfo.SendMode) Then
                        data.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                    End If
                End If
            Next

            '必要に応じてグループタイプを更新する
            CVersionConvertUtility.UpdateGroup(m_targetDevice.DeviceData.Address.GroupAbbrCollection, m_targetDevice.DeviceData.Address.AbbrCollection, m_OapVersion)
            ' Groups are read only after UpdateGroup has run, so the Fax test sees the converted
            ' group type.
            For Each data As CGroupAbbr In m_targetDevice.DeviceData.Address.GroupAbbrCollection
                If data.SendGroup = "Fax" Then
                    groupFaxNo.Add(System.Convert.ToInt32(data.GroupAbbrNo).ToString())
                End If
            Next

            'PK
            For Each data As CProgramKey In m_targetDevice.DeviceData.Address.ProgramKeyCollection
                ' Program keys are converted last because the conversion needs both fax-number
                ' lists.
                CVersionConvertUtility.UpdateProgramKey(data, abbrFaxNo, groupFaxNo, m_OapVersion, bProgramSubstitute)

                'PermanentSettingのifaxResolutionの値が"UltraSuperFine"ではない場合、
                'アドレス情報にIFAXの600dpiの登録が存在すれば値をクリアする
                If bIfax = False Then
                    If "Ifax".Equals(data.SendConfiguration.AddressInfo.SendMode) Then
                        data.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Package form of the non-VLAN authentication write. It repeats the conflict checks and
        ''' writes the permanent setting and the public user directly. It queues track and user
        ''' deletions and registrations, auth data and private boxes into one package, starts it and
        ''' waits. Track and user counters and the operation level are written only after the
        ''' package completes.
        ''' </summary>
        Protected Function WriteAuthDataByPackage(ByVal bolIsBioMetric As Boolean, ByVal bolIsIcCard As Boolean) As Boolean

            Dim nTrackTimeout As Integer
            Dim nUserTimeout As Integer
            Dim Device As DeviceNetDescription = Nothing

            'AUTHユーザー
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.CompareWithout_AssignedAuthUser(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) = False Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If
            ' The simple-mode check also covers the track mode here, as in WriteAuthData; the VLAN
            ' forms test only the authentication mode.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None OrElse _
                m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then

                If m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = False Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then

            End If
            Dim userList As CUserInfoCollection = Nothing
            Dim trackList As CTrackInfoCollection = Nothing
            Dim userBoxList As CUserBoxList

            '20101210 上記設定を行わないデバイス分の対応
            'full CUserInfo 情報

            Dim BiometricRegisterList As CUserInfoCollection = Nothing
            Dim BiometricDeleteList As CUserInfoCollection = Nothing
            Dim IcCardRegisterList As CUserInfoCollection = Nothing
            Dim IcCardDeleteList As CUserInfoCollection = Nothing

            'パッケージ書き込み対象外アイテム
            Dim deleteUserList As CUserInfoCollection
            Dim deleteTrackList As CTrackInfoCollection
            Dim userBoxAppendList As CUserInfoCollection
            Try
                'タイムアウト間隔を切り替え
                m_FileID = 0

                'HashTableを初期化
                m_HashTableFileID = New Hashtable()

                Device = New DeviceNetDescription
                Device.IPAddress = CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress)

                '前回ロード時の残データを消す
                m_ReceivedRptCallback = False
                'DevRequest Manager設定
                m_DevReqManager = DevReqManagerFactory.CreateInstance()
                'コールバック・タイムアウト設定
                m_DevReqManager.SetCallBackTimeout(600000)
                If m_Req.UseSSL = True Then
                    m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = m_CallBackPortSsl
                Else
                    m_DevReqManager.IsSSL = False

                    m_CurrentCallbackPort = m_CallBackPort
                End If
                Dim str As String = System.IO.Path.DirectorySeparatorChar & "DRADEVIO" & System.IO.Path.DirectorySeparatorChar & "PSDA"
                Dim str1 As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                str1 = str1 & str
                m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", str1)
                'デバイスからの通知イベントに関するコールバック関数登録
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf DevRptCallBack), Device, m_CurrentCallbackPort)
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf DevRptCallBack), Device, m_CurrentCallbackPort)

                ' The biometric and IC-card lists are derived from this first user list before it
                ' is replaced by the list without IC-card data.
                userList = CAuthDataUtility.CreateRegistUserListForPackage(m_targetDevice, False)
                Dim publicUser As CUserInfo = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice, False)
                trackList = CAuthDataUtility.CreateRegistTrackListForPackage(m_targetDevice)
                userBoxAppendList = CAuthDataUtility.CreateAppendUserList(m_targetDevice, False)
                ' Here the biometric lists are built for any biometric device, without the Au102
                ' test of the entry-by-entry path.
                If bolIsBioMetric Then
                    BiometricRegisterList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                    BiometricDeleteList = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                End If
                If bolIsIcCard Then
                    IcCardRegisterList = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                    IcCardDeleteList = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                End If

                'RegistはTo_Device.DeiceCatalog.xmlに設定されているもの以外は書き込まない
                'プログラムキーのユーザーボックスは間違っているもの（印刷に関してUserBoxにnullで書き込む)
                userList.Clear()
                userList = CAuthDataUtility.CreateRegistUserListOmitIcCardForPackage(m_targetDevice)
                deleteUserList = CAuthDataUtility.CreateDeleteUserList(m_targetDevice, False)
                deleteTrackList = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

                '認証設定
                If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Modified Then
                    If WriteDevicePermanentSetting_Authentication() = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                ' The B02 setting is taken from the edited one before queuing, whether or not it
                ' was written.
                m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy

                If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If WritePublicUser() = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                'トラックユーザー　削除
                If DeleteTrackByPackage(deleteTrackList, nTrackTimeout, 0) = False Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If


                'トラックユーザーDELETE後　登録（登録中の更新不可を考慮)
                'Countersetは行わない
                'ClearTrackCounterは再書込み時に行うためパッケージ設定は行わない。

                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Tracks are queued after the track deletion, and users after the user
                    ' deletion below.
                    If WriteTrackByPackage(trackList, nTrackTimeout, 0) = False Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                End If

                'ユーザー 削除
                If DeleteUserByPackage(deleteUserList, nUserTimeout, 0) = False Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                'ユーザー 登録
                'ClearUserCounterは再書込み時に行うためパッケージ設定は行わない。
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    '20130610 UserAuth・Track修正登録が失敗した場合 trackIDが存在しないためにユーザー登録 Start
                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        updateLinkTrackID(userList, m_targetDevice.DeviceData.Authentication.TrackCollection)
                    End If
                    '20130610 UserAuth・Track修正登録が失敗した場合 trackIDが存在しないためにユーザー登録 End

                    If WriteUserByPackage(userList, nUserTimeout, 0) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    '認証ユーザーのデータ更新情報にユーザーNoを更新する
                    If bolIsBioMetric Then
                        CAuthDataUtility.UpdateAuthNo(userList, BiometricRegisterList)
                    End If
                    If bolIsIcCard Then
                        CAuthDataUtility.UpdateAuthNo(userList, IcCardRegisterList)
                    End If

                    '署証データ更新
                    If bolIsBioMetric Then
                        '生態データ削除
                        If DeleteUserAuthDataByPackage(BiometricDeleteList) = False Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If

                        If WriteUserAuthDataByPackage(BiometricRegisterList) = False Then   'Jobが動作中だとエラー
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                    If bolIsIcCard Then
                        'IcCardデータ削除
                        If DeleteUserAuthDataByPackage(IcCardDeleteList) = False Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If WriteUserAuthDataByPackage(IcCardRegisterList) = False Then   'Jobが動作中だとエラー
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                End If

                ' Box creation is queued under the same conditions as in WriteAuthData.
                If m_CreateUserBoxAuto AndAlso Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then ' ログイン時サーバー認証のBox作成は行わない
                    Dim newUserBoxList As New ArrayList
                    userBoxList = CAuthDataUtility.CreateRegistBoxList(userBoxAppendList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, newUserBoxList)

                    If CreateUserPrivateBoxByPackage(userBoxList, m_BoxNameToUserName) = False Then
                        LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If

                End If

                ' Starts and waits like the address package, but a timeout returns False directly
                ' and the counters are then left uncleared.
                m_PackageWriteResult = True

                'ここでType1のStart
                WriteStartByPackage(False)

                'コールバック通知待ち
                Dim CallBackTimeOut As Integer
                CallBackTimeOut = 7200
                'タイムアウト間隔を切り替え
                m_CountDownValue = Convert.ToInt32(50.0)
                Dim i As Integer
                Dim bTimeout As Boolean = False
                For i = 1 To CallBackTimeOut
                    If m_ReceivedRptCallback Then Exit For
                    RaiseProgressEvent(m_ProgressValue)
                    Me.m_CountDownValue -= 1
                    If m_CountDownValue <= 0 Then
                        bTimeout = True
                        Exit For
                    End If
                    Threading.Thread.Sleep(3000)
                Next

                If bTimeout = True Then
                    Return False
                End If

                'クリア用カウンタークリア'
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Counters are cleared only after the package has reported completion, for
                    ' tracks and users separately.
                    If ClearTrackCounter(trackList) = False Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If
                End If

                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If ClearUserCounter(userList) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If
                End If

                IsModedOperation = isModifiedOperationLevel()
                If IsModedOperation Then
                    If WriteOperationLevelSetting() = False Then
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If
                ' After the follow-up writes, the return value is the package result gathered from
                ' the reports.
                Return m_PackageWriteResult

            Finally
                userList = Nothing
                trackList = Nothing
                userBoxList = Nothing
                BiometricRegisterList = Nothing
                BiometricDeleteList = Nothing
                IcCardRegisterList = Nothing
                IcCardDeleteList = Nothing
                deleteUserList = Nothing
                deleteTrackList = Nothing
                userBoxAppendList = Nothing
                RaiseEvent NextDevice("")
                Try
                    If m_DevReqManager IsNot Nothing Then
                        Try
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", Device, m_CurrentCallbackPort)
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", Device, m_CurrentCallbackPort)
                        Catch ex As Exception

                        End Try
                    End If
                Catch ex As Exception

                End Try
                m_DevReqManager = Nothing
            End Try
        End Function

        '20110317 Addressインストール有未インストールでデータ数異なる件対応 start
        Protected Function WriteAuthDataByPackageVLAN(ByVal bolIsBioMetric As Boolean, ByVal bolIsIcCard As Boolean) As Boolean

            ' VLAN package authentication write. It has no track steps and no private boxes, and
            ' only user counters are cleared after the wait; the operation-level write still runs
            ' at the end.
            Dim nUserTimeout As Integer
            Dim Device As DeviceNetDescription = Nothing

            'AUTHユーザー
            If m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.CompareWithout_AssignedAuthUser(m_targetDevice.DeviceDataB01VLAN.Authentication.AuthSetting) = False Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If
            If m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None Then

                If m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting) = False Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            If m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then

            End If
            Dim userList As CUserInfoCollection = Nothing

            '20101210 上記設定を行わないデバイス分の対応
            'full CUserInfo 情報

            Dim BiometricRegisterList As CUserInfoCollection = Nothing
            Dim BiometricDeleteList As CUserInfoCollection = Nothing
            Dim IcCardRegisterList As CUserInfoCollection = Nothing
            Dim IcCardDeleteList As CUserInfoCollection = Nothing

            'パッケージ書き込み対象外アイテム
            Dim deleteUserList As CUserInfoCollection
            Try
                'タイムアウト間隔を切り替え
                m_FileID = 0

                'HashTableを初期化
                m_HashTableFileID = New Hashtable()

                Device = New DeviceNetDescription
                Device.IPAddress = CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress)

                '前回ロード時の残データを消す
                m_ReceivedRptCallback = False
                'DevRequest Manager設定
                m_DevReqManager = DevReqManagerFactory.CreateInstance()
                'コールバック・タイムアウト設定
                m_DevReqManager.SetCallBackTimeout(600000)
                If m_Req.UseSSL = True Then
                    m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = m_CallBackPortSsl
                Else
                    m_DevReqManager.IsSSL = False

                    m_CurrentCallbackPort = m_CallBackPort
                End If
                Dim str As String = System.IO.Path.DirectorySeparatorChar & "DRADEVIO" & System.IO.Path.DirectorySeparatorChar & "PSDA"
                Dim str1 As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                str1 = str1 & str
                m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", str1)
                'デバイスからの通知イベントに関するコールバック関数登録
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf DevRptCallBack), Device, m_CurrentCallbackPort)
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf DevRptCallBack), Device, m_CurrentCallbackPort)

                ' The VLAN package user list is built with True. Its replacement without IC-card
                ' data comes from a VLAN-specific builder.
                userList = CAuthDataUtility.CreateRegistUserListForPackage(m_targetDevice, True)

                If bolIsBioMetric Then
                    BiometricRegisterList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, userList)
                    BiometricDeleteList = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, userList)
                End If
                If bolIsIcCard Then
                    IcCardRegisterList = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, userList)
                    IcCardDeleteList = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, userList)
                End If

                'RegistはTo_Device.DeiceCatalog.xmlに設定されているもの以外は書き込まない
                'プログラムキーのユーザーボックスは間違っているもの（印刷に関してUserBoxにnullで書き込む)
                userList.Clear()
                userList = CAuthDataUtility.CreateRegistUserListOmitIcCardForPackageVLAN(m_targetDevice)
                deleteUserList = CAuthDataUtility.CreateDeleteUserList(m_targetDevice, True)

                '認証設定
                If m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.EditFlag = EEditFlag.Modified Then
                    If WriteDevicePermanentSetting_AuthenticationVLAN() = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting = m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.Copy

                If isPublicOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) Then
                    If WritePublicUserVLAN() = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                    End If
                End If


                'ユーザー 削除
                ' 1or「2.00」solo対応4 ->
                If DeleteUserByPackageVLAN(deleteUserList, nUserTimeout) = False Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
                ' 1or「2.00」solo対応4 <-
                'ユーザー 登録
                If isUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) Then

                    If WriteUserByPackageVLAN(userList, nUserTimeout) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    '認証ユーザーのデータ更新情報にユーザーNoを更新する
                    If bolIsBioMetric Then
                        CAuthDataUtility.UpdateAuthNo(userList, BiometricRegisterList)
                    End If
                    If bolIsIcCard Then
                        CAuthDataUtility.UpdateAuthNo(userList, IcCardRegisterList)
                    End If


                    '署証データ更新
                    If bolIsBioMetric Then
                        '生態データ削除
                        If DeleteUserAuthDataByPackageVLAN(BiometricDeleteList) = False Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If WriteUserAuthDataByPackageVLAN(BiometricRegisterList) = False Then   'Jobが動作中だとエラー
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If


                    End If

                    If bolIsIcCard Then
                        'IcCardデータ削除

                        If DeleteUserAuthDataByPackageVLAN(IcCardDeleteList) = False Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If WriteUserAuthDataByPackageVLAN(IcCardRegisterList) = False Then   'Jobが動作中だとエラー
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                End If

                m_PackageWriteResult = True

                'ここでType1のStart
                WriteStartByPackageVLAN(False)


                'コールバック通知待ち
                Dim CallBackTimeOut As Integer

                CallBackTimeOut = 7200
                'タイムアウト間隔を切り替え
                m_CountDownValue = Convert.ToInt32(50.0)
                Dim i As Integer
                Dim bTimeout As Boolean = False
                For i = 1 To CallBackTimeOut
                    If m_ReceivedRptCallback Then Exit For
                    RaiseProgressEvent(m_ProgressValue)
                    Me.m_CountDownValue -= 1
                    If m_CountDownValue <= 0 Then
                        bTimeout = True
                        Exit For
                    End If
                    Threading.Thread.Sleep(3000)
                Next

                If bTimeout = True Then
                    Return False
                End If

                ' User counters are cleared only after the package has completed without timing
                ' out.
                If isUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) Then
                    If ClearUserCounterVLAN(userList) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If
                End If

                ' The operation level is checked and written here too, and its outcome is stored
                ' in IsModedOperation.
                IsModedOperation = isModifiedOperationLevel()
                If IsModedOperation Then
                    If WriteOperationLevelSetting() = False Then
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If
                Return m_PackageWriteResult

            Finally
                userList = Nothing
                BiometricRegisterList = Nothing
                BiometricDeleteList = Nothing
                IcCardRegisterList = Nothing
                IcCardDeleteList = Nothing
                deleteUserList = Nothing
                RaiseEvent NextDevice("")
                Try
                    If m_DevReqManager IsNot Nothing Then
                        Try
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", Device, m_CurrentCallbackPort)
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", Device, m_CurrentCallbackPort)
                        Catch ex As Exception

                        End Try
                    End If
                Catch ex As Exception

                End Try
                m_DevReqManager = Nothing
            End Try
        End Function
        '20110317 Addressインストール有未インストールでデータ数異なる件対応 end

        Protected Function WriteAddressDataByPackageVLAN(oRegistAbbrList As CAbbrCollection, oRegistProgramList As CProgramKeyCollection, ByVal bActiveJobChk As Boolean) As Boolean

            ' VLAN form of the address package write. It uses the VLAN S/MIME lists, the VLAN
            ' version update and the VLAN queue calls, in the same order as the non-VLAN form.
            Dim Device As DeviceNetDescription = Nothing


            Try

                'HashTableを初期化
                m_HashTableFileID = New Hashtable()

                Dim addSList As Address.Parameter.CSMimeSettingList = Nothing
                Dim addSListPK As Address.Parameter.CSMimeSettingList = Nothing
                Dim delSList As Address.Parameter.CSMimeSettingList = Nothing
                Dim delSListPK As Address.Parameter.CSMimeSettingList = Nothing

                ' The VLAN S/MIME lists find B02VLAN entries by number rather than by position.
                getSetAbbrSmimeListForPackageVLAN(oRegistAbbrList, addSList, delSList)
                getSetProgramSmimeListForPackageVLAN(oRegistProgramList, addSListPK, delSListPK)

                'バージョンに応じて本体への書き込み可否を更新する
                updateForVersionVLAN()

                'タイムアウト間隔を切り替え
                m_FileID = 0


                Device = New DeviceNetDescription
                Device.IPAddress = CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress)

                '前回ロード時の残データを消す
                m_ReceivedRptCallback = False
                'DevRequest Manager設定
                m_DevReqManager = DevReqManagerFactory.CreateInstance()
                'コールバック・タイムアウト設定
                m_DevReqManager.SetCallBackTimeout(600000)
                If m_Req.UseSSL = True Then
                    m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = m_CallBackPortSsl
                Else
                    m_DevReqManager.IsSSL = False

                    m_CurrentCallbackPort = m_CallBackPort
                End If
                Dim str As String = System.IO.Path.DirectorySeparatorChar & "DRADEVIO" & System.IO.Path.DirectorySeparatorChar & "PSDA"
                Dim str1 As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                str1 = str1 & str
                m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", str1)
                'デバイスからの通知イベントに関するコールバック関数登録
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf DevRptCallBack), Device, m_CurrentCallbackPort)
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf DevRptCallBack), Device, m_CurrentCallbackPort)
                ' Queue order matches the non-VLAN package: S/MIME deletions, entry deletions,
                ' registrations, then S/MIME additions.
                If DeleteProgramKeySmimeByPackageVLAN(delSListPK, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If
                If DeleteAbbrSmimeByPackageVLAN(delSList, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If
                ' 1or「2.00」solo対応2 ->
                If DeleteProgramKeyByPackageVLAN(m_nProgramKeyExecutedCount, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                'グループあて先削除
                If DeleteGroupAbbrByPackageVLAN(m_nGroupAbbrExecutedCount, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If

                'あて先削除
                If DeleteAbbrByPackageVLAN(m_nAbbrExecutedCount, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If
                'あて先登録
                If WriteAbbrByPackageVLAN(m_nAbbrExecutedCount, oRegistAbbrList, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                'グループあて先処理
                If WriteGroupAbbrByPackageVLAN(bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_GROUPABBR
                    Return False
                End If

                'PK処理
                If WriteProgramKeyByPackageVLAN(oRegistProgramList, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                'PK Smime
                If WriteAbbrSmimeByPackageVLAN(addSList, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
                'PK Smime
                If WriteProgramKeySmimeByPackageVLAN(addSListPK, bActiveJobChk) = False Then ' 20100329追加 
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                ' As in the non-VLAN package, the result starts True and only reports or the
                ' timeout lower it.
                m_PackageWriteResult = True

                'ここでType1のStart
                WriteStartByPackageVLAN(bActiveJobChk)

                'コールバック通知待ち
                Dim CallBackTimeOut As Integer
                ' Same 150-second idle countdown and 7200-poll ceiling as the non-VLAN package.
                CallBackTimeOut = 7200
                'タイムアウト間隔を切り替え
                m_CountDownValue = Convert.ToInt32(50.0)
                Dim ii As Integer
                For ii = 1 To CallBackTimeOut
                    If m_ReceivedRptCallback Then Exit For
                    RaiseProgressEvent(m_ProgressValue)
                    Me.m_CountDownValue -= 1
                    If m_CountDownValue <= 0 Then
                        m_PackageWriteResult = False
                        Exit For
                    End If
                    Threading.Thread.Sleep(3000)
                Next
                Return m_PackageWriteResult

            Catch ex As Exception
                Return False
            Finally
                Try
                    If m_DevReqManager IsNot Nothing Then
                        Try
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", Device, m_CurrentCallbackPort)
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", Device, m_CurrentCallbackPort)
                        Catch ex As Exception

                        End Try

                    End If
                Catch ex As Exception

                End Try
                m_DevReqManager = Nothing
            End Try

        End Function

        ''' <summary>
        ''' VLAN スマイム処理(パッケージ書込み用)
        ''' </summary>
        ''' <param name="abbrList">書き込みAbbrList</param>
        ''' <param name="addList">Add対象</param>
        ''' <param name="delList">Delete対象</param>
        ''' <remarks></remarks>
        Private Sub getSetAbbrSmimeListForPackageVLAN(abbrList As CAbbrCollection, ByRef addList As Address.Parameter.CSMimeSettingList, ByRef delList As Address.Parameter.CSMimeSettingList)
            ' Same add and delete rule as getSetSmimeList, for VLAN Abbrs, looking up each B02VLAN
            ' entry with ItemByAbbrNo.
            Dim adlist As New Address.Parameter.CSMimeSettingList
            Dim delelist As New Address.Parameter.CSMimeSettingList

            Dim info As CAddressInfo
            'Smime処理を行う
            Dim i As Integer

            For i = 0 To abbrList.Count - 1
                info = m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.ItemByAbbrNo(abbrList.Item(i).AbbrNo).SendConfiguration.AddressInfo
                If abbrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If info.SmimeSetting.Equals(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                        adlist.Add(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If info.SmimeData = "Exist" Then
                        delelist.Add(info.SmimeSetting)
                    End If
                End If
                info = Nothing
            Next

            addList = adlist
            delList = delelist
        End Sub

        ''' <summary>
        ''' VLAN スマイム処理(パッケージ書込み用)
        ''' </summary>
        ''' <param name="pgrList">書き込みProgramKeyList</param>
        ''' <param name="addList">Add対象</param>
        ''' <param name="delList">Delete対象</param>
        ''' <remarks></remarks>
        Private Sub getSetProgramSmimeListForPackageVLAN(pgrList As CProgramKeyCollection, ByRef addList As Address.Parameter.CSMimeSettingList, ByRef delList As Address.Parameter.CSMimeSettingList)
            ' Program-key form for VLAN, looking up each B02VLAN entry with ItemByKeyNo.
            Dim adlist As New Address.Parameter.CSMimeSettingList
            Dim delelist As New Address.Parameter.CSMimeSettingList

            Dim info As CAddressInfo
            'Smime処理を行う
            Dim i As Integer

            For i = 0 To pgrList.Count - 1
                info = m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection.ItemByKeyNo(pgrList.Item(i).KeyNo).SendConfiguration.AddressInfo
                If pgrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If info.SmimeSetting.Equals(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                        adlist.Add(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If info.SmimeData = "Exist" Then
                        delelist.Add(info.SmimeSetting)
                    End If
                End If
                info = Nothing
            Next

            addList = adlist
            delList = delelist
        End Sub

        '****************************************
        ' バージョンに応じて更新
        '****************************************
        Private Sub updateForVersionVLAN()
            ' VLAN counterpart of updateForVersion, converting the DeviceDataVLAN entries. The
            ' Ifax resolution test still reads the non-VLAN admin setting.
            Dim bProgramSubstitute As Boolean = True
            Dim bIfax As Boolean
            If "UltraSuperFine".Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then
                bIfax = True
            Else
                bIfax = False
            End If

            '旧式PKバージョンアップ用リストのインスタンスを生成
            Dim abbrFaxNo As New Specialized.StringCollection
            Dim groupFaxNo As New Specialized.StringCollection
            For Each data As CAbbr In m_targetDevice.DeviceDataVLAN.Address.AbbrCollection
                CVersionConvertUtility.UpdateAbbr(data, m_OapVersion)
                If CVersionConvertUtility.IsFaxAddress(data) Then
                    abbrFaxNo.Add(System.Convert.ToInt32(data.AbbrNo).ToString())
                End If

                'PermanentSettingのifaxResolutionの値が"UltraSuperFine"ではない場合、
                'アドレス情報にIFAXの600dpiの登録が存在すれば値をクリアする
                If bIfax = False Then
                    If "Ifax".Equals(data.SendConfiguration.AddressInfo.SendMode) Then
                        data.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                    End If
                End If
            Next

            '必要に応じてグループタイプを更新する
            CVersionConvertUtility.UpdateGroup(m_targetDevice.DeviceDataVLAN.Address.GroupAbbrCollection, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection, m_OapVersion)
            For Each data As CGroupAbbr In m_targetDevice.DeviceDataVLAN.Address.GroupAbbrCollection
                If data.SendGroup = "Fax" Then
                    groupFaxNo.Add(System.Convert.ToInt32(data.GroupAbbrNo).ToString())
                End If
            Next

            'PK
            For Each data As CProgramKey In m_targetDevice.DeviceDataVLAN.Address.ProgramKeyCollection
                CVersionConvertUtility.UpdateProgramKey(data, abbrFaxNo, groupFaxNo, m_OapVersion, bProgramSubstitute)

                'PermanentSettingのifaxResolutionの値が"UltraSuperFine"ではない場合、
                'アドレス情報にIFAXの600dpiの登録が存在すれば値をクリアする
                If bIfax = False Then
                    If "Ifax".Equals(data.SendConfiguration.AddressInfo.SendMode) Then
                        data.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                    End If
                End If
            Next
        End Sub

#End Region

        ''' <summary>
        ''' Write-only; stores the option in myBoxDeleteOption.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption As EUserBoxDeleteOption
            Set(value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property


    End Class

End Namespace
