' Loads a device's detailed information, either by connecting to the device or by reusing the
' locally cached copy, and reports the outcome through the IComExecutable members. Execute is the
' entry point: it may first prompt for the admin password and reads the cache. When a reload is
' forced or the load configuration asks for device data, it calls LoadDeviceInfo, merges the
' freshly loaded sections into the result and saves the cache; otherwise ConfirmAdmin only checks
' that connecting and logging in succeed. LoadDeviceInfo runs connect, SSL confirmation and login,
' then a fixed series of Get* phases, then the API methods whose names those phases leave in a
' list, which it invokes by reflection. Dialogs run on the parent form's thread through Invoke and
' hand their outcome back in shared dialog fields, while the progress and pause events keep the
' caller informed.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Converter

Namespace SdkLibV69.ComSequence
    Public Class CDetailInfoLoadSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ' 返値
        Dim m_ResultDevice As DataObjectV69.CDevice

        ''' <summary>
        ''' Key handed to both the cache read and the cache write in Execute.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' When True and the admin password is not saved, Execute asks for it before anything is
        ''' read from the cache or the device.
        ''' </summary>
        Private m_ConfirmPassword As Boolean
        ''' <summary>
        ''' When True, LoadDeviceInfo shows the certificate warning after an SSL connection, or the
        ''' no-SSL warning otherwise, and stops unless the user accepts.
        ''' </summary>
        Private m_ConfirmSsl As Boolean
        ''' <summary>
        ''' True forces a device load whatever the load configuration says, and makes Execute copy
        ''' the device-setting, user-auth and address-book sections into the result.
        ''' </summary>
        Private m_Reload As Boolean = False
        ''' <summary>
        ''' Name of the API method being invoked by reflection; it is copied to m_LastErrorApi when
        ''' that method fails.
        ''' </summary>
        Private m_CurrentApiName As String

        ''' <summary>
        ''' The folders go to the base constructor; the remaining flags steer Execute as described
        ''' on their fields.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _ConfirmPassword As Boolean, ByVal _ConfirmSsl As Boolean, ByVal _Reload As Boolean)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_ConfirmPassword = _ConfirmPassword
            m_ConfirmSsl = _ConfirmSsl
            m_Reload = _Reload
        End Sub

        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' True after a successful device load or admin confirmation; forced to False when the
        ''' thread is aborted.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Form that owns every dialog and on whose thread each one is shown through Invoke, so
        ''' Parent must be set whenever a dialog can appear.
        ''' </summary>
        Private m_ParentForm As System.Windows.Forms.Form

        ''' <summary>
        ''' Parameterless delegate used to marshal each show method onto the parent form's thread.
        ''' </summary>
        Public Delegate Sub showMessageDelegate()

        Public Sub Execute() Implements IComExecutable.Execute
            Try
                System.Windows.Forms.Application.DoEvents()
                RaiseEvent NextProgress(10)
                RaiseEvent NextDevice("")

                If m_ConfirmPassword Then
                    ' The prompt is only shown when no password is saved; a saved password goes
                    ' straight on to the cache read.
                    If Not m_DeviceManagementInfo.AdminInfo.SavePassword Then
                        frmAdminPasswordInputView = New Gui.AdminPasswordInputView
                        ' Reset before each dialog so that a result left over from an earlier
                        ' dialog is never read as this one's.
                        myDialogResult = DialogResult.None
                        frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo

                        progressSuspend()
                        ' Invoke blocks until showAdminPasswordInputView returns, so
                        ' myDialogResult already holds the dialog's result when the next line
                        ' reads it.
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                        If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            m_LastError = ESDKLIBERROR.USER_CANCEL
                            ' Exit Try still runs the Finally block, which disposes the dialog and
                            ' raises TakEnd and the final progress event.
                            Exit Try
                        Else
                            ' Takes back the settings as edited in the dialog; they are then used
                            ' for the cache lookup and the device login.
                            m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                            DisposeDialogs()
                        End If
                        progressResume()
                    End If
                End If
                ' Reads the cached device for these settings; when there is no cache an empty
                ' CDevice is used, so every later step has a device to work on.
                m_targetDevice = CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                If m_targetDevice Is Nothing Then
                    m_targetDevice = New DataObjectV69.CDevice
                End If

                ' An empty Installed value means the cache holds no HDD information, and the HDD
                ' is then taken as installed. LoadDeviceInfo later compares m_HddState with the
                ' option data it loads fresh.
                If String.IsNullOrEmpty(m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) Then
                    m_HddState = True
                Else
                    m_HddState = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
                End If

                ' The result starts as the cached device's Copy, so any section not replaced below
                ' keeps its cached value.
                m_ResultDevice = m_targetDevice.Copy

                m_LastError = ESDKLIBERROR.NO_ERROR
                ' Example: with no reload, the address book set to load but not from the device,
                ' and user auth and device setting not loading, IsOnlyGetFromLastUpdate returns
                ' True and only ConfirmAdmin runs. If any of the three loads from the device,
                ' LoadDeviceInfo runs instead.
                If m_Reload OrElse Not IsOnlyGetFromLastUpdate(m_DeviceManagementInfo) Then
                    m_ExecuteResult = LoadDeviceInfo()

                    If m_ExecuteResult Then

                        ' The admin info, the whole admin setting and the box data are copied on
                        ' every successful load, whatever the configuration.
                        m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy

                        m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy

                        If m_Reload OrElse isLoadFromDevice(m_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.DEVICE_SETTING) Then
                            ' Only the authentication settings part is taken when just the device
                            ' setting came from the device. The next check may replace the whole
                            ' Authentication, which includes that part.
                            m_ResultDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Copy
                        End If

                        If m_Reload OrElse isLoadFromDevice(m_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.USER_AUTH) Then
                            m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                        End If
                        If m_Reload OrElse isLoadFromDevice(m_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.ADDRESS_BOOK) Then
                            m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                            ' The file list stamp and the header/footer fields of the permanent
                            ' setting are copied together with the address book.
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf
                        End If

                        m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()

                        ' DeviceData receives a copy of the fully loaded data, whereas
                        ' DeviceDataB02 mixes cached and freshly loaded sections.
                        m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy

                        ' The whole loaded device is written to the cache, not the merged result.
                        CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)

                    Else
                        ' A failed load that recorded no error code of its own in m_LastError is
                        ' reported as UNKNOWN.
                        If m_LastError = ESDKLIBERROR.NO_ERROR Then
                            m_LastError = ESDKLIBERROR.UNKNOWN
                        End If
                    End If
                Else
                    ' Nothing is read from the device on this path. The result stays the cached
                    ' copy, and only a successful connect and login mark the run as succeeded.
                    If Not ConfirmAdmin() Then
                        Exit Try
                    End If
                    m_ExecuteResult = True
                End If

            Catch ex As Threading.ThreadAbortException
                ' On a thread abort the device session is closed if possible, any failure of
                ' Logout is ignored, and the run is then reported as a user cancel.
                Try
                    Logout()
                Catch ex1 As Exception
                End Try
                Try
                Catch ex1 As Exception
                End Try
                m_ExecuteResult = False
                m_LastError = ESDKLIBERROR.USER_CANCEL

            Catch ex As Exception
                ' A failure to save the cache after a good load leaves the load's result.
                If Not m_ExecuteResult AndAlso m_LastError = ESDKLIBERROR.NO_ERROR Then
                    m_LastError = ESDKLIBERROR.UNKNOWN
                End If
            Finally
                ' Runs on every exit, cancel and abort included: it disposes any dialog still
                ' open, then signals completion and full progress to the listener.
                DisposeDialogs()
                RaiseEvent TakEnd()
                RaiseEvent NextProgress(100)
            End Try
        End Sub

        ''' <summary>
        ''' Returns False as soon as any of address book, user auth or device setting is set to load
        ''' from the device. Otherwise it returns whether at least one of them is set to load at
        ''' all. Example: none loading gives False, so Execute goes to the device anyway, while only
        ''' user auth loading from another source gives True.
        ''' </summary>
        Private Function IsOnlyGetFromLastUpdate(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            Dim myReturnValue As Boolean = True
            Dim myLoadConfig As CLoadConfig

            myLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.ADDRESS_BOOK)
            If myLoadConfig.DoLoad AndAlso myLoadConfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.LOAD_FROM_DEVICE Then
                Return False
            Else
                ' Overwrites the initial True, so the starting value never affects the result.
                myReturnValue = myLoadConfig.DoLoad
            End If

            myLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.USER_AUTH)
            If myLoadConfig.DoLoad AndAlso myLoadConfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.LOAD_FROM_DEVICE Then
                Return False
            Else
                myReturnValue = myReturnValue Or myLoadConfig.DoLoad
            End If

            myLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.DEVICE_SETTING)
            If myLoadConfig.DoLoad AndAlso myLoadConfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.LOAD_FROM_DEVICE Then
                Return False
            Else
                myReturnValue = myReturnValue Or myLoadConfig.DoLoad
            End If

            Return myReturnValue

        End Function

        ''' <summary>
        ''' Connects, confirms SSL, logs in, then loads each configured section into m_targetDevice
        ''' in a fixed order and returns False at the first failing step. Whatever the outcome, the
        ''' Finally block disposes the dialogs, fetches the OpenAPI error when LastError is set,
        ''' logs out and closes the logger.
        ''' </summary>
        Public Function LoadDeviceInfo() As Boolean
            Dim myLoginSuccess As Boolean
            Dim myLoginSuccess2 As Boolean
            ' Starts empty and is handed to the Get* phases; the names it holds afterwards are
            ' invoked by reflection near the end.
            Dim mySupportApiList As New System.Collections.Specialized.StringCollection
            Dim myLoadConfigAddressBook As CLoadConfig
            Dim myLoadConfigUserAuth As CLoadConfig
            Dim myLoadConfigDeviceSetting As CLoadConfig
            Dim myAddHandlerMethod As System.Reflection.MethodInfo
            Dim myReturnValueObj As Object = Nothing
            Dim myThisType As System.Type
            Dim readEvent As System.Reflection.EventInfo
            Dim readEventHandlerType As System.Type
            Dim methInfo As System.Reflection.MethodInfo
            Dim delg As [Delegate]
            Dim invokeArgs() As Object
            Dim SSLFlag As Boolean

            ' Lets the method run even when m_targetDevice was not set beforehand.
            If m_targetDevice Is Nothing Then
                m_targetDevice = New DataObjectV69.CDevice
            End If

            RaiseEvent NextProgress(20)
            ' 対象機器の接続
            Try
                SSLFlag = m_DeviceManagementInfo.OpenApiInfo.SSLOn

                If Not Connect(m_DeviceManagementInfo) Then
                    ' Only a password mismatch in the fault detail earns a second connect attempt
                    ' after the communication settings dialog. Any other connect failure ends with
                    ' CONNECT.
                    If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                        frmCommunicationSetting = New Gui.FCommunicationSetting
                        myDialogResult = DialogResult.None
                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        progressSuspend()
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                        If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        progressResume()
                        m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                        ' The edited settings get a single retry; a second failure ends with
                        ' CONNECT and shows no further dialog.
                        If Not Connect(m_DeviceManagementInfo) Then
                            LastError = ESDKLIBERROR.CONNECT
                            Return False
                        End If
                    Else
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If

                If m_ConfirmSsl Then
                    ' The certificate data from the request is stored in the target device as well
                    ' as shown to the user, so it reaches the result through AdminDeviceInfo.
                    If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                        frmSSLWarning = New Gui.FSSLWarning
                        myDialogResult = DialogResult.None
                        'FSSLWarningのSsl警告表示に必要なパラメタの設定
                        progressSuspend()
                        frmSSLWarning.DeviceName = m_DeviceManagementInfo.RegisterName
                        frmSSLWarning.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                        frmSSLWarning.ModelName = m_DeviceManagementInfo.ModelName
                        frmSSLWarning.GroupName = m_DeviceManagementInfo.GroupName
                        m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer = m_Req.Certificate.Issuer
                        m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject = m_Req.Certificate.Subject
                        m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.notBefore = m_Req.Certificate.GetEffectiveDateString
                        m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.notAfter = m_Req.Certificate.GetExpirationDateString

                        frmSSLWarning.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                        frmSSLWarning.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                        frmSSLWarning.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm

                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf showSSLFrmMessage))

                        ' Only Yes accepts the certificate; any other result, closing the dialog
                        ' included, cancels the load.
                        If myDialogResult = DialogResult.Yes Then
                            m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                        Else
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        ' The dialog is disposed here only on acceptance; on cancel the Finally
                        ' block's DisposeDialogs does it.
                        frmSSLWarning.Dispose()
                        frmSSLWarning = Nothing
                        progressResume()

                    ElseIf m_ConfirmSsl AndAlso Not m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                        progressSuspend()

                        frmSSLNone_Warning = New Gui.FSSLNone
                        myDialogResult = DialogResult.None

                        frmSSLNone_Warning.RegisterName = m_DeviceManagementInfo.RegisterName
                        frmSSLNone_Warning.IpAddress = m_DeviceManagementInfo.HostAddress
                        frmSSLNone_Warning.GroupName = m_DeviceManagementInfo.GroupName
                        frmSSLNone_Warning.ModelName = m_DeviceManagementInfo.ModelName
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowSSLNone_WarningMessage))

                        ' Only OK continues past the no-SSL warning.
                        If myDialogResult <> DialogResult.OK Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If

                        progressResume()
                    End If
                End If

                '認証情報のチェックする
                For i As Integer = 0 To 1
                    ' At most two login attempts are made. After the first failure the password
                    ' dialog is shown, and a second failure ends with LOGIN without another
                    ' prompt.
                    myLoginSuccess = Login()
                    If myLoginSuccess Then
                        Exit For
                    Else
                        If i = 1 Then
                            LastError = ESDKLIBERROR.LOGIN
                            Return False
                        End If

                        frmAdminPasswordInputView = New Gui.AdminPasswordInputView
                        myDialogResult = DialogResult.None
                        frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo

                        progressSuspend()
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))

                        If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                        progressResume()
                    End If
                Next

                ' A nonzero AFTER_LOGIN_WAIT counts as true and is used as the pause in
                ' milliseconds; zero skips the pause.
                If AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                '機種依存の処理
                GetSupportMessage()
                '送信可能なwsdlの連番を取得する
                GetWsdlInf()
                ' m_HddState comes from the cache in Execute. When the cache had an HDD (or no HDD
                ' data) and the device now reports a non-empty Installed value saying none is
                ' installed, m_targetDevice is replaced by a fresh CDevice that keeps only the
                ' certificate info, so everything loaded so far is dropped.
                If GetDeviceInfo_Option() Then
                    '取得したオプション情報からHHD有無情報が移っていなかったら、前回取得していたHDD情報に状態を戻す
                    If Not String.IsNullOrEmpty(m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) Then
                        If m_HddState Then
                            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                                Dim work As New DataObjectV69.CDevice
                                work.AdminDeviceInfo.TbsCertificateInf = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Copy
                                m_targetDevice = work.Copy()
                            End If
                        End If
                    End If
                End If

                ' Progress moves through 20, 30, 50, 80 and 90 between phases, then holds at 95
                ' while the reflected APIs run.
                RaiseEvent NextProgress(30)

                '2.DeviceSettingの取得
                '2.1 共通
                If Not GetAdminDataCommon(mySupportApiList) Then Return False

                ' The common admin data above is loaded on every device load; the full admin data
                ' is loaded only when the device setting is configured to load from the device.
                myLoadConfigDeviceSetting = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.DEVICE_SETTING)
                If myLoadConfigDeviceSetting.DoLoad AndAlso _
                    myLoadConfigDeviceSetting.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.LOAD_FROM_DEVICE Then
                    If Not GetAdminData(mySupportApiList) Then Return False
                End If

                RaiseEvent NextProgress(50)

                '3.認証情報の取得
                myLoadConfigUserAuth = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.USER_AUTH)

                If myLoadConfigUserAuth.DoLoad AndAlso _
                        myLoadConfigUserAuth.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.LOAD_FROM_DEVICE Then
                    If Not GetAuthData(mySupportApiList) Then Return False
                End If

                RaiseEvent NextProgress(80)

                '4.アドレス情報の取得
                myLoadConfigAddressBook = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.ADDRESS_BOOK)
                If myLoadConfigAddressBook.DoLoad AndAlso _
                    myLoadConfigAddressBook.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.LOAD_FROM_DEVICE Then
                    If Not GetAddressData(mySupportApiList) Then Return False
                End If
                RaiseEvent NextProgress(90)

                ' Subscribes OnNextDevice to the NowExcutingStatus event found on the runtime
                ' type, so status text raised during the API calls is passed on as NextDevice. The
                ' event's handler type must match OnNextDevice's single String parameter. A
                ' missing event makes GetEvent return Nothing, which throws and ends the load with
                ' False.
                myThisType = Me.GetType
                readEvent = myThisType.GetEvent("NowExcutingStatus")
                readEventHandlerType = readEvent.EventHandlerType() 'RaiseEventの型
                ' OnNextDevice must stay Public, because GetMethod called with only a name finds
                ' public members only.
                myAddHandlerMethod = GetType(CDetailInfoLoadSequence).GetMethod("OnNextDevice")
                delg = [Delegate].CreateDelegate(readEventHandlerType, Me, myAddHandlerMethod) 'RaiseEventの型でDelegeteを作成
                methInfo = readEvent.GetAddMethod
                invokeArgs = New Object() {delg} 'イベント用にparams(AddressOf)
                methInfo.Invoke(Me, invokeArgs) 'addHandler

                ' These two names are taken out of the list because they are called explicitly
                ' below for devices without multi-card type selection, so they do not also run in
                ' the reflection loop.
                If mySupportApiList.Contains(NameOf(GetUserAuthDataSelect)) Then
                    mySupportApiList.Remove(NameOf(GetUserAuthDataSelect))
                End If
                If mySupportApiList.Contains(NameOf(GetUserAuthDataSelectForCardType2)) Then
                    mySupportApiList.Remove(NameOf(GetUserAuthDataSelectForCardType2))
                End If

                For i As Integer = 0 To mySupportApiList.Count - 1

                    RaiseEvent NextProgress(95)

                    m_CurrentApiName = mySupportApiList(i)
                    ' Each name must match a public method with no parameters on this type. A
                    ' result of Nothing leaves myLoginSuccess2 at its previous value, which is
                    ' False until some call has succeeded.
                    myAddHandlerMethod = myThisType.GetMethod(m_CurrentApiName)
                    myReturnValueObj = myAddHandlerMethod.Invoke(Me, Nothing)
                    If myReturnValueObj IsNot Nothing Then
                        myLoginSuccess2 = Convert.ToBoolean(myReturnValueObj)
                    End If
                    If Not myLoginSuccess2 Then
                        m_LastErrorApi = m_CurrentApiName
                        Return False
                    End If
                Next

                'APIがまだ残っているので仮対応
                myLoadConfigUserAuth = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(InterfaceDefine.CEnumDefine.EFunction.USER_AUTH)
                If myLoadConfigUserAuth.DoLoad AndAlso _
             myLoadConfigUserAuth.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.LOAD_FROM_DEVICE Then
                    ' Multi-card devices load user auth data per enabled card type through the
                    ' package API when m_SupportApiList offers it (that field, not the local
                    ' list). Other devices run the two select-flag calls instead.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.IsMultiCardTypeSelectEnable Then
                        '複数カードに対する認証カードタイプ設定がある機種　新ＡＰＩ　AppReqGetPackageUserAuthData によるユーザ認証情報取得
                        'KM_CARD_DIR_VALID -> Bit0, KM_CARD_DIR_DEFAULT -> Bit1, KM_CARD_DIR_SPARE -> Bit2 固定
                        '暗号化機種についてはKM_CARD_DIR_DEFAULTのみとするため、処理をスキップする
                        If Not IsPKIModeDev() Then

                            If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then

                                For Each cardinfo As Device.AdminSetting.Permanent.Parameter.CEnableCardType _
                                In m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList

                                    ' Stops at the first card type whose load fails.
                                    If Not GetPackageUserAuthDataForMultipleCards(cardinfo.CardType) Then
                                        Return False
                                    End If
                                Next

                            Else
                                '3.2.2 認証情報のSELECT_FLAG取得
                                If Not GetUserAuthData() Then Return False

                            End If

                        End If

                    Else
                        If Not GetUserAuthDataSelect() Then Return False 'CRT機種用の認証時書留に対する２色対応するフラグ
                        If Not GetUserAuthDataSelectForCardType2() Then Return False  'CRT機種用のサブログインを切り替えるフラグ
                    End If
                End If

                ' Box data needs the maximum user box count; a value that Convert.ToInt32 cannot
                ' convert throws, and the Catch turns that into False.
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then Return False


                '2.12. Accepted　GetTaskInfoの戻り値CardTypeが擬似値なので実際に戻せない場合Multipleへ変換する（Mnvzeus5thのとき必要）
                UpdateCardTypeForMnvZeus5th()

                ' 以下、CRTデバイスでしか不要だと思いますが念のため残しました。
                If myLoadConfigAddressBook.DoLoad AndAlso _
                    myLoadConfigAddressBook.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.LOAD_FROM_DEVICE Then

                    ' アドレス帳データのボックス名同期
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    ' Runs after GetBoxData, so the address entries are matched against the
                    ' freshly loaded user box list.
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If

                ' Reaching this line means every phase succeeded; the Finally block still logs out
                ' before True reaches the caller.
                Return True

            Catch ex As Exception
            Finally
                ' Cleanup runs on every exit path, and its own failures are swallowed so that they
                ' never replace the method's result.
                Try
                    DisposeDialogs()
                    RaiseEvent NextProgress(100)
                    ' The error details are fetched before Logout, while the session that produced
                    ' them is still open.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                    End If
                    If AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    Logout()
                    If AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    Try
                        If myLogger IsNot Nothing Then myLogger.Close()
                    Catch ex As Exception
                    End Try
                    GC.Collect()
                Catch ex As Exception
                End Try
            End Try
            ' Reached only after an exception has been swallowed by the empty Catch.
            Return False
        End Function

        ''' <summary>
        ''' Nothing until Execute has copied the cache; after a run it holds the merged result.
        ''' </summary>
        Public Property Device() As DataObjectV69.CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As DataObjectV69.CDevice)
                m_ResultDevice = value
            End Set
        End Property

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' -1 means no fault has been recorded.
                If m_Fault Is Nothing Then Return -1
                Return m_Fault.faultcode
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = Value
            End Set
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' An empty string means no fault has been recorded.
                If m_Fault Is Nothing Then Return ""
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_ParentForm
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_ParentForm = Value
            End Set
        End Property
        ''' <summary>
        ''' Raised with False while a dialog waits for the user and with True when progress may
        ''' continue.
        ''' </summary>
        Public Event PauseProgress(ByVal bParam As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd

        Public Property DeviceManagementInfo() As InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        Public Event NextProgress(ByVal value As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' True when any of user auth, device setting or address book is set to load from the
        ''' device, checked in that order.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

            If isLoadFromDevice(_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.USER_AUTH) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.DEVICE_SETTING) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.ADDRESS_BOOK) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' A function counts as loading from the device only when it is set to load and its option
        ''' is LOAD_FROM_DEVICE.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                       ByVal _Function As InterfaceDefine.CEnumDefine.EFunction) As Boolean
            Dim myLoadConfig As CLoadConfig

            myLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If myLoadConfig.DoLoad AndAlso _
                myLoadConfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.LOAD_FROM_DEVICE Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Each dialog is bracketed by progressSuspend and progressResume, cancel paths included,
        ''' so the listener is not left paused.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
        End Sub

        Private Sub progressResume()
            RaiseEvent PauseProgress(True)
        End Sub

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Empty when no logger exists.
                If myLogger Is Nothing Then Return ""
                Return myLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' Connects and logs in as LoadDeviceInfo does, with the same password-mismatch and
        ''' password retry dialogs but no SSL prompts and no data load. It logs out in its Finally
        ''' block, so a True result only shows that the connection and the credentials work.
        ''' </summary>
        Public Function ConfirmAdmin() As Boolean

            ' m_targetDevice is reset to an empty device. Execute has already copied the cache
            ' into the result, so the result keeps the cached data.
            m_targetDevice = New DataObjectV69.CDevice

            LastError = ESDKLIBERROR.NO_ERROR
            m_DeviceManagementInfo = m_DeviceManagementInfo

            ' 対象機器の接続

            Try
                If Not Connect(m_DeviceManagementInfo) Then
                    If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                        frmCommunicationSetting = New Gui.FCommunicationSetting
                        myDialogResult = DialogResult.None
                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        progressSuspend()
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                        If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        progressResume()
                        m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                        If Not Connect(m_DeviceManagementInfo) Then
                            LastError = ESDKLIBERROR.CONNECT
                            Return False
                        End If
                    Else
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If

                '認証情報のチェックする
                For i As Integer = 0 To 1
                    Dim myLoginSuccess As Boolean

                    myLoginSuccess = Login()
                    If myLoginSuccess Then
                        Exit For
                    Else
                        If i = 1 Then
                            LastError = ESDKLIBERROR.LOGIN
                            Return False
                        End If

                        frmAdminPasswordInputView = New Gui.AdminPasswordInputView
                        myDialogResult = DialogResult.None
                        frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo

                        progressSuspend()
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))

                        If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                        progressResume()
                    End If
                Next

                If AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                Return True

            Catch ex As Exception
            Finally
                Try
                    DisposeDialogs()
                    Logout()
                    If AFTER_LOGIN_WAIT Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    Try
                        If myLogger IsNot Nothing Then myLogger.Close()
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            End Try
            ' Reached only after an exception has been swallowed by the empty Catch.
            Return False
        End Function

        ''' <summary>
        ''' The dialog fields are created on the worker thread, shown on the parent form's thread by
        ''' the show methods below, and disposed by DisposeDialogs.
        ''' </summary>
        Private frmSSLWarning As Gui.FSSLWarning
        Private frmAdminPasswordInputView As Gui.AdminPasswordInputView
        Private frmCommunicationSetting As Gui.FCommunicationSetting
        ''' <summary>
        ''' Written by the show methods on the UI thread and read by the worker after Invoke
        ''' returns.
        ''' </summary>
        Private myDialogResult As System.Windows.Forms.DialogResult
        Private frmSSLNone_Warning As Gui.FSSLNone

        ''' <summary>
        ''' Each show method runs through m_ParentForm.Invoke and stores the modal result in
        ''' myDialogResult for the waiting worker.
        ''' </summary>
        Private Sub showSSLFrmMessage()
            myDialogResult = frmSSLWarning.ShowDialog(m_ParentForm)
        End Sub

        Private Sub showAdminPasswordInputView()
            myDialogResult = frmAdminPasswordInputView.ShowDialog(m_ParentForm)
        End Sub

        Private Sub ShowCommunicationSettingDialog()
            myDialogResult = frmCommunicationSetting.ShowDialog(m_ParentForm)
        End Sub
        Private Sub ShowSSLNone_WarningMessage()
            myDialogResult = frmSSLNone_Warning.ShowDialog(m_ParentForm)
        End Sub

        ''' <summary>
        ''' Each field is checked and then cleared, so repeated calls from Execute and
        ''' LoadDeviceInfo never dispose the same dialog twice.
        ''' </summary>
        Private Sub DisposeDialogs()
            If frmSSLWarning IsNot Nothing Then frmSSLWarning.Dispose()
            If frmAdminPasswordInputView IsNot Nothing Then frmAdminPasswordInputView.Dispose()
            If frmCommunicationSetting IsNot Nothing Then frmCommunicationSetting.Dispose()
            If frmSSLNone_Warning IsNot Nothing Then frmSSLNone_Warning.Dispose()
            frmSSLWarning = Nothing
            frmAdminPasswordInputView = Nothing
            frmCommunicationSetting = Nothing
            frmSSLNone_Warning = Nothing
        End Sub

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
        ''' <summary>
        ''' Relays status text from NowExcutingStatus to this sequence's NextDevice listeners; the
        ''' reflection code in LoadDeviceInfo looks this method up by name.
        ''' </summary>
        Public Sub OnNextDevice(ByVal sStatus As String)
            RaiseEvent NextDevice(sStatus)
        End Sub

        Public Sub ExtractforLacal()
            WsdlExtractZip()
        End Sub

        ''' <summary>
        ''' Starts as E_Public and can only be changed through BoxDeleteOption.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

        ''' <summary>
        ''' Replaces the card type value ExtraCardType_143 with Multiple in the card auth setting
        ''' and in each user's auth data, skipping users that have no UserAuthData. The two parts
        ''' sit in separate Try blocks, so a failure in the first still lets the users be converted;
        ''' the caller ignores the Boolean result.
        ''' </summary>
        Private Function UpdateCardTypeForMnvZeus5th() As Boolean

            '正規表現のライブラリのせいか、%が通過しないことを考慮し別途対応
            Try
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "ExtraCardType_143" Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Multiple"
                End If
            Catch ex As Exception
            End Try

            Try
                For Each u As Device.UserAuth.CUserInfo In m_targetDevice.DeviceDataB02.Authentication.UserCollection
                    If u.UserAuthData Is Nothing Then Continue For
                    If u.UserAuthData.CardType = "ExtraCardType_143" Then
                        u.UserAuthData.CardType = "Multiple"
                    End If
                Next
            Catch ex As Exception
            End Try

        End Function

    End Class
End Namespace
