' Writes edited administrator, authentication and address settings to a networked device in one
' session, then reads the results back. Execute copies the target device and calls
' WriteDeviceInfo. On success it copies the refreshed sections into the device exposed by Device
' and saves a cache file. WriteDeviceInfo connects, logs in, takes the device lock, checks the
' audit log and then runs the admin, authentication and address stages in that order, each gated
' by the management info. The authentication and address writers either send items one request at
' a time or bundle them into a package, whose outcome arrives through DevRptCallBack in shared
' fields that the writer polls.
Imports System.IO
Imports System.Threading
Imports System.Reflection
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.OpenAPISDK.BaseLayer.ConnectionInfo
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.DevRequest
Imports DRADEVIO.bt.psa.v4.SdkLibV422.ComSequence

Namespace SdkLibV422.ComSequence
    ''' <summary>
    ''' A host runs this through IComExecutable: it sets DeviceManagementInfo and Parent, calls
    ''' Execute, and then reads Device, ExecuteResult and the error properties. Progress reaches the
    ''' host through NextProgress, NextDevice and PauseProgress, and TakEnd signals the end of a
    ''' run.
    ''' </summary>
    Public Class CDetailInfoWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' The log and data folders go to the base constructor; the data folder is later passed to
        ''' SaveToCacheFile. _CreateUserBoxAuto may still be switched off during WriteDeviceInfo,
        ''' depending on the device's security and disk state.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            ' Copy is called on _TargetDevice before anything checks it, so a Nothing argument
            ' fails here. The sequence works on the object Copy returns, not on the argument
            ' itself.
            m_targetDevice = _TargetDevice.Copy()
            m_CreateUserBoxAuto = _CreateUserBoxAuto
            m_BoxNameToUserName = _BoxNameToUserName
        End Sub

        ''' <summary>
        ''' Every exception is swallowed, so the host learns the outcome only through ExecuteResult
        ''' and the error properties. m_ExecuteResult becomes True only when WriteDeviceInfo returns
        ''' True.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            Try
                ' Processes pending window messages so the host form can update before the long
                ' blocking sequence starts on this thread.
                Application.DoEvents()
                RaiseEvent NextProgress(10)
                If m_targetDevice Is Nothing Then
                    m_ExecuteResult = False
                End If
                ' The result device is taken before any write. If the write fails, Device returns
                ' this pre-write copy and none of the refreshed sections.
                m_ResultDevice = m_targetDevice.Copy()
                ' m_DeviceManagementInfo must already have been set through the
                ' DeviceManagementInfo property, because the connection and the stage choices read
                ' it.
                m_ExecuteResult = WriteDeviceInfo(m_targetDevice, m_DeviceManagementInfo)
                RaiseEvent NextProgress(100)

                If m_ExecuteResult = True Then
                    ' After a successful write, the sections re-read during the write are copied
                    ' from m_targetDevice into the result device.
                    m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()
                    m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                    ' Authentication and address sections are copied only when isDoLoad reports
                    ' DoLoad for that function in the load configuration.
                    If isDoLoad(m_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AUTHDATA) = True Then
                        m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    End If
                    If isDoLoad(m_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESSDATA) = True Then
                        m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                    End If
                    m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                    ' The result's DeviceData is replaced by a copy of DeviceDataB02, so the
                    ' working data the host receives matches the sections just copied.
                    m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()

                    ' The cache file is written only after a successful write, and it is encrypted
                    ' or keyed with the constructor's crypto key through CLocalFileConctol.
                    CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                End If
            Catch ex As Exception
            Finally
                ' Raised from Finally, so the host is told the run ended even when an exception
                ' escaped WriteDeviceInfo.
                RaiseEvent TakEnd()
            End Try
        End Sub
        Public Function WriteDeviceInfo(ByVal _Device As CDevice, ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            m_targetDevice = _Device
            ' Snapshots of DeviceDataB01 and DeviceData are taken before any device call, so they
            ' reflect the state passed in.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
            ' Resetting LastError makes the check in Finally react only to errors raised by this
            ' run.
            LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
            Me.m_DeviceManagementInfo = m_DeviceManagementInfo
            RaiseEvent NextProgress(20)
            ' These flags record how far the session got, so Finally undoes only the steps that
            ' were reached.
            Dim bolLogin As Boolean = False
            Dim bolGetAdmin As Boolean = False
            Dim IsEnteredLock As Boolean = False

            Try
                If Connect(m_DeviceManagementInfo) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.CONNECT
                    Return False
                End If
                ' bolLogin is set as soon as Connect succeeds, before Login runs, so a failed
                ' login still leads to a Logout call in Finally.
                bolLogin = True
                If Login() = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.LOGIN
                    Return False
                Else
                    bolGetAdmin = True
                End If

                ' When AFTER_LOGIN_WAIT is nonzero, the thread sleeps that many milliseconds; a
                ' zero value skips the pause. The same wait brackets the lock release and the
                ' logout in Finally.
                If AFTER_LOGIN_WAIT <> 0 Then
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                ' Runs before the check below, which reads the security and HDD settings in
                ' DeviceDataB02's admin setting.
                If GetAdminDataCommon() = False Then
                    Return False
                End If

                ' Automatic private-box creation is turned off when password agreement is set or
                ' no HDD is installed. WriteAuthData and WriteAuthDataByPackage both read
                ' m_CreateUserBoxAuto. The flag stays off for later runs on the same instance.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement() OrElse m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False Then
                    m_CreateUserBoxAuto = False
                End If

                ' All writes happen under the device lock. IsEnteredLock is set only after the
                ' lock succeeds, so ExitDeviceLock is called only for a lock actually taken.
                If EnterDeviceLock() = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                IsEnteredLock = True
                Dim auditLogStatus As CSdkSequence.EAuditLogStatus
                ' GetAuditLogStatus fills auditLogStatus through its ByRef argument; a failed
                ' query ends the write with GET_SUPPORTFUNCTION.
                If GetAuditLogStatus(auditLogStatus) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                Else
                    ' A full audit log stops the write with GET_SUPPORTFUNCTION.
                    If auditLogStatus = CSdkSequence.EAuditLogStatus.Full Then
                        Dim Dlg As New CMessageBox
                        ' progressResume sets m_Parent.Enabled, so Parent must have been set by
                        ' the host before a full or near-full log can be reported.
                        progressResume()
                        CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                        LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION
                        Return False
                    ElseIf auditLogStatus = CSdkSequence.EAuditLogStatus.NearFull Then
                        Dim dlgNearFull As New CMessageBox
                        ' While the Yes/No warning is open, the parent form is disabled and
                        ' progress paused. Answering No cancels with USER_CANCEL. Answering Yes
                        ' re-enables the form and continues.
                        progressSuspend()
                        If (CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No) Then
                            progressResume()
                            LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        progressResume()
                    End If
                End If

                RaiseEvent NextProgress(40)
                ' AdminData
                If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADMINDATA) = True Then
                    ' Admin data is written and then read back before the later stages, which read
                    ' the device's admin settings.
                    If WriteAdminData() = False Then
                        Return False
                    End If
                    If GetAdminData() = False Then
                        Return False
                    End If
                End If
                ' Uses reflection to subscribe OnNextDevice to an event named NowExcutingStatus on
                ' the runtime type. Each raise of that event is then forwarded as NextDevice. If
                ' GetEvent finds no such event, reading EventHandlerType throws, and the outer
                ' Catch ends the write with False.
                Dim myType As Type = Me.GetType()
                Dim statusEvent As EventInfo = myType.GetEvent("NowExcutingStatus")
                Dim handlerType As Type = statusEvent.EventHandlerType
                ' GetMethod with only a name finds public methods, and CreateDelegate needs a
                ' signature matching the event's handler type, so OnNextDevice must stay Public
                ' with its single String parameter.
                Dim handlerMethod As MethodInfo = GetType(CDetailInfoWriteSequence).GetMethod("OnNextDevice")
                Dim handler As [Delegate] = [Delegate].CreateDelegate(handlerType, Me, handlerMethod)
                Dim addMethod As MethodInfo = statusEvent.GetAddMethod()
                Dim addArgs As Object() = {handler}
                addMethod.Invoke(Me, addArgs)
                RaiseEvent NextProgress(50)

                ' AuthData
                If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AUTHDATA) = True Then
                    ' The authentication write runs only when something changed. Changes are
                    ' checked in this order: the whole authentication data against DeviceDataB02,
                    ' any user or track whose EditFlag is Modified, and then the operation level.
                    ' The read-back below runs whenever the function is loaded, whether or not a
                    ' write happened.
                    Dim isModified As Boolean = False
                    ' translate the authentication list of each other.
                    If m_targetDevice.DeviceData.Authentication.Equals(m_targetDevice.DeviceDataB02.Authentication) = False Then
                        isModified = True
                    End If
                    If isModified = False Then
                        For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                            If m_targetDevice.DeviceData.Authentication.UserCollection(i).EditFlag = CEnumDefine.EEditFlag.Modified Then
                                isModified = True
                            End If
                        Next
                    End If
                    If isModified = False Then
                        For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
                            If m_targetDevice.DeviceData.Authentication.TrackCollection(i).EditFlag = CEnumDefine.EEditFlag.Modified Then
                                isModified = True
                            End If
                        Next
                    End If
                    If isModified = False Then
                        isModified = isModifiedOperationLevel()
                    End If
                    ' After a write, an empty NextDevice status is sent before the authentication
                    ' data is read back.
                    If isModified Then
                        If WriteAuthData() = False Then
                            Return False
                        End If
                        RaiseEvent NextDevice("")
                    End If
                    If GetAuthData() = False Then
                        Return False
                    End If
                End If
                ' NextProgress is raised at 10 and 100 by Execute, and at 20, 40, 50, 90 and a
                ' final 100 in Finally by this method.
                RaiseEvent NextProgress(90)

                ' AddressData
                If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESSDATA) = True Then
                    ' Address data is written and read back, followed by the TSI and fax permanent
                    ' settings, before the box stage. A failing step ends the write.
                    If WriteAddressData() = False Then
                        Return False
                    End If
                    RaiseEvent NextDevice("")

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

                ' BoxData
                If GetBoxConfiguration() = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If

                ' MaxNumberOfBox passes through Convert.ToInt32. A value it cannot convert throws,
                ' and the outer Catch then returns False.
                If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    Return False
                End If

                ' Box names on abbreviations and program keys are refreshed from the user box list
                ' just read. The step is skipped when that list is Nothing.
                If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList IsNot Nothing Then
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If
                Return True

            Catch ex As Exception
            Finally
                ' Cleanup mirrors setup in reverse: the status is cleared, the error detail is
                ' fetched, the lock taken after login is released, and then Logout runs, with the
                ' optional waits in between. The inner Try keeps a cleanup failure from replacing
                ' the method's return value.
                RaiseEvent NextDevice("")
                Try
                    ' A failing step that leaves LastError at NO_ERROR gets no detail fetched.
                    If LastError <> CSdkSequence.ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                    End If
                    RaiseEvent NextProgress(100)
                    If IsEnteredLock Then
                        ExitDeviceLock()
                    End If

                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    If bolLogin Then
                        Logout()
                    End If
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    If myLogger IsNot Nothing Then
                        myLogger.Close()
                    End If
                    ' Forces a garbage collection after the session ends and the large working
                    ' lists have been released.
                    System.GC.Collect()

                Catch ex As Exception

                End Try
            End Try

        End Function

        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        End Function

        '
        ' プロパティ
        '
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Used only when Execute saves the cache file.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Set by WriteAuthData and WriteAuthDataByPackage from isModifiedOperationLevel.
        ''' WriteAddressData reads it to tolerate address-configuration mismatches. Because the
        ''' authentication stage runs first in WriteDeviceInfo, the address stage sees the value
        ''' that stage left. When no authentication write ran, it keeps its initial False or the
        ''' value from an earlier run.
        ''' </summary>
        Private IsModedOperation As Boolean = False
        ''' <summary>
        ''' Returns the device built by Execute, which holds either the pre-write copy or the
        ''' refreshed sections on success.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property
        ''' <summary>
        ''' A fresh manager is created for each package write to receive device reports, and it is
        ''' set back to Nothing in that write's Finally.
        ''' </summary>
        Private m_DevReqManager As DRADEVIO.OpenAPISDK.BaseLayer.DevRequest.DevReqManager
        ''' <summary>
        ''' Set to True by DevRptCallBack when the final file result arrives; the polling loops stop
        ''' on it.
        ''' </summary>
        Private m_ReceivedRptCallback As Boolean = False

        ''' <summary>
        ''' Passed as CALLBACK_TIMEOUT * 1000, so the callback timeout given to the manager is
        ''' 600000 milliseconds.
        ''' </summary>
        Private Const CALLBACK_TIMEOUT As Integer = 600 '秒
        Private m_ExecuteResult As Boolean
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property
        ''' <summary>
        ''' Returns -1 when no fault is held. m_Fault is filled from a NAK response, for example in
        ''' ChangeBoxTypeToPublic. The setter writes into m_Fault, so it needs a fault to exist
        ''' already.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                If Not (m_Fault Is Nothing) Then
                    Return CInt(m_Fault.faultcode)
                End If
                Return -1
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = value
            End Set
        End Property
        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As CSdkSequence.ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property
        ''' <summary>
        ''' With no fault held, this returns a single space rather than an empty string. The setter
        ''' needs an existing m_Fault.
        ''' </summary>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                If m_Fault Is Nothing Then
                    Return " "
                End If
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property
        ''' <summary>
        ''' progressSuspend and progressResume dereference this form, so it must be set before an
        ''' audit-log dialog can appear.
        ''' </summary>
        Private m_Parent As Form
        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As Form)
                m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the combined outcome of a package write. It is set to True just before the package
        ''' starts, lowered by any failed result report, and returned or tested after polling.
        ''' </summary>
        Private m_PackageWriteResult As Boolean = False
        ''' <summary>
        ''' Reset to 50 at the start of polling and on every status report, then decremented once
        ''' per 3-second poll. About 50 polls without any report end the wait.
        ''' </summary>
        Private m_CountDownValue As Integer
        ''' <summary>
        ''' Each executed count is recomputed in DevRptCallBack as its target minus the number of
        ''' entries in the report's SetErrorList. For example, a target of 120 with 3 error entries
        ''' gives 117.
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
        ''' Raised with False when progress is suspended for a dialog and with True when it resumes.
        ''' </summary>
        Public Event PauseProgress(ByVal c As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        ' Stores into CSdkSequence's m_DeviceManagementInfo, which Connect and the requests read.
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property
        ''' <summary>
        ''' Carries the overall percentage for the host's progress display.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

        ' Load from device or Server ?
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
            Dim _LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If _LoadConfig.DoLoad = True AndAlso _LoadConfig.LoadOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.Device Then
                Return True
            End If
            Return False
        End Function
        ' Load or Unload ?
        Private Function isDoLoad(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
            ' Looks up the load config for the function and reports its DoLoad flag; Execute uses
            ' it to decide which sections to copy into the result.
            Dim _LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If _LoadConfig.DoLoad = True Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Progress is paused before the form is disabled, and progressResume undoes the two steps
        ''' in reverse order.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub

        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Returns an empty string when no logger exists, so the host can call it before or without
        ''' a session.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property
        ''' <summary>
        ''' Writes authentication data item by item, or hands off to WriteAuthDataByPackage for
        ''' large lists. The per-item order is: device auth setting, public user, track deletion,
        ''' track update and append, track counter clear, user deletion, user registration, counter
        ''' clear, biometric or card data, private boxes, and operation level. Each failure sets
        ''' LastError and returns False; Finally clears the working lists.
        ''' </summary>
        Protected Function WriteAuthData() As Boolean
            Dim IsBiometricAuth As Boolean = False
            Dim IsICCardAuth As Boolean = False
            ' Runs before the comparisons below, so they see the authentication data it reads.
            If GetAuthData() = False Then
                Return False
            End If
            ' Check Auth Mode
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
                IsBiometricAuth = True
            End If
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                IsICCardAuth = True
            End If

            ' 生体認証で登録されているユーザー数と必要になる生体認証登録者数は一致するものとする
            ' or 生体認証で登録されているユーザー数は必要になる生体認証登録者数を超えていても登録になる生体認証登録者がいればOK（本当はまずい）

            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) = False Then
                LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If
            ' 認証および印刷モードは同じか？
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuth _
                    OrElse m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                If m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            Dim isDeleteLdapUser As Boolean = True
            If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                isDeleteLdapUser = False
            End If

            ' バイオメトリック登録データを準備する
            Dim bioRegistUserList As CUserInfoCollection = Nothing
            Dim bioDeleteUserList As CUserInfoCollection = Nothing
            ' ICカード登録データを準備する
            Dim cardRegistUserList As CUserInfoCollection = Nothing
            Dim cardDeleteUserList As CUserInfoCollection = Nothing
            Dim localRegistUserList As CUserInfoCollection
            Dim localPublicUser As CUserInfo
            Dim localRegistTrackList As CTrackInfoCollection
            Dim localAppendUserList As CUserInfoCollection
            Dim localDeleteUserList As CUserInfoCollection
            Dim localDeleteTrackList As CTrackInfoCollection
            Dim oCreateUserBoxList As CUserBoxList
            Try
                ' 本体に登録データを準備する
                ' 1.ICカード情報なしでユーザリストを作成する
                ' 2.バイオメトリック登録データを生成する
                ' 3.IcCard登録データを生成する
                ' 4.1.のユーザリストからICカード用のボタンを追加する

                ' 登録データを準備する
                ' 1.ICカード情報なしで登録ユーザリストを作成する
                localRegistUserList = CAuthDataUtility.CreateRegistUserList(m_targetDevice)
                localPublicUser = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
                localRegistTrackList = CAuthDataUtility.CreateRegistTrackList(m_targetDevice)
                localAppendUserList = CAuthDataUtility.CreateAppendUserList(m_targetDevice)
                If IsBiometricAuth Then
                    bioRegistUserList = CAuthDataUtility.CreateBiometricRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, localRegistUserList)
                    bioDeleteUserList = CAuthDataUtility.CreateBiometricDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, localRegistUserList)
                End If
                If IsICCardAuth Then
                    cardRegistUserList = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, localRegistUserList)
                    cardDeleteUserList = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, localRegistUserList)
                End If
                localDeleteUserList = CAuthDataUtility.CreateDeleteUserList(m_targetDevice)
                localDeleteTrackList = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

                ' 移行中にテーブル更新となる場合はパッケージでファイル書きを行う
                Dim nFileWriteCount As Integer = Me.FileWriteCount
                ' The package path is taken when an HDD is installed and any of the five lists is
                ' longer than FileWriteCount. For example, with FileWriteCount 100, 150 users to
                ' register goes by package, while exactly 100 stays per item.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso nFileWriteCount <> -1 Then
                    If (localRegistUserList.Count > nFileWriteCount OrElse localRegistTrackList.Count > nFileWriteCount OrElse localAppendUserList.Count > nFileWriteCount _
                        OrElse localDeleteUserList.Count > nFileWriteCount OrElse localDeleteTrackList.Count > nFileWriteCount) Then
                        ' SMIME関連はパッケージによる書き込みに対応していないため
                        ' SMIME関連データは除外しておく
                        If WriteAuthDataByPackage(IsBiometricAuth, IsICCardAuth) = False Then
                            Return False
                        End If
                        Return True
                    End If
                End If

                ' 本体に登録データを準備する
                ' 2.バイオメトリック登録データを生成する
                localRegistUserList.Clear()
                ' 1.ICカード情報なしで登録ユーザリストを作成する
                localRegistUserList = CAuthDataUtility.CreateRegistUserListOmitIcCard(m_targetDevice)

                ' デバイス認証情報設定
                If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = CEnumDefine.EEditFlag.Registered AndAlso WriteDevicePermanentSetting_Authentication() = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
                ' DeviceDataB02 takes a copy of the edited auth setting whether or not it was
                ' written above.
                m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy()

                ' パブリックユーザ追加
                If Me.isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    ' A failed public-user write records SET_AUTHSETTING but does not stop the
                    ' sequence.
                    If WritePublicUser() = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
                    End If
                End If

                ' トラック情報削除
                If DeleteTrack(localDeleteTrackList) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
                ' Track設定
                If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If WriteTrackSettingForUpdate(localRegistTrackList) = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    If WriteTrackSettingForAppend(localRegistTrackList) = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    ' トラックデータのカウンタクリア
                    If ClearTrackCounter(localRegistTrackList) = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If
                End If

                ' ユーザー認証設定削除
                If DeleteUserAuthSetting(localDeleteUserList) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_USER
                    Return False
                End If
                ' ユーザー認証情報設定
                If Me.isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        ' 登録済みユーザリストのTrackID,TrackNameを取得したTrackデータとリンクさせる
                        Me.updateLinkTrackID(localRegistUserList, m_targetDevice.DeviceData.Authentication.TrackCollection)
                    End If
                    If RegistUserAuthSetting(localRegistUserList, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If
                    ' biometricの登録ユーザー情報を再登録してAuthNoを更新
                    If IsBiometricAuth = True Then
                        ' Runs after registration, so the biometric and card lists take their
                        ' AuthNo values from the list just registered.
                        CAuthDataUtility.UpdateAuthNo(localRegistUserList, bioRegistUserList)
                    End If
                    If IsICCardAuth = True Then
                        CAuthDataUtility.UpdateAuthNo(localRegistUserList, cardRegistUserList)
                    End If
                    ' 認証ユーザーのカウンタクリア
                    If ClearUserCounter(localRegistUserList) = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If
                    ' 本体に登録データを準備する
                    ' 3.バイオメトリック登録データを生成する
                    ' 4.IcCard登録データを生成する
                    ' 5.1.のユーザリストからICカード用のボタンを追加する

                    ' biometric, icカードの認証登録を行っていた場合、その処理を追加
                    If IsBiometricAuth = True Then
                        ' For biometric and card data alike, old entries are deleted before new
                        ' ones are written.
                        If DeleteUserAuthData(bioDeleteUserList) = False Then
                            LastError = CSdkSequence.ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If WriteUserAuthData(bioRegistUserList) = False Then
                            LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                    If IsICCardAuth = True Then
                        If DeleteUserAuthData(cardDeleteUserList) = False Then
                            LastError = CSdkSequence.ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If WriteUserAuthData(cardRegistUserList) = False Then
                            LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                End If


                ' 認証方式で「認証しない」以外の場合はボックスを作成する
                If m_CreateUserBoxAuto = True AndAlso m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() = False Then
                    Dim oCreateBoxUserList As New ArrayList
                    oCreateUserBoxList = CAuthDataUtility.CreateRegistBoxList(localAppendUserList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, oCreateBoxUserList)
                    ' ボックス作成
                    If CreatePrivateBox(oCreateUserBoxList, m_BoxNameToUserName) = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If
                End If

                '2009/10/23 Addition
                'オペレーションレベル情報設定
                IsModedOperation = isModifiedOperationLevel()

                If IsModedOperation Then
                    If WriteOperationLevelSetting() = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If
                Return True
            Finally
                ' Runs on every exit, including the package hand-off, and sends an empty status
                ' once the working lists are dropped.
                localRegistUserList = Nothing
                localPublicUser = Nothing
                localRegistTrackList = Nothing
                oCreateUserBoxList = Nothing
                bioRegistUserList = Nothing
                bioDeleteUserList = Nothing
                cardRegistUserList = Nothing
                cardDeleteUserList = Nothing
                localDeleteUserList = Nothing
                localDeleteTrackList = Nothing
                localAppendUserList = Nothing
                RaiseEvent NextDevice("")
            End Try

        End Function
        ''' <summary>
        ''' For each user, the track is found by TrackName when isGoodKey accepts the name, and
        ''' otherwise by a numeric TrackID. Example: with an empty name and ID "5", track 5 is
        ''' looked up. If it is missing, or its EditFlag is Modified, both TrackName and TrackID are
        ''' cleared. A Nothing list changes nothing.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal userList As CUserInfoCollection, ByVal trackList As CTrackInfoCollection)
            If userList Is Nothing Then
                Return
            End If
            If trackList Is Nothing Then
                Return
            End If
            Dim target As CUserInfo = Nothing
            Dim link As CTrackInfo = Nothing
            For index As Integer = 0 To userList.Count - 1
                target = userList.Item(index)
                link = Nothing
                If isGoodKey(target.AuthUserSetting.TrackName) Then
                    link = trackList.ItemByTrackName(target.AuthUserSetting.TrackName)
                ElseIf isGoodKey(target.AuthUserSetting.TrackID) AndAlso isGoodId(target.AuthUserSetting.TrackID) Then
                    link = trackList.ItemByTrackID(Convert.ToInt32(target.AuthUserSetting.TrackID))
                End If
                If link Is Nothing OrElse link.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    target.AuthUserSetting.TrackName = ""
                    target.AuthUserSetting.TrackID = ""
                End If
            Next
        End Sub
        ''' <summary>
        ''' Writes address data by package or item by item. It first reads back, then checks the
        ''' abbreviation, group and program-key configurations, builds the registration, S/MIME,
        ''' public-box and deletion lists, and then writes. Page names and the scan setting are
        ''' written on both paths.
        ''' </summary>
        Protected Function WriteAddressData() As Boolean
            If GetAddressData() = False Then
                Return False
            End If
            ' A configuration that differs from DeviceDataB02 ends the write with
            ' DEVICE_CINFIG_CONFLICT, unless IsModedOperation was set by the authentication stage.
            If m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) = False Then
                If IsModedOperation = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                    Return False
                End If
            End If

            If m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) = False Then
                If IsModedOperation = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                    Return False
                End If
            End If

            If m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) = False Then
                If IsModedOperation = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                    Return False
                End If
            End If

            ' 削除データ生成 ============================================================
            Dim localDeleteAbbrList As CAbbrCollection
            Dim localDeleteGroupAbbrList As CGroupAbbrCollection
            Dim localDeleteProgramKeyList As CProgramKeyCollection
            Dim localDeleteAbbrSmimeList As CSMimeSettingList = Nothing

            ' 削除データ生成 ============================================================
            ' ＡＤＤデータ生成 ==========================================================
            Dim localRegistAbbrList As CAbbrCollection
            Dim localRegistGroupAbbrList As CGroupAbbrCollection
            Dim localRegistProgramKeyList As CProgramKeyCollection
            Dim localRegistAbbrSmimeList As CSMimeSettingList = Nothing

            ' ＡＤＤデータ生成 ==========================================================
            ' セットデータ生成　============================================================
            localRegistAbbrList = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice)
            localRegistGroupAbbrList = CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice)
            localRegistProgramKeyList = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice)
            ' Fills the two S/MIME lists through ByRef arguments by comparing the registration
            ' lists with DeviceDataB02.
            Me.getSetSmimeList(localRegistAbbrList, localRegistProgramKeyList, localRegistAbbrSmimeList, localDeleteAbbrSmimeList)
            ' セットデータ生成　============================================================

            ' パブリックボックスを作成する =========================================================================================
            Dim oAbbrPublicUserBoxList As CUserBoxList
            Dim oProgramPublicUserBoxList As CUserBoxList
            Dim abbrHash As New Hashtable
            Dim programHash As New Hashtable
            ' Each call fills its hashtable with box-list indexes mapped to entry numbers.
            ' updateBoxId later uses that map to copy the new BoxIDs onto the entries.
            oAbbrPublicUserBoxList = CAddressDataUtility.CreateCreatePublicBoxList(localRegistAbbrList, abbrHash)
            oProgramPublicUserBoxList = CAddressDataUtility.CreateCreatePublicBoxList(localRegistProgramKeyList, programHash)

            ' パブリックボックスを作成する =========================================================================================

            ' セットデータ生成　============================================================
            localDeleteAbbrList = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice)
            localDeleteGroupAbbrList = CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice)
            localDeleteProgramKeyList = CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice)

            ' 移行中にテーブル更新となる場合はパッケージでファイル書きを行う
            Dim nFileWriteCount As Integer = Me.FileWriteCount
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso nFileWriteCount <> -1 Then
                ' The six delete and register lists are tested against FileWriteCount, with the
                ' same HDD and -1 rules as the authentication path.
                If localDeleteAbbrList.Count > nFileWriteCount _
                    OrElse localDeleteGroupAbbrList.Count > nFileWriteCount _
                    OrElse localDeleteProgramKeyList.Count > nFileWriteCount _
                    OrElse localRegistAbbrList.Count > nFileWriteCount OrElse localRegistGroupAbbrList.Count > nFileWriteCount OrElse localRegistProgramKeyList.Count > nFileWriteCount Then

                    ' Public boxes are created before the package, and their BoxIDs are copied
                    ' onto the registration entries, so the package carries the new box
                    ' references.
                    If oAbbrPublicUserBoxList.Count > 0 Then
                        If CreatePublicBox(oAbbrPublicUserBoxList) Then
                            updateBoxId(localRegistAbbrList, oAbbrPublicUserBoxList, abbrHash)
                        Else
                            LastError = CSdkSequence.ESDKLIBERROR.CREATE_BOX_PUBLIC
                            Return False
                        End If
                    End If
                    If oProgramPublicUserBoxList.Count > 0 Then
                        If CreatePublicBox(oProgramPublicUserBoxList) Then
                            updateBoxId(localRegistProgramKeyList, oProgramPublicUserBoxList, programHash)
                        Else
                            LastError = CSdkSequence.ESDKLIBERROR.CREATE_BOX_PUBLIC
                            Return False
                        End If
                    End If

                    ' A failed package returns False without setting LastError here. TSI and fax
                    ' settings are still written individually afterwards.
                    If WriteAddressDataByPackage(localRegistAbbrList, localRegistProgramKeyList) = False Then
                        Return False
                    End If
                    If isModifiedTsiSetting() = True Then
                        If WriteTsiSetting() = False Then
                            LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                            Return False
                        End If
                    End If
                    If isModifiedFaxSetting() Then
                        If WriteFaxSetting() = False Then
                            LastError = CSdkSequence.ESDKLIBERROR.SET_PERMANENTFAX
                            Return False
                        End If
                    End If
                    ' Skips the per-item writes but still runs the page-name and scan steps below.
                    GoTo SetProgramPageName
                End If
            End If
            ' セットデータ生成　============================================================

            If DeleteAbbrSmime(localDeleteAbbrSmimeList) = False Then
                LastError = CSdkSequence.ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            ' Deletion order is S/MIME data, program keys, group abbreviations and then
            ' abbreviations.
            If DeleteProgramKey(localDeleteProgramKeyList) = False Then
                LastError = CSdkSequence.ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            If DeleteGroupAbbr(localDeleteGroupAbbrList) = False Then
                LastError = CSdkSequence.ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If
            If DeleteAbbr(localDeleteAbbrList) = False Then
                LastError = CSdkSequence.ESDKLIBERROR.DELETE_ABBR
                Return False
            End If

            ' パブリックボックスを作成する =========================================================================================
            If oAbbrPublicUserBoxList.Count > 0 Then
                If CreatePublicBox(oAbbrPublicUserBoxList) Then
                    updateBoxId(localRegistAbbrList, oAbbrPublicUserBoxList, abbrHash)
                Else
                    LastError = CSdkSequence.ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If
            If oProgramPublicUserBoxList.Count > 0 Then
                If CreatePublicBox(oProgramPublicUserBoxList) Then
                    updateBoxId(localRegistProgramKeyList, oProgramPublicUserBoxList, programHash)
                Else
                    LastError = CSdkSequence.ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If

            ' パブリックボックスを作成する =========================================================================================

            If RegistAbbr(localRegistAbbrList) = False Then
                LastError = CSdkSequence.ESDKLIBERROR.REGIST_ABBR
                Return False
            End If
            ' Photo data is written after the abbreviations are registered, and S/MIME data is
            ' written after all registrations and the TSI and fax settings.
            If WriteAbbrPhotoData(localRegistAbbrList) = False Then
                LastError = CSdkSequence.ESDKLIBERROR.REGIST_ABBR
                Return False
            End If

            If RegistGroupAbbr(localRegistGroupAbbrList) = False Then
                LastError = CSdkSequence.ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If
            If RegistProgramKey(localRegistProgramKeyList) = False Then
                LastError = CSdkSequence.ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
            If isModifiedTsiSetting() = True Then
                If WriteTsiSetting() = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            If isModifiedFaxSetting() Then
                If WriteFaxSetting() = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.SET_PERMANENTFAX
                    Return False
                End If
            End If
            If WriteAbbrSmime(localRegistAbbrSmimeList) = False Then
                LastError = CSdkSequence.ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
