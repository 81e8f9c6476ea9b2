' Applies an authentication-mode change to locally held device data rather than to a live device.
' The target device's DeviceDataB02 receives a copy of the authentication settings from its
' DeviceData, and user boxes and user or track lists that no longer fit the new mode are then
' removed or made public. Execute is the entry point: it snapshots DeviceDataB02 before the
' change, calls WriteDeviceInfo, and on success assembles the result device from that snapshot
' plus the new authentication and box data before raising TakEnd. Callers read Device and
' ExecuteResult after TakEnd, and must set BoxDeleteOption before Execute to get removal instead
' of publication. The target device itself is modified in place.
Option Strict On
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataConvertV41
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataObjectV65

Namespace SdkLibV69.ComSequence

    '**************************************************
    ' Class Name : CChangeAuthModeWriteLocal
    ' Function : Change Auth Mode operation sequence
    '**************************************************


    Public Class CChangeAuthModeWriteLocal
        Inherits CSdkSequence
        Implements IComExecutable


        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Result handed back through Device; filled by Execute from a copy of the target, and left
        ''' Nothing when there was no target unless a caller sets Device.
        ''' </summary>
        Private m_ResultDevice As DataObjectV69.CDevice

        Private m_CryptoKey As String

        ''' <summary>
        ''' False when there was no target device or when WriteDeviceInfo did not reach its Return
        ''' True.
        ''' </summary>
        Private m_ExecuteResult As Boolean

        ' Prameter parent form
        Private m_Parent As Form

        ' Define Event
        Public Event PauseProgress(ByVal State As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Raised exactly once at the end of Execute, on both the failure and the success path, so
        ''' listeners can move on.
        ''' </summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd
        ''' <summary>
        ''' Execute reports 10 before any work and WriteDeviceInfo reports 100 as soon as it starts.
        ''' </summary>
        Public Event NextProgress(ByVal Value As Double) Implements IComExecutable.NextProgress
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        'Implement revert change (work around)
        Private Sub convertTrackData(ByVal device As DataObjectV69.CDevice)
            ' Rewrites track entries only when the simple track mode switches between Password and
            ' Account in either direction, comparing the old mode in DeviceDataB02 with the new
            ' one in DeviceData. For example, old Account and new Password moves each
            ' TrackPassword into TrackName and clears TrackInfo; old Password and new Account
            ' copies TrackName into both TrackPassword and TrackInfo.
            Dim isFromSimpleLogin As Boolean = False
            Dim changeMode_B02 As DataObjectV69.Device.UserAuth.CAuthSetting.ETrackModeSimple
            Dim changeMode_B01 As DataObjectV69.Device.UserAuth.CAuthSetting.ETrackModeSimple

            changeMode_B02 = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            changeMode_B01 = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode
            If changeMode_B02 = DataObjectV69.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password AndAlso changeMode_B01 = DataObjectV69.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account Then
                isFromSimpleLogin = True
            ElseIf changeMode_B02 = DataObjectV69.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account AndAlso changeMode_B01 = DataObjectV69.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password Then
                isFromSimpleLogin = True
            End If

            ' Equal modes, or any pair other than Password and Account, leave the tracks
            ' untouched.
            If isFromSimpleLogin = False Then Exit Sub
            Dim trackInfoList As DataObjectV69.Device.UserAuth.CTrackInfoCollection
            trackInfoList = device.DeviceData.Authentication.TrackCollection
            For ii As Integer = 0 To trackInfoList.Count - 1
                ' The branch follows the new mode, so the fields end up shaped for the mode being
                ' switched to.
                If changeMode_B01 = DataObjectV69.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password Then
                    trackInfoList(ii).TrackSetting.TrackName = trackInfoList(ii).TrackSetting.TrackPassword
                    trackInfoList(ii).TrackSetting.TrackInfo = ""
                Else
                    trackInfoList(ii).TrackSetting.TrackPassword = trackInfoList(ii).TrackSetting.TrackName
                    trackInfoList(ii).TrackSetting.TrackInfo = trackInfoList(ii).TrackSetting.TrackName
                End If
            Next
        End Sub

        ''' <summary>
        ''' Folders go to the base sequence, and the device becomes the base target that
        ''' WriteDeviceInfo modifies in place.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As DataObjectV69.CDevice, _
                       ByVal _LogFolder As String, _
                       ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            MyBase.m_targetDevice = _TargetDevice
        End Sub

        ''' <summary>
        ''' Change Auth Mode Operation entry point
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets pending window messages run so the UI can repaint before the work and the
            ' progress events.
            System.Windows.Forms.Application.DoEvents()

            ' Raise event to change progress bar
            RaiseEvent NextProgress(10)

            'modified by 中国 C# SRC MFPInitialSettings #976 on 20141222 Start
            If m_targetDevice Is Nothing Then
                'modified by 中国 C# SRC MFPInitialSettings #976 on 20141222 End
                m_ExecuteResult = False
                ' With no target, Device stays Nothing and ExecuteResult is False, but TakEnd is
                ' still raised.
                RaiseEvent TakEnd()
                Exit Sub
            End If

            ' The copy is taken before WriteDeviceInfo changes the target, so the result starts as
            ' a separate object.
            m_ResultDevice = m_targetDevice.Copy

            '20190220 (Salesforce #144959 the change in local is not reflected in the settings in the device) 
            m_BeforeDeviceData = DirectCast(MyBase.m_targetDevice.DeviceDataB02.Copy, DataObjectV69.Device.CDeviceData)

            ' WriteDeviceInfo changes m_targetDevice.DeviceDataB02 directly; m_BeforeDeviceData
            ' keeps the state from before that.
            m_ExecuteResult = WriteDeviceInfo()

            ' On success, the result's B01 and DeviceData both start from the pre-change B02
            ' snapshot. Only the authentication settings and the box list then come from the
            ' updated target, and B02 is finally copied from DeviceData so that all three match.
            If m_ExecuteResult Then
                '202113109 Start JP-008709
                ''202113109 Start JP-008573
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
                '20211109 End JP-008573

                ''202113109 Start JP-007612-01
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy

                '2021112 Start JP-809
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                ' Unlike Authentication above, the box list is assigned without a Copy call.
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox
                '2021112 End JP-809

                '2022115 Start JP-1156
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
                '2022115 End JP-1156

                ''20211109 End JP-007612-01
            End If

            ' Move next screen
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' Change the authentication mode in the local device data
        ''' </summary>
        ''' <returns>True when the change succeeded</returns>
        ''' <remarks></remarks>

        Public Function WriteDeviceInfo() As Boolean

            Dim strPassword As String = ""

            'Reset last error code information
            LastError = ESDKLIBERROR.NO_ERROR

            ' Raise event to change progress bar
            RaiseEvent NextProgress(100)

            ' If anything throws, the Catch ends the function without a Return, so it yields False
            ' and LastError keeps the NO_ERROR set above.
            Try

                ' Track entries are converted only when track management is on in both the old
                ' (B02) and the new (DeviceData) settings.
                If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) AndAlso _
                    isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Runs before the copy below, so the converted track entries are the ones
                    ' carried into B02.
                    convertTrackData(m_targetDevice)
                End If

                ' From here on, B02 holds the new authentication settings, and the Select below
                ' reads the new mode from them.
                m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy

                ' The cleanup depends on the new mode: user-owned private boxes are handled for
                ' track modes, and group-owned private boxes for user authentication.
                Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode

                    ' With no authentication, boxes and lists are left as they are.
                    Case DataObjectV69.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    ' The loop runs from the last index down, so RemoveAt never shifts an entry
                    ' not yet visited. For example, with three boxes where 0 and 2 are private
                    ' user boxes, index 2 is removed first, then index 0, and box 1 is never
                    ' skipped.
                    Case DataObjectV69.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, _
                         DataObjectV69.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                        ' If Authentication mode in B02 is not "Group authentication".
                        For nCount As Integer = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                            ' Matches only the exact strings "Private" and "User"; any other
                            ' attribute or type is left alone.
                            If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(nCount).ComInf.BoxAttribute.Attribute = "Private" AndAlso _
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(nCount).ComInf.BoxAttribute.BoxType = "User" Then
                                ' With the default E_Public option, the box is kept, made public
                                ' and has its owning user name cleared instead of being deleted.
                                If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(nCount)
                                Else
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(nCount).ComInf.BoxAttribute.Attribute = "Public"
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(nCount).CreateInf.UserName = ""
                                End If
                            End If
                        Next
                        ' Once user boxes are handled, every user account is dropped, since track
                        ' modes do not use them.
                        m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                    ' User-authentication mode handles private group boxes the same way, clearing
                    ' TrackID instead of the user name.
                    Case DataObjectV69.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                        ' If Authentication mode in B02 is "Group authentication".
                        For nCount As Integer = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                            If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(nCount).ComInf.BoxAttribute.Attribute = "Private" AndAlso _
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(nCount).ComInf.BoxAttribute.BoxType = "Group" Then
                                If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(nCount)
                                Else
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(nCount).ComInf.BoxAttribute.Attribute = "Public"
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(nCount).TrackID = ""
                                End If
                            End If
                        Next
                        ' All track entries are dropped, since user authentication does not use
                        ' them.
                        m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
                End Select

                ' Return success when we reach this point
                Return True

            Catch e As Exception

            Finally

                Try

                Catch ex As Exception

                End Try

            End Try

        End Function

        '''-----------------------------------------------------------------------
        ''' <summary>
        '''     Return Changed device Data .</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''-----------------------------------------------------------------------
        Public Property Device As DataObjectV69.CDevice Implements IComExecutable.Device

            Get
                ' Nothing until Execute copies the target; after a successful Execute it holds the
                ' assembled result.
                Return m_ResultDevice
            End Get
            Set(ByVal value As DataObjectV69.CDevice)
                m_ResultDevice = value
            End Set
        End Property

        '''-----------------------------------------------------------------------
        ''' <summary>
        '''     Execute Neturn execute result .</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''-----------------------------------------------------------------------
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' Meaningful only after Execute has run, that is, once TakEnd has been raised.
                Return m_ExecuteResult
            End Get
        End Property

        '2012 08/04 Upgrade SDK to 30A U1mur Start V22
        '''-----------------------------------------------------------------------
        ''' <summary>
        '''     Execute Neturn execute result .</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''-----------------------------------------------------------------------
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                ' Reads the same base field that WriteDeviceInfo resets through LastError.
                Return MyBase.m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                MyBase.m_LastError = value
            End Set
        End Property

        '''-----------------------------------------------------------------------
        ''' <summary>
        '''     Set the parent form and control the screens.</summary>
        ''' <value>
        ''' </value>
        ''' <remarks>
        '''    
        ''' </remarks>
        '''-----------------------------------------------------------------------
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                ' Must be set before progressSuspend or progressResume run, since both read
                ' Enabled on it directly.
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property


        '''-----------------------------------------------------------------------
        ''' <summary>
        '''     Last SDK error code.</summary>
        ''' <remarks></remarks>
        '''-----------------------------------------------------------------------
        Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code is held as a string, so CInt throws when it is not numeric.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(value As Integer)
                ' Stored back as its string form, so reading it again round-trips through CInt.
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        '''-----------------------------------------------------------------------
        ''' <summary>
        '''     Define Device Management Information.</summary>
        ''' <value>The value will be used to set to Configration Form.</value>
        ''' <remarks></remarks>
        '''-----------------------------------------------------------------------
        Public Property DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                ' Passes straight through to the base sequence's device management information.
                Return m_DeviceManagementInfo
            End Get
            Set(value As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        '''-----------------------------------------------------------------------
        ''' <summary>
        '''     Get SDK Lib Error Code defined in V2.2</summary>
        ''' <remarks></remarks>
        '''-----------------------------------------------------------------------
        Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Shares the same fault object as LastSdkErrorInfo, so both describe one fault.
                Return m_Fault.faultstring
            End Get
            Set(value As String)
                m_Fault.faultstring = value
            End Set
        End Property

        ''' <summary>
        ''' Is load from device. 認証機能情報の読込み対象を判定.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            ' SimpleAuth.
            If isLoadFromDevice(_DeviceManagementInfo, v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.SimpleAuth) Then
                Return True
            End If
            ' BasicAuth.
            If isLoadFromDevice(_DeviceManagementInfo, v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.BasicAuth) Then
                Return True
            End If
            ' StandardAuth.
            If isLoadFromDevice(_DeviceManagementInfo, v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.StandardAuth) Then
                Return True
            End If
            ' Reached only when none of the three is marked both to load and to load from the
            ' device.
            Return False
        End Function

        ''' <summary>
        ''' Is load from device. 指定された認証機能の読込み対象を判定.
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_Function"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                          ByVal _Function As v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean

            ' Looks up the load configuration recorded for the given function in the management
            ' info's list.
            Dim do_loadConfig As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = _
                _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            ' Both conditions must hold: loading must be enabled and the source must be the
            ' device; any other load option returns False.
            If do_loadConfig.DoLoad = True Then
                If do_loadConfig.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.FromDevice Then
                    Return True
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' Suspend progress and disable the parent form.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            ' Listeners hear of the pause before the parent form is disabled.
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub

        '2012 08/04 Upgrade SDK to 30A U1mur End V22
        ''' <summary>
        ''' Enable the parent form and resume progress.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()
            ' The reverse order of progressSuspend: the form is enabled again before listeners are
            ' told to resume.
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' log file name
        ''' </summary>
        Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string instead of failing when no logger has been created.
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        'add by 中国 for Change Auth Mode[User Attribute Delete] 20140716 start
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

        ''' <summary>
        ''' Write-only and defaulting to E_Public; setting E_Delete before Execute makes
        ''' WriteDeviceInfo remove matching private boxes instead of publishing them.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property
        'add by 中国 for Change Auth Mode[User Attribute Delete] 20140716 end
    End Class


End Namespace
