' Applies an edited local authentication setting to a device object and builds a result device
' from it. Execute is the entry point: the VLAN flag given to the constructor picks
' WriteDeviceInfo or WriteDeviceInfoVLAN. Both copy the edited authentication (DeviceData,
' DeviceDataVLAN) into the B02 sets. They then make private user or group boxes public or remove
' them, depending on the new simple authenticate mode, and clear the user collections. On success
' Execute rebuilds m_ResultDevice, which is read through Device, and it raises TakEnd on every
' exit path. BoxDeleteOption must be set before Execute for deletion to apply.
Imports System.Management
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib
Imports DRADEVIO.bt.psa.v4.SdkLibV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth

Namespace SdkLibV71.ComSequence
Public Class CChangeAuthModeWriteLocal
    Inherits CSdkSequence
    Implements IComExecutable


    Public Event OnProgress(ByVal percentage As Integer)
    ''' <summary>
    ''' Holds the copy of the target device built by Execute and returned by Device; stays at its
    ''' previous value (Nothing at first) if the target is Nothing.
    ''' </summary>
    Private m_ResultDevice As CDevice

    Private m_CryptoKey As String

    ''' <summary>
    ''' False when the target device is Nothing or when the chosen write function returns False;
    ''' callers read it through ExecuteResult after TakEnd.
    ''' </summary>
    Private m_ExecuteResult As Boolean

    ''' <summary>
    ''' Read by progressSuspend and progressResume, which use it without a Nothing check, so Parent
    ''' must be set before either runs.
    ''' </summary>
    Private m_Parent As Form


    ''' <summary>
    ''' PAUSEイベント
    ''' </summary>
    ''' <param name="CanCancel">CancelButtonが有効な場合：True　無効な場合：False</param>
    ''' <remarks></remarks>
    Public Event PauseProgress(ByVal CanCancel As Boolean) Implements IComExecutable.PauseProgress

    ''' <summary>
    ''' END-Progbar
    ''' </summary>
    ''' <remarks></remarks>
    Public Event TakEnd() Implements IComExecutable.TakEnd

    ''' <summary>
    ''' NEXT-Progbar
    ''' </summary>
    ''' <param name="Progress">進捗率（0から100まで）</param>
    ''' <remarks></remarks>
    Public Event NextProgress(ByVal Progress As Double) Implements IComExecutable.NextProgress

    ''' <summary>
    ''' 実行単位がEnterpriseの場合に、処理が完了した機器のVLANAgentIDを伝えるイベント
    ''' </summary>
    ''' <param name="NextAgentID"></param>
    ''' <remarks></remarks>
    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' With the default E_Public, matching private boxes are turned public and kept; only E_Delete,
    ''' set through BoxDeleteOption, makes the write functions remove them.
    ''' </summary>
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

#Region "トラックモード変換 A0EVR0"
    ''' <summary>
    ''' トラックモードがシンプルでシンプル->詳細のとき、トラック情報変換
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub convertTrackData(ByVal device As CDevice)
        'シンプル⇔詳細切り替えの場合
        Dim isChangeSimpleToDetail As Boolean = False
        ' The before mode comes from the B02 set, which holds what was last written, and the after
        ' mode comes from DeviceData, which holds the edited values.
        Dim beforeTrackMode As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
        Dim afterTrackMode As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

        ' The flag is set for a switch in either direction between Password and Account; any other
        ' pair, including no change, leaves the tracks untouched.
        If beforeTrackMode = CAuthSetting.ETrackModeSimple.Password AndAlso afterTrackMode = CAuthSetting.ETrackModeSimple.Account Then
            '書き込み前シンプルパスワード　⇒　書き込み後シンプルトラック
            isChangeSimpleToDetail = True
        ElseIf beforeTrackMode = CAuthSetting.ETrackModeSimple.Account AndAlso afterTrackMode = CAuthSetting.ETrackModeSimple.Password Then
            '書き込み前シンプルトラック　⇒　書き込み後シンプルパスワード
            isChangeSimpleToDetail = True
        End If

        'シンプル⇔詳細切り替えの場合
        Dim strName As String
        Dim strTrack As String
        If isChangeSimpleToDetail = True Then
            ' Only the edited collection is rewritten; WriteDeviceInfo then copies it into B02,
            ' which is why this must run before that copy.
            Dim trackCol As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            For index As Integer = 0 To trackCol.Count - 1
                ' Switching to Password copies the password into the name and clears the info; for
                ' example name "A" and password "123" become name "123", info "".
                If afterTrackMode = CAuthSetting.ETrackModeSimple.Password Then
                    strTrack = trackCol.Item(index).TrackSetting.TrackPassword
                    trackCol.Item(index).TrackSetting.TrackName = strTrack
                    trackCol.Item(index).TrackSetting.TrackInfo = ""
                Else
                    ' Switching to Account copies the name into both password and info; for
                    ' example name "Sales" gives password "Sales" and info "Sales".
                    strTrack = trackCol.Item(index).TrackSetting.TrackName
                    strName = strTrack
                    trackCol.Item(index).TrackSetting.TrackPassword = strName
                    trackCol.Item(index).TrackSetting.TrackInfo = strTrack
                End If
            Next
        End If
    End Sub
#End Region

    ''' <summary>
    ''' m_targetDevice and m_IsVLAN_Detail are not declared here, so they are inherited from
    ''' CSdkSequence; the VLAN flag fixes which write path Execute takes.
    ''' </summary>
    Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _bIsVLAN_Detail As Boolean)
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        m_targetDevice = _TargetDevice
        m_IsVLAN_Detail = _bIsVLAN_Detail
    End Sub

    Public Sub Execute() Implements IComExecutable.Execute
        ' Lets the UI process pending messages before the first progress event is raised.
        Application.DoEvents()

        RaiseEvent NextProgress(10)

        ' With no target the result is False and TakEnd is still raised, so listeners always
        ' receive an end signal.
        If m_targetDevice Is Nothing Then
            m_ExecuteResult = False
            RaiseEvent TakEnd()
            Exit Sub
        End If
        If m_IsVLAN_Detail = False Then
            ' The result copy and the saved B02 data are taken before WriteDeviceInfo overwrites
            ' the B02 authentication, so both keep the pre-write state.
            m_ResultDevice = m_targetDevice.Copy()
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            m_ExecuteResult = WriteDeviceInfo()

            If m_ExecuteResult Then
                ' B01 receives the pre-write B02 data, keeping the previous state one generation
                ' back.
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
                SetAuthCapabilityNW1NW2(m_targetDevice)

                'VVV A0EVR0
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
                ' DeviceData ends up as the old B02 data with only the authentication and box list
                ' taken from the newly written B02 set.
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                m_ResultDevice.DeviceDataVLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy()
                ' Assigned without Copy, unlike the authentication lines above.
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox

                ' B02 is set from the rebuilt DeviceData so that the edited and written sets of
                ' the result match after a successful write.
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
                m_ResultDevice.DeviceDataB02VLAN = m_ResultDevice.DeviceDataVLAN.Copy()
                '^^^ A0EVR0
            End If
        Else
            m_ResultDevice = m_targetDevice.Copy()
            ' Same as the non-VLAN path, but the VLAN B02 data is saved and sent one generation
            ' back to B01VLAN.
            m_BeforeDeviceDataVLAN = m_targetDevice.DeviceDataB02VLAN.Copy()
            m_ExecuteResult = WriteDeviceInfoVLAN()

            If m_ExecuteResult Then
                m_ResultDevice.DeviceDataB01VLAN = m_BeforeDeviceDataVLAN.Copy()
                SetAuthCapabilityNW1NW2(m_targetDevice)
                m_ResultDevice.DeviceDataVLAN = m_BeforeDeviceDataVLAN.Copy()
                m_ResultDevice.DeviceDataVLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy()
                ' The non-VLAN authentication is also taken from B02 because WriteDeviceInfoVLAN
                ' writes both sets.
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox
                m_ResultDevice.DeviceDataB02VLAN = m_ResultDevice.DeviceDataVLAN.Copy()
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
            End If

        End If

        ' Raised whether or not the write succeeded; ExecuteResult tells the two apart.
        RaiseEvent TakEnd()

    End Sub

    ''' <summary>
    ''' VVV A0EVR0
    ''' ローカル認証情報を変更して書き込む
    ''' </summary>
    ''' <remarks></remarks>
    Public Function WriteDeviceInfo() As Boolean

        ' Reset first so an error from an earlier run does not remain after a success.
        Me.LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR

        RaiseEvent NextProgress(100)

        Try
            ' Tracks are converted only when track management is on in both the written (B02) and
            ' edited settings.
            If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                convertTrackData(m_targetDevice)
            End If
            ' Both the plain and the VLAN authentication are copied, so the VLAN set follows even
            ' on the non-VLAN path.
            m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy
            m_targetDevice.DeviceDataB02VLAN.Authentication = m_targetDevice.DeviceDataVLAN.Authentication.Copy()

            ' The branch uses the newly written mode, so box handling follows the target state
            ' rather than the previous one.
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                ' The loop runs backward so that RemoveAt does not shift entries not yet visited;
                ' with three boxes, removing index 2 and then 1 leaves index 0 valid.
                Case CAuthSetting.EAuthModeSimple.TrackAccount, CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    'すべてのユーザーボックスの属性をPUBLICにする
                    For idx As Integer = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                        ' Only boxes that are both Private and of type User are affected; group
                        ' and public boxes are left as they are.
                        If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).ComInf.BoxAttribute.Attribute = "Private" _
                            AndAlso m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).ComInf.BoxAttribute.BoxType = "User" Then
                            If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(idx)
                            Else
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).ComInf.BoxAttribute.Attribute = "Public"
                                ' The owner user name is cleared when a box is made public.
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).CreateInf.UserName = ""
                            End If
                        End If
                    Next
                ' In user authentication mode the same rule applies to private Group boxes,
                ' clearing their TrackID instead of the user name.
                Case CAuthSetting.EAuthModeSimple.UserAuth
                    'すべてのグループボックスの属性をPublicにする
                    For idx As Integer = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                        If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).ComInf.BoxAttribute.Attribute = "Private" _
                            AndAlso m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).ComInf.BoxAttribute.BoxType = "Group" Then
                            If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(idx)
                            Else
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).ComInf.BoxAttribute.Attribute = "Public"
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).TrackID = ""
                            End If
                        End If
                    Next
                    ' Track data is discarded when the device moves to user authentication.
                    m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
                ' For None and any other mode the boxes and tracks are left unchanged.
                Case CAuthSetting.EAuthModeSimple.None

                    '' No Operation
                Case Else

            End Select
            ' The user collections of both sets are cleared on every successful path, whatever the
            ' mode.
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Clear()
            Return True
        Catch ex As Exception
            ' Any exception sets SET_AUTHSETTING and returns False; edits already applied to the
            ' B02 sets before the exception are not undone.
            Me.LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
            Return False
        Finally
            '' Nothing
        End Try
    End Function

    ''' <summary>
    ''' Mirrors WriteDeviceInfo without track conversion, copying the VLAN authentication first and
    ''' taking the mode from the VLAN B02 set; box edits still go to the non-VLAN B02 box list.
    ''' </summary>
    Public Function WriteDeviceInfoVLAN() As Boolean

        Me.LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR

        RaiseEvent NextProgress(100)

        Try

            m_targetDevice.DeviceDataB02VLAN.Authentication = m_targetDevice.DeviceDataVLAN.Authentication.Copy()
            m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy

            Select Case m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.TrackAccount, CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    'すべてのユーザーボックスの属性をPUBLICにする
                    For idx As Integer = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                        If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).ComInf.BoxAttribute.Attribute = "Private" _
                            AndAlso m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).ComInf.BoxAttribute.BoxType = "User" Then
                            If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(idx)
                            Else
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).ComInf.BoxAttribute.Attribute = "Public"
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).CreateInf.UserName = ""
                            End If
                        End If
                    Next
                Case CAuthSetting.EAuthModeSimple.UserAuth

                    'すべてのグループボックスの属性をPublicにする
                    For idx As Integer = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                        If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).ComInf.BoxAttribute.Attribute = "Private" _
                            AndAlso m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).ComInf.BoxAttribute.BoxType = "Group" Then
                            If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(idx)
                            Else
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).ComInf.BoxAttribute.Attribute = "Public"
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(idx).TrackID = ""
                            End If
                        End If
                    Next
                    ' Unlike WriteDeviceInfo, which clears the non-VLAN track collection here,
                    ' this path clears the VLAN one.
                    m_targetDevice.DeviceDataB02VLAN.Authentication.TrackCollection.Clear()

                Case CAuthSetting.EAuthModeSimple.None

                    '' No Operation
                Case Else

            End Select
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Clear()
            Return True
        Catch ex As Exception
            Me.LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
            Return False
        Finally
            '' Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing until Execute has run past its target check; the setter replaces the result
    ''' outright.
    ''' </summary>
    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(ByVal value As CDevice)
            m_ResultDevice = value
        End Set
    End Property

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

    ''' <summary>
    ''' Backed by the base error field that the write functions set through LastError.
    ''' </summary>
    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return MyBase.m_LastError
        End Get
        Set(ByVal value As ESDKLIBERROR)
            MyBase.m_LastError = value
        End Set
    End Property

    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            m_Parent = value
        End Set
    End Property

    Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return MyBase.m_DeviceManagementInfo
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            MyBase.m_DeviceManagementInfo = value
        End Set
    End Property

    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' The fault code is kept as a string, so CInt throws if it does not hold a number.
            Return CInt(MyBase.m_Fault.faultcode)
        End Get
        Set(ByVal value As Integer)
            MyBase.m_Fault.faultcode = CStr(value)
        End Set
    End Property

    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return MyBase.m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            MyBase.m_Fault.faultstring = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True as soon as any of DeviceInfo, Setting or Account passes the per-function check,
    ''' checked in that order.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
        If isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.DeviceInfo) = True Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Setting) = True Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Account) = True Then
            Return True
        End If

        Return False
    End Function

    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
        Dim loadConfigByFunction As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

        ' A function counts only when loading is enabled and its LoadOption is 0.
        If loadConfigByFunction.DoLoad = True Then
            If loadConfigByFunction.LoadOption = 0 Then
                Return True
            End If
        End If

        Return False
    End Function

    Private Sub progressSuspend()
        ' The event is raised with False before the parent form is disabled; progressResume
        ' re-enables the form before raising it with True.
        RaiseEvent PauseProgress(False)
        m_Parent.Enabled = False
    End Sub

    Private Sub progressResume()
        m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)
    End Sub

    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' An empty string is returned when no logger exists.
            If myLogger Is Nothing Then Return ""
            Return myLogger.FileName
        End Get
    End Property

    ''' <summary>
    ''' Write-only; it must be set before Execute, since the write functions read myBoxDeleteOption
    ''' during the box loops.
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
        Set(ByVal value As EUserBoxDeleteOption)
            Me.myBoxDeleteOption = value
        End Set
    End Property
End Class
End Namespace