SetProgramPageName:
            ' ProgramPageName
            If isModifiedProgramPageName() Then
                If WriteProgramPageName() = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If
            ' The scan setting is written only when DeviceData's scan settings differ from
            ' DeviceDataB02's.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) = False Then
                If WriteAbbrScanSetting() = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_SCANSETTING
                    Return False
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' For each Integer key in linkList, takes the box at that index and copies its BoxID onto
        ''' the abbreviation whose AbbrNo equals the mapped value. Example: key 0 mapped to 12 sets
        ''' abbreviation 12's BoxMode.BoxID to box 0's ID. A Nothing or empty box list changes
        ''' nothing.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As CAbbrCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)
            Dim target As New Hashtable
            Dim sTarget As CBoxInfo
            Dim pgr As CAbbr
            Dim indexNo As String
            Dim boxIndex As Integer
            If boxList Is Nothing = False Then
                If boxList.Count = 0 Then
                    Return
                End If

                For Each working As Integer In linkList.Keys
                    boxIndex = working

                    sTarget = boxList.Item(boxIndex)
                    indexNo = Convert.ToString(linkList.Item(boxIndex))
                    pgr = list.ItemByAbbrNo(indexNo)
                    pgr.SendConfiguration.AddressInfo.BoxMode.BoxID = sTarget.BoxID
                Next
            End If
        End Sub
        ''' <summary>
        ''' Same as the abbreviation overload, but matches program keys by KeyNo.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As CProgramKeyCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)
            Dim target As New Hashtable
            Dim sTarget As CBoxInfo
            Dim pgr As CProgramKey
            Dim indexNo As String
            Dim boxIndex As Integer
            If boxList Is Nothing = False Then
                If boxList.Count = 0 Then
                    Return
                End If

                For Each working As Integer In linkList.Keys
                    boxIndex = working

                    sTarget = boxList.Item(boxIndex)
                    indexNo = Convert.ToString(linkList.Item(boxIndex))
                    pgr = list.ItemByKeyNo(indexNo)
                    pgr.SendConfiguration.AddressInfo.BoxMode.BoxID = sTarget.BoxID
                Next
            End If
        End Sub
        ''' <summary>
        ''' Each entry is paired with the DeviceDataB02 entry at its number minus one; for example,
        ''' AbbrNo 5 reads position 4. New S/MIME data that differs is added. Data that exists only
        ''' on the device side goes to the delete list. Equal data, or data absent on both sides, is
        ''' skipped.
        ''' </summary>
        Private Sub getSetSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)
            Dim index As Integer
            Dim newSmimeList As New CSMimeSettingList
            Dim nameAbbr As CAddressInfo
            Dim nameProgram As CAddressInfo
            Dim delSmimeList As New CSMimeSettingList
            For index = 0 To abbrList.Count - 1
                nameAbbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList(index).AbbrNo) - 1).SendConfiguration.AddressInfo
                If abbrList(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If nameAbbr.SmimeSetting.Equals(abbrList(index).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                        newSmimeList.Add(abbrList(index).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If nameAbbr.SmimeData = "Exist" Then
                        delSmimeList.Add(nameAbbr.SmimeSetting)
                    End If
                End If
                nameAbbr = Nothing
            Next

            For index = 0 To pgrList.Count - 1
                nameProgram = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(CInt(pgrList(index).KeyNo) - 1).SendConfiguration.AddressInfo
                If pgrList(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If nameProgram.SmimeSetting.Equals(pgrList(index).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                        newSmimeList.Add(pgrList(index).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If nameProgram.SmimeData = "Exist" Then
                        delSmimeList.Add(nameProgram.SmimeSetting)
                    End If
                End If
                nameProgram = Nothing
            Next

            addList = newSmimeList
            delList = delSmimeList
        End Sub
        ''' <summary>
        ''' The abbreviation-only form of getSetSmimeList, used by the package path so abbreviation
        ''' and program-key S/MIME data can be queued separately.
        ''' </summary>
        Private Sub getSetAbbrSmimeListForPackage(ByVal abbrList As CAbbrCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)
            Dim index As Integer
            Dim newSmimeList As New CSMimeSettingList
            Dim nameAbbr As CAddressInfo
            Dim delSmimeList As New CSMimeSettingList
            For index = 0 To abbrList.Count - 1
                nameAbbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList(index).AbbrNo) - 1).SendConfiguration.AddressInfo
                If abbrList(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If nameAbbr.SmimeSetting.Equals(abbrList(index).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                        newSmimeList.Add(abbrList(index).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If nameAbbr.SmimeData = "Exist" Then
                        delSmimeList.Add(nameAbbr.SmimeSetting)
                    End If
                End If
                nameAbbr = Nothing
            Next

            addList = newSmimeList
            delList = delSmimeList
        End Sub
        ''' <summary>
        ''' The program-key-only form, pairing each key with DeviceDataB02's program key at KeyNo
        ''' minus one.
        ''' </summary>
        Private Sub getSetProgramSmimeListForPackage(ByVal pgrList As CProgramKeyCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)
            Dim index As Integer
            Dim newSmimeList As New CSMimeSettingList
            Dim nameProgram As CAddressInfo
            Dim delSmimeList As New CSMimeSettingList
            For index = 0 To pgrList.Count - 1
                nameProgram = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(CInt(pgrList(index).KeyNo) - 1).SendConfiguration.AddressInfo
                If pgrList(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If nameProgram.SmimeSetting.Equals(pgrList(index).SendConfiguration.AddressInfo.SmimeSetting) = False Then
                        newSmimeList.Add(pgrList(index).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If nameProgram.SmimeData = "Exist" Then
                        delSmimeList.Add(nameProgram.SmimeSetting)
                    End If
                End If
                nameProgram = Nothing
            Next

            addList = newSmimeList
            delList = delSmimeList
        End Sub
        Private Sub getDeleteSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, ByRef delList As CSMimeSettingList)

        End Sub

        ''' <summary>
        ''' Sends a change-owner request making each Private box Public and skips boxes with any
        ''' other attribute. The result starts True, so an empty list or a list with no private
        ''' boxes returns True. The first NAK stores the fault and returns False, and any exception
        ''' also returns False.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            Const startIndex As Integer = 0
            Const recordCounter As Integer = 1000
            Dim sPrefixMessage As String
            Dim sSuffixMessage As String
            ChangeBoxTypeToPublic = True
            ' The status text is the message, the total, the item number and the total again. For
            ' example, with 5 boxes the third reads message 5/3/5.
            sPrefixMessage = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerMsg") & oUserBoxList.Count & "/"
            sSuffixMessage = "/" & oUserBoxList.Count
            Try
                For nIndex As Integer = 0 To oUserBoxList.Count - 1
                    Dim oUserBoxListItem As CBoxInfo = oUserBoxList.Item(nIndex)

                    ' Privateボックスのみ処理
                    If oUserBoxListItem.ComInf.BoxAttribute.Attribute = "Private" Then
                        RaiseEvent NextDevice(sPrefixMessage & (nIndex + 1) & sSuffixMessage)

                        ' The request's TrackID element is filled from sRequestUserType, which
                        ' holds "1". The fixed start index 0 and record count 1000 are passed to
                        ' Request with the XML.
                        Dim sRequestUserType As String = "1"
                        Dim reqString As String = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, sRequestUserType, oUserBoxListItem.BoxID)

                        ' ログ出力
                        myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", reqString)

                        ' リクエスト送信
                        Dim DeviceRes As String = m_Req.Request("AppReqChangeUserBoxOwner", startIndex, recordCounter, reqString)
                        ' ログ出力
                        myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", DeviceRes)

                        ' The raw response is kept before the ACK check, so a NAK's text remains
                        ' available after the failure.
                        m_Response = DeviceRes
                        If CMessageUtility.IsAck(DeviceRes, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(DeviceRes, m_MessageNamespace)
                            ChangeBoxTypeToPublic = False
                            log("ChangeBoxTypeToPublic", False, oUserBoxListItem.BoxID, "Public")
                            Exit Function
                        Else
                            log("ChangeBoxTypeToPublic", True, oUserBoxListItem.BoxID, "Public")
                        End If
                    End If
                Next
            Catch ex As Exception
                ChangeBoxTypeToPublic = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

        End Function
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Reflection target for NowExcutingStatus; it re-raises the status as NextDevice.
        ''' </summary>
        Public Sub OnNextDevice(ByVal sStatus As String)
            RaiseEvent NextDevice(sStatus)
        End Sub
        ''' <summary>
        ''' Called by m_DevReqManager for both registered report names. Result reports fold into
        ''' m_PackageWriteResult and the executed counts, and the last file ends polling. Status
        ''' reports update the status text and reset the countdown. Every exception is swallowed.
        ''' </summary>
        Private Sub DevRptCallBack(ByVal sender As Object, ByVal e As DevReqCallbackArg)
            Dim cd As Boolean = True
            Dim resultType As String
            Dim DevRptSetPackageDataResultObj As New CDevRptSetPackageDataResult
            Dim DevRptSetPackageDataStatusObj As New CDevRptSetPackageDataStatus
            Dim LogResult As Boolean = False
            Dim count As Integer

            Try
                ' Reports from any address other than the managed host are ignored.
                If e.DeviceInfo.IPAddress.Equals(toIpAddress(m_DeviceManagementInfo.HostAddress)) = True Then
                    ' イベント通知先監視対象内
                    If e.OpenAPIMsgName.Equals("DevRptSetPackageDataResult") = True Then
                        ' 書き込み完了通知
                        DevRptSetPackageDataResultObj = CMessageUtility.SetDevRptSetPackageDataResult(e.OpenAPIMessage.OuterXml, m_MessageNamespace)
                        ' The final file result decides completion. Success keeps the accumulated
                        ' result, because cd is True, while failure forces False. Setting
                        ' m_ReceivedRptCallback then ends the polling loop.
                        If DevRptSetPackageDataResultObj.FileID = FILEID_LAST Then
                            ' 最終メッセージを受信した場合は書き込み処理完了とする
                            If DevRptSetPackageDataResultObj.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                                m_PackageWriteResult = m_PackageWriteResult And cd
                            Else
                                m_PackageWriteResult = False
                            End If
                            m_ReceivedRptCallback = True
                        Else
                            If DevRptSetPackageDataResultObj.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                                resultType = "I"
                                LogResult = True
                            Else
                                resultType = "E"
                                LogResult = False
                            End If
                            ' Any failed intermediate report lowers the overall result for good,
                            ' since it is combined with And.
                            m_PackageWriteResult = m_PackageWriteResult And LogResult
                            ' Result部は Attribute RequestItem --------------------------------
                            Select Case DevRptSetPackageDataResultObj.RequestItem
                                Case CDevRptSetPackageDataResult.RequestItemEnum.Abbr
                                    ' Abbr
                                    log("SetPackageDataResult", LogResult, CSdkSequence.GetMessageResource("Abbr"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("Abbr")))
                                    If DevRptSetPackageDataResultObj.ResultInfo.SetErrorList Is Nothing Then
                                        count = 0
                                    Else
                                        count = DevRptSetPackageDataResultObj.ResultInfo.SetErrorList.Length
                                        Dim currentInfo As CSetErrorInfo
                                        For Each currentInfo In DevRptSetPackageDataResultObj.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("RegistAbbr") & "({1})", currentInfo.ID, currentInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    ' Example: 40 abbreviations targeted with 2 error entries
                                    ' gives 38 executed.
                                    m_nAbbrExecutedCount = m_nAbbrTargetCount - count
                                Case CDevRptSetPackageDataResult.RequestItemEnum.AbbrSmime
                                    ' Abbr Smime
                                    log("SetPackageDataResult", LogResult, CSdkSequence.GetMessageResource("AbbrSmime"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("AbbrSmime")))
                                    If DevRptSetPackageDataResultObj.ResultInfo.SetErrorList Is Nothing Then
                                        count = 0
                                    Else
                                        count = DevRptSetPackageDataResultObj.ResultInfo.SetErrorList.Length
                                        Dim currentInfo As CSetErrorInfo
                                        For Each currentInfo In DevRptSetPackageDataResultObj.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("WriteAbbrSmime") & "({1})", currentInfo.ID, currentInfo.SetErrorCode), False)
                                        Next
                                    End If
                                Case CDevRptSetPackageDataResult.RequestItemEnum.BiometricAuthData
                                    ' BiometricAuthData
                                    log("SetPackageDataResult", LogResult, CSdkSequence.GetMessageResource("UserAuthData"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserAuthData")))
                                    If DevRptSetPackageDataResultObj.ResultInfo.SetErrorList Is Nothing Then
                                        count = 0
                                    Else
                                        count = DevRptSetPackageDataResultObj.ResultInfo.SetErrorList.Length
                                        Dim currentInfo As CSetErrorInfo
                                        For Each currentInfo In DevRptSetPackageDataResultObj.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("SetUserAuthData") & "({1})", currentInfo.ID, currentInfo.SetErrorCode), False)
                                        Next
                                    End If
                                Case CDevRptSetPackageDataResult.RequestItemEnum.CardAuthData
                                    ' CardAuthData
                                    log("SetPackageDataResult", LogResult, CSdkSequence.GetMessageResource("UserAuthData"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserAuthData")))
                                    If DevRptSetPackageDataResultObj.ResultInfo.SetErrorList Is Nothing Then
                                        count = 0
                                    Else
                                        count = DevRptSetPackageDataResultObj.ResultInfo.SetErrorList.Length
                                        Dim currentInfo As CSetErrorInfo
                                        For Each currentInfo In DevRptSetPackageDataResultObj.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("SetUserAuthData") & "({1})", currentInfo.ID, currentInfo.SetErrorCode), False)
                                        Next
                                    End If
                                Case CDevRptSetPackageDataResult.RequestItemEnum.GroupAbbr
                                    ' GroupAbbr
                                    log("SetPackageDataResult", LogResult, CSdkSequence.GetMessageResource("GroupAbbr"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("GroupAbbr")))
                                    If DevRptSetPackageDataResultObj.ResultInfo.SetErrorList Is Nothing Then
                                        count = 0
                                    Else
                                        count = DevRptSetPackageDataResultObj.ResultInfo.SetErrorList.Length
                                        Dim currentInfo As CSetErrorInfo
                                        For Each currentInfo In DevRptSetPackageDataResultObj.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("RegistGroupAbbr") & "({1})", currentInfo.ID, currentInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    m_nGroupAbbrExecutedCount = m_nGroupAbbrTargetCount - count
                                Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramKey
                                    ' ProgramKey
                                    log("SetPackageDataResult", LogResult, CSdkSequence.GetMessageResource("ProgramKey"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("ProgramKey")))
                                    If DevRptSetPackageDataResultObj.ResultInfo.SetErrorList Is Nothing Then
                                        count = 0
                                    Else
                                        count = DevRptSetPackageDataResultObj.ResultInfo.SetErrorList.Length
                                        Dim currentInfo As CSetErrorInfo
                                        For Each currentInfo In DevRptSetPackageDataResultObj.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("RegistProgramKey") & "({1})", currentInfo.ID, currentInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    m_nProgramKeyExecutedCount = m_nProgramKeyTargetCount - count
                                Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramSmime
                                    ' Program key Smime
                                    log("SetPackageDataResult", LogResult, CSdkSequence.GetMessageResource("ProgramKeySmime"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("ProgramKeySmime")))
                                    If DevRptSetPackageDataResultObj.ResultInfo.SetErrorList Is Nothing Then
                                        count = 0
                                    Else
                                        count = DevRptSetPackageDataResultObj.ResultInfo.SetErrorList.Length
                                        Dim currentInfo As CSetErrorInfo
                                        For Each currentInfo In DevRptSetPackageDataResultObj.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("WriteProgramKeySmime") & "({1})", currentInfo.ID, currentInfo.SetErrorCode), False)
                                        Next
                                    End If
                                Case CDevRptSetPackageDataResult.RequestItemEnum.Track
                                    ' Track
                                    log("SetPackageDataResult", LogResult, CSdkSequence.GetMessageResource("TrackSetting"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("TrackSetting")))
                                    If DevRptSetPackageDataResultObj.ResultInfo.SetErrorList Is Nothing Then
                                        count = 0
                                    Else
                                        count = DevRptSetPackageDataResultObj.ResultInfo.SetErrorList.Length
                                        Dim currentInfo As CSetErrorInfo
                                        For Each currentInfo In DevRptSetPackageDataResultObj.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("RegistTrackSetting") & "({1})", currentInfo.ID, currentInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    m_nTrackExecutedCount = m_nTrackTargetCount - count
                                Case CDevRptSetPackageDataResult.RequestItemEnum.UserAuth
                                    ' UserAuth
                                    log("SetPackageDataResult", LogResult, CSdkSequence.GetMessageResource("UserSetting"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserSetting")))
                                    If DevRptSetPackageDataResultObj.ResultInfo.SetErrorList Is Nothing Then
                                        count = 0
                                    Else
                                        count = DevRptSetPackageDataResultObj.ResultInfo.SetErrorList.Length
                                        Dim currentInfo As CSetErrorInfo
                                        For Each currentInfo In DevRptSetPackageDataResultObj.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("RegistUserAuthSetting") & "({1})", currentInfo.ID, currentInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    m_nUserExecutedCount = m_nUserTargetCount - count
                                Case CDevRptSetPackageDataResult.RequestItemEnum.Photo
                                    ' Photo
                                    log("SetPackageDataResult", LogResult, CSdkSequence.GetMessageResource("Photo"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("Photo")))
                                    If DevRptSetPackageDataResultObj.ResultInfo.SetErrorList Is Nothing Then
                                        count = 0
                                    Else
                                        count = DevRptSetPackageDataResultObj.ResultInfo.SetErrorList.Length
                                        Dim currentInfo As CSetErrorInfo
                                        For Each currentInfo In DevRptSetPackageDataResultObj.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("RegistAbbr") & "({1})", currentInfo.ID, currentInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    m_nAbbrTargetCount = m_nAbbrTargetCount - count
                                Case CDevRptSetPackageDataResult.RequestItemEnum.UserBox
                                    ' UserBox
                                    log("SetPackageDataResult", LogResult, CSdkSequence.GetMessageResource("UserBox"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserBox")))
                                    If DevRptSetPackageDataResultObj.ResultInfo.SetErrorList Is Nothing Then
                                        count = 0
                                    Else
                                        count = DevRptSetPackageDataResultObj.ResultInfo.SetErrorList.Length
                                        Dim currentInfo As CSetErrorInfo
                                        For Each currentInfo In DevRptSetPackageDataResultObj.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("RegistAbbr") & "({1})", currentInfo.ID, currentInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    m_nAbbrTargetCount = m_nAbbrTargetCount - count
                            End Select
                        End If
                    ElseIf e.OpenAPIMsgName.Equals("DevRptSetPackageDataStatus") = True Then
                        ' 書き込み状況通知
                        Try
                            ' m_HashTableFileID maps a FileID to a hashtable keyed by message
                            ' kind. Each kind maps CurrentID to the text shown. The first kind
                            ' found in this order is used.
                            DevRptSetPackageDataStatusObj = CMessageUtility.SetDevRptSetPackageDataStatus(e.OpenAPIMessage.OuterXml, m_MessageNamespace)
                            If (Not (DevRptSetPackageDataStatusObj Is Nothing)) Then
                                If m_HashTableFileID.ContainsKey(DevRptSetPackageDataStatusObj.FileID) Then
                                    Dim targetHash As Hashtable = m_HashTableFileID(DevRptSetPackageDataStatusObj.FileID)
                                    Dim paramHash As Hashtable
                                    If targetHash.ContainsKey("DeleteTrackMsg") Then
                                        paramHash = targetHash("DeleteTrackMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteTrackStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    ElseIf targetHash.ContainsKey("SetTrackSettingAppendMsg") Then
                                        paramHash = targetHash("SetTrackSettingAppendMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetTrackStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    ElseIf targetHash.ContainsKey("DeleteUserAuthSettingMsg") Then
                                        paramHash = targetHash("DeleteUserAuthSettingMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteUserStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    ElseIf targetHash.ContainsKey("RegistUserAuthSettingMsg") Then
                                        paramHash = targetHash("RegistUserAuthSettingMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetUserStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    ElseIf targetHash.ContainsKey("CreateUserBoxMsg") Then
                                        paramHash = targetHash("CreateUserBoxMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("CreateUserBoxStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    ElseIf targetHash.ContainsKey("SetUserAuthDataMsg") Then
                                        paramHash = targetHash("SetUserAuthDataMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetUserAuthDataStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    ElseIf targetHash.ContainsKey("DeleteUserAuthDataMsg") Then
                                        paramHash = targetHash("DeleteUserAuthDataMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteUserAuthDataStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    ElseIf targetHash.ContainsKey("SetSMimeMsg") Then
                                        paramHash = targetHash("SetSMimeMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetSMimeStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    ElseIf targetHash.ContainsKey("DeleteSMimeMsg") Then
                                        paramHash = targetHash("DeleteSMimeMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteSMimeStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    ElseIf targetHash.ContainsKey("SetPhotoDataMsg") Then
                                        paramHash = targetHash("SetPhotoDataMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPhotoDataStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    ElseIf targetHash.ContainsKey("SetAbbrMsg") Then
                                        paramHash = targetHash("SetAbbrMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetAbbrStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    ElseIf targetHash.ContainsKey("DeleteAbbrMsg") Then
                                        paramHash = targetHash("DeleteAbbrMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteAbbrStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    ElseIf targetHash.ContainsKey("SetGroupAbbrMsg") Then
                                        paramHash = targetHash("SetGroupAbbrMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetGroupAbbrStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    ElseIf targetHash.ContainsKey("DeleteGroupAbbrMsg") Then
                                        paramHash = targetHash("DeleteGroupAbbrMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteGroupAbbrStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    ElseIf targetHash.ContainsKey("DeleteProgramKeyMsg") Then
                                        paramHash = targetHash("DeleteProgramKeyMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteProgramKeyStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    ElseIf targetHash.ContainsKey("SetProgramKeyMsg") Then
                                        paramHash = targetHash("SetProgramKeyMsg")
                                        RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetProgramKeyStatusMsg"), paramHash(DevRptSetPackageDataStatusObj.CurrentID).ToString))
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        ' Placed after the inner Try, so even a report that fails to format still
                        ' extends the wait by up to 50 more polls.
                        m_CountDownValue = Convert.ToInt32(50.0)
                    End If
                End If
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Queues address changes as a package: S/MIME deletions, deletions of program keys, groups
        ''' and abbreviations, then abbreviation, photo, group, program-key and S/MIME
        ''' registrations. It then starts the package and polls for reports. The report callbacks
        ''' are registered first and removed in Finally.
        ''' </summary>
        Protected Function WriteAddressDataByPackage(ByVal oRegistAbbrList As CAbbrCollection, ByVal oRegistProgramList As CProgramKeyCollection) As Boolean
            Dim deviceNetDescription As DeviceNetDescription = Nothing

            Try
                ' A fresh FileID map for each package, so status reports resolve only against
                ' files from this package.
                m_HashTableFileID = New Hashtable()

                Dim oDeleteAbbrSmimeList As CSMimeSettingList = Nothing
                Dim oDeleteProgramKeySmimeList As CSMimeSettingList = Nothing
                Dim oRegistAbbrSmimeList As CSMimeSettingList = Nothing
                Dim oRegistProgramKeySmimeList As CSMimeSettingList = Nothing
                getSetAbbrSmimeListForPackage(oRegistAbbrList, oRegistAbbrSmimeList, oDeleteAbbrSmimeList)
                getSetProgramSmimeListForPackage(oRegistProgramList, oRegistProgramKeySmimeList, oDeleteProgramKeySmimeList)

                ' ファームウェアバージョンに合わせてデータ更新
                Me.updateForVersion()

                ' ファイルID初期化
                m_FileID = 0

                deviceNetDescription = New DeviceNetDescription
                deviceNetDescription.IPAddress = toIpAddress(m_DeviceManagementInfo.HostAddress)

                m_ReceivedRptCallback = False

                'SDK初期化
                m_DevReqManager = DevReqManagerFactory.CreateInstance()
                ' Receives the 600-second callback timeout expressed in milliseconds.
                m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)

                ' SSLのON/OFF
                If m_Req.UseSSL = True Then
                    m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = m_CallBackPortSsl
                Else
                    m_DevReqManager.IsSSL = False
                    m_CurrentCallbackPort = m_CallBackPort
                End If
                Dim deviceInfoFolder As String = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
                Dim workFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                workFolder = workFolder & deviceInfoFolder
                m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", workFolder)

                ' Both report names route to DevRptCallBack for the device's address, and both are
                ' removed in Finally.
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", (New DRADEVIO.OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf DevRptCallBack)), deviceNetDescription, m_CurrentCallbackPort)
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", (New DRADEVIO.OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf DevRptCallBack)), deviceNetDescription, m_CurrentCallbackPort)

                ' 名称削除（プログラムキーSMIME）
                If DeleteProgramKeySmimeByPackage(oDeleteProgramKeySmimeList) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If
                ' 名称削除（SMIME）
                If DeleteAbbrSmimeByPackage(oDeleteAbbrSmimeList) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If
                ' プログラムキー削除
                If DeleteProgramKeyByPackage(m_nProgramKeyExecutedCount, 0) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If
                If DeleteGroupAbbrByPackage(m_nGroupAbbrExecutedCount, 0) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If
                If DeleteAbbrByPackage(m_nAbbrExecutedCount, 0) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If

                ' 登録（個別短縮）
                If WriteAbbrByPackage(m_nAbbrExecutedCount, oRegistAbbrList, 0) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                ' 写真データ設定
                If WriteAbbrPhotoDataByPackage() = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                ' 登録（グループ短縮）
                If WriteGroupAbbrByPackage() = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_GROUPABBR
                    Return False
                End If
                ' プログラムキー設定
                If WriteProgramKeyByPackage(oRegistProgramList) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
                ' 名称登録（SMIME）
                If WriteAbbrSmimeByPackage(oRegistAbbrSmimeList) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
                ' 名称登録（プログラムキーSMIME）
                If WriteProgramKeySmimeByPackage(oRegistProgramKeySmimeList) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
                ' Set just before the start, so reports arriving afterwards begin from True.
                m_PackageWriteResult = True
                ' ファイルの書き込み完了は、SetPackageDataStartのErrorInfoで評価する
                WriteStartByPackage()
                ' Each poll sleeps 3 seconds, and checkTime caps the loop at 7200 polls, about 6
                ' hours. With no reports, the countdown reaches zero on the 50th poll after 49
                ' sleeps, about 147 seconds, and the result becomes False.
                Dim checkTime As Integer = 7200
                ' 状態報告待ちのカウント
                m_CountDownValue = Convert.ToInt32(50.0)
                For index As Integer = 1 To checkTime
                    ' コールバックメッセージを受信したら終了
                    If m_ReceivedRptCallback = True Then
                        Exit For
                    End If

                    ' タイマーに応じてプログレス設定を通知
                    RaiseProgressEvent(m_ProgressValue)

                    m_CountDownValue = m_CountDownValue - 1
                    If m_CountDownValue <= 0 Then
                        m_PackageWriteResult = False
                        Exit For
                    End If

                    System.Threading.Thread.Sleep(3000)
                Next
                ' Running out the countdown fails. Otherwise the result is whatever the callbacks
                ' left behind, which is True when no failure was reported.
                Return m_PackageWriteResult
            Catch ex As Exception
                ' An exception fails the write, and Finally still removes the callbacks.
                Return False
            Finally
                Try
                    If Not (m_DevReqManager Is Nothing) Then
                        Try
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", deviceNetDescription, m_CurrentCallbackPort)
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", deviceNetDescription, m_CurrentCallbackPort)
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try
                m_DevReqManager = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Converts abbreviations by m_OapVersion and collects fax abbreviation numbers normalized
        ''' through Convert.ToInt32; for example, 007 becomes 7. It then converts groups and
        ''' collects fax groups, and finally converts program keys using both lists. This order is
        ''' needed because each pass uses results from the one before.
        ''' </summary>
        Private Sub updateForVersion()
            Dim bKeyFormat As Boolean = True
            Dim fIfaxMaxResolutionUSF As Boolean
            ' When the device's Ifax maximum resolution is not exactly UltraSuperFine, every Ifax
            ' abbreviation and program key gets its 600x600 capability set to false.
            If "UltraSuperFine".Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then
                fIfaxMaxResolutionUSF = True
            End If
            Dim lstFaxAbbrNo As New Specialized.StringCollection
            Dim lstFaxGroupAbbrNo As New Specialized.StringCollection
            For Each abbr As CAbbr In m_targetDevice.DeviceData.Address.AbbrCollection
                CVersionConvertUtility.UpdateAbbr(abbr, m_OapVersion)
                If CVersionConvertUtility.IsFaxAddress(abbr) Then
                    lstFaxAbbrNo.Add(Convert.ToInt32(abbr.AbbrNo).ToString)
                End If
                If fIfaxMaxResolutionUSF = False AndAlso "Ifax".Equals(abbr.SendConfiguration.AddressInfo.SendMode) Then
                    abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                End If
            Next

            CVersionConvertUtility.UpdateGroup(m_targetDevice.DeviceData.Address.GroupAbbrCollection, m_targetDevice.DeviceData.Address.AbbrCollection, m_OapVersion)

            For Each group As CGroupAbbr In m_targetDevice.DeviceData.Address.GroupAbbrCollection
                If group.SendGroup = "Fax" Then
                    lstFaxGroupAbbrNo.Add(Convert.ToInt32(group.GroupAbbrNo).ToString)
                End If
            Next

            For Each pgr As CProgramKey In m_targetDevice.DeviceData.Address.ProgramKeyCollection
                CVersionConvertUtility.UpdateProgramKey(pgr, lstFaxAbbrNo, lstFaxGroupAbbrNo, m_OapVersion, bKeyFormat)
                If fIfaxMaxResolutionUSF = False AndAlso "Ifax".Equals(pgr.SendConfiguration.AddressInfo.SendMode) Then
                    pgr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                End If
            Next
        End Sub

        ''' <summary>
        ''' The package form of WriteAuthData. It repeats the conflict checks, builds the
        ''' package-variant lists, registers report callbacks, queues deletions and registrations,
        ''' starts the package and polls. Counter clears and the operation level are sent
        ''' individually only after the package has finished.
        ''' </summary>
        Protected Function WriteAuthDataByPackage(ByVal bolIsBioMetric As Boolean, ByVal bolIsIcCard As Boolean) As Boolean
            Dim nTrackCount As Integer
            Dim nUserCount As Integer
            Dim timeout As Boolean
            ' 生体認証で登録されているユーザー数と必要になる生体認証登録者数は一致するものとする
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) = False Then
                LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If
            ' 認証および印刷モードは同じか？
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuth _
                    OrElse m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                If m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            Dim isDeleteLdapUser As Boolean = True
            If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                isDeleteLdapUser = False
            End If

            ' バイオメトリック登録データを準備する
            Dim bioRegistUserList As CUserInfoCollection = Nothing
            Dim bioDeleteUserList As CUserInfoCollection = Nothing
            ' ICカード登録データを準備する
            Dim cardRegistUserList As CUserInfoCollection = Nothing
            Dim cardDeleteUserList As CUserInfoCollection = Nothing

            Dim deviceNetDescription As DeviceNetDescription = Nothing

            Dim localRegistUserList As CUserInfoCollection
            Dim localPublicUser As CUserInfo
            Dim localRegistTrackList As CTrackInfoCollection
            Dim localAppendUserList As CUserInfoCollection
            Dim localDeleteUserList As CUserInfoCollection
            Dim localDeleteTrackList As CTrackInfoCollection
            Dim oCreateUserBoxList As CUserBoxList

            Try
                ' ファイルID初期化
                m_FileID = 0
                ' FileID numbering and the FileID map restart for this package, which
                ' DevRptCallBack uses to label status reports.
                m_HashTableFileID = New Hashtable()

                deviceNetDescription = New DeviceNetDescription
                deviceNetDescription.IPAddress = toIpAddress(m_DeviceManagementInfo.HostAddress)

                m_ReceivedRptCallback = False

                'SDK初期化
                m_DevReqManager = DevReqManagerFactory.CreateInstance()
                m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)

                ' SSLのON/OFF
                If m_Req.UseSSL = True Then
                    m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = m_CallBackPortSsl
                Else
                    m_DevReqManager.IsSSL = False
                    m_CurrentCallbackPort = m_CallBackPort
                End If
                Dim deviceInfoFolder As String = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
                Dim workFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                workFolder = workFolder & deviceInfoFolder
                m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", workFolder)

                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", (New DRADEVIO.OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf DevRptCallBack)), deviceNetDescription, m_CurrentCallbackPort)
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", (New DRADEVIO.OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf DevRptCallBack)), deviceNetDescription, m_CurrentCallbackPort)

                ' 本体に登録データを準備する
                ' 1.ICカード情報なしでユーザリストを作成する
                ' 2.バイオメトリック登録データを生成する
                ' 3.IcCard登録データを生成する
                ' 4.1.のユーザリストからICカード用のボタンを追加する

                ' 登録データを準備する
                ' 1.ICカード情報なしで登録ユーザリストを作成する
                localRegistUserList = CAuthDataUtility.CreateRegistUserListForPackage(m_targetDevice)
                localPublicUser = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
                localRegistTrackList = CAuthDataUtility.CreateRegistTrackListForPackage(m_targetDevice)
                localAppendUserList = CAuthDataUtility.CreateAppendUserList(m_targetDevice)
                If bolIsBioMetric = True Then
                    bioRegistUserList = CAuthDataUtility.CreateBiometricRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, localRegistUserList)
                    bioDeleteUserList = CAuthDataUtility.CreateBiometricDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, localRegistUserList)
                End If
                If bolIsIcCard = True Then
                    cardRegistUserList = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, localRegistUserList)
                    cardDeleteUserList = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, localRegistUserList)
                End If

                ' 本体に登録データを準備する
                ' 1.ICカード情報なしで登録ユーザリストを作成する
                localRegistUserList.Clear()
                localRegistUserList = CAuthDataUtility.CreateRegistUserListOmitIcCardForPackage(m_targetDevice)

                localDeleteUserList = CAuthDataUtility.CreateDeleteUserList(m_targetDevice)
                localDeleteTrackList = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

                ' デバイス認証情報設定
                If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = CEnumDefine.EEditFlag.Registered AndAlso WriteDevicePermanentSetting_Authentication() = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
                ' DeviceDataB02 takes the edited auth setting whether or not it was written above.
                m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy()

                ' パブリックユーザ追加
                If Me.isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    ' As in WriteAuthData, a failed public-user write sets SET_AUTHSETTING without
                    ' stopping the package.
                    If WritePublicUser() = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
                    End If
                End If

                ' トラック情報削除
                If DeleteTrackByPackage(localDeleteTrackList, nTrackCount, 0) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If

                ' Track設定
                If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    'データをセットする
                    If WriteTrackByPackage(localRegistTrackList, nTrackCount, 0) = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                End If

                ' ユーザー認証設定削除
                If DeleteUserByPackage(localDeleteUserList, nUserCount, 0) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                ' ユーザー認証設定
                If Me.isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        ' 登録済みユーザリストのTrackID,TrackNameを取得したTrackデータとリンクさせる
                        Me.updateLinkTrackID(localRegistUserList, m_targetDevice.DeviceData.Authentication.TrackCollection)
                    End If

                    ' ユーザー認証情報設定
                    If WriteUserByPackage(localRegistUserList, nUserCount, 0) = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If
                    ' biometricの登録ユーザー情報を再登録してAuthNoを更新
                    If bolIsBioMetric = True Then
                        ' Runs after the users are queued, so the biometric and card lists take
                        ' AuthNo values from the queued list.
                        CAuthDataUtility.UpdateAuthNo(localRegistUserList, bioRegistUserList)
                    End If
                    If bolIsIcCard = True Then
                        CAuthDataUtility.UpdateAuthNo(localRegistUserList, cardRegistUserList)
                    End If
                    ' 本体に登録データを準備する
                    ' 3.バイオメトリック登録データを生成する
                    ' 4.IcCard登録データを生成する
                    ' 5.1.のユーザリストからICカード用のボタンを追加する

                    'biometric, icカードの認証登録を行っていた場合、その処理を追加
                    If bolIsBioMetric = True Then
                        If DeleteUserAuthDataByPackage(bioDeleteUserList) = False Then
                            LastError = CSdkSequence.ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If WriteUserAuthDataByPackage(bioRegistUserList) = False Then
                            LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                    If bolIsIcCard = True Then
                        If DeleteUserAuthDataByPackage(cardDeleteUserList) = False Then
                            LastError = CSdkSequence.ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If WriteUserAuthDataByPackage(cardRegistUserList) = False Then
                            LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                End If

                ' 認証方式で「認証しない」以外の場合はボックスを作成する
                If m_CreateUserBoxAuto = True AndAlso m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() = False Then
                    Dim oCreateBoxUserList As New ArrayList
                    oCreateUserBoxList = CAuthDataUtility.CreateRegistBoxList(localAppendUserList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, oCreateBoxUserList)
                    ' ボックス作成
                    If CreateUserPrivateBoxByPackage(oCreateUserBoxList, m_BoxNameToUserName) = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If
                End If

                m_PackageWriteResult = True
                ' ファイルの書き込み完了は、SetPackageDataStartのErrorInfoで評価する
                WriteStartByPackage()
                Dim checkTime As Integer = 7200
                ' 状態報告待ちのカウント
                m_CountDownValue = Convert.ToInt32(50.0)
                For index As Integer = 1 To checkTime
                    ' コールバックメッセージを受信したら終了
                    If m_ReceivedRptCallback = True Then
                        Exit For
                    End If

                    ' タイマーに応じてプログレス設定を通知
                    RaiseProgressEvent(m_ProgressValue)

                    m_CountDownValue = m_CountDownValue - 1
                    If m_CountDownValue <= 0 Then
                        ' Unlike the address package, a timeout here returns False directly and
                        ' leaves m_PackageWriteResult unchanged.
                        timeout = True
                        Exit For
                    End If

                    System.Threading.Thread.Sleep(3000)
                Next
                If timeout Then
                    Return False
                End If

                'ユーザーauth時trackカウンタクリア
                If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If ClearTrackCounter(localRegistTrackList) = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If
                End If

                ' 認証ユーザーのカウンタクリア
                If Me.isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If ClearUserCounter(localRegistUserList) = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If
                End If

                '2009/10/23 Addition
                'オペレーションレベル情報設定
                IsModedOperation = isModifiedOperationLevel()

                If IsModedOperation Then
                    If WriteOperationLevelSetting() = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If
            Finally
                localRegistUserList = Nothing
                localPublicUser = Nothing
                localRegistTrackList = Nothing
                oCreateUserBoxList = Nothing

                bioRegistUserList = Nothing
                bioDeleteUserList = Nothing
                cardRegistUserList = Nothing
                cardDeleteUserList = Nothing

                localDeleteUserList = Nothing
                localDeleteTrackList = Nothing
                localAppendUserList = Nothing
                RaiseEvent NextDevice("")

                Try
                    If Not (m_DevReqManager Is Nothing) Then
                        Try
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", deviceNetDescription, m_CurrentCallbackPort)
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", deviceNetDescription, m_CurrentCallbackPort)
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try
                m_DevReqManager = Nothing
            End Try
            ' Reached only when the Try ends without an early Return. It returns whatever the
            ' callbacks left: True unless a failure was reported.
            Return m_PackageWriteResult
        End Function
    End Class
End Namespace
