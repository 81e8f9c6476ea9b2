' Applies an authentication mode change to the in-memory device model only, without talking to the
' device, and hands the outcome back through the Device property. Execute snapshots the target's
' DeviceDataB02, then WriteDeviceInfo copies the requested DeviceData.Authentication into
' DeviceDataB02 and tidies boxes and the user or track list for the new mode. Track fields are
' converted first when the track mode flips. On success Execute builds m_ResultDevice from the
' snapshot plus the new authentication and box data, then raises TakEnd. BoxDeleteOption must be
' set before Execute, because WriteDeviceInfo reads it to choose between deleting boxes and making
' them public.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Namespace SdkLibV65.ComSequence
    Public Class CChangeAuthModeWriteLocal
        Inherits CSdkSequence
        Implements IComExecutable

        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Built by Execute and returned by the Device property. When WriteDeviceInfo fails it
        ''' stays a plain copy of the target as it was before the write.
        ''' </summary>
        Private m_ResultDevice As CDevice ' 表示用データ
        Private m_CryptoKey As String           ' Key Cabinet用暗号化鍵
        ''' <summary>
        ''' Set by Execute from WriteDeviceInfo's result and exposed through ExecuteResult.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Form that progressSuspend and progressResume disable and re-enable directly.
        ''' </summary>
        Private m_Parent As Windows.Forms.Form
        '----Delegate宣言-----------------------

        '----Event宣言----------------
        ''' <summary>
        ''' IComExecutableで定義されたインターフェースの実装。
        ''' Pause/Resumeイベントで使用する
        ''' </summary>
        Public Event PauseProgress(ByVal _continue As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        Public Event NextProgress(ByVal partes As Double) Implements IComExecutable.NextProgress
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
        ''' <summary>
        ''' 「ユーザーボックスを含めすべて」ボタン押下の場合：Public
        ''' 「ユーザーボックスのみ」ボタン押下の場合：Delete
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        ''' <summary>
        ''' 次の機能が「全てのユーザーを削除」から「本体設定を行なう」に変わる場合
        '''   認証方式: Group/User/MFP/初期ユーザー
        ''' </summary>
        ''' <remarks>認証機能から呼び出し</remarks>
        Private Sub convertTrackData(ByVal device As CDevice)
            ' Rewrites tracks only on a switch between Account and Password track modes, with
            ' DeviceDataB02 as the old mode and DeviceData as the new one. Any other pair returns
            ' untouched. Going to Account copies TrackPassword into TrackName and empties
            ' TrackInfo. Going to Password copies TrackName into both TrackPassword and TrackInfo,
            ' so a track named Sales ends with password Sales and info Sales.
            Dim _change As Boolean = False

            Dim _bforeMode As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            Dim _afterMode As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode
            If _bforeMode = CAuthSetting.ETrackModeSimple.Account AndAlso _afterMode = CAuthSetting.ETrackModeSimple.Password Then
                _change = True
            ElseIf _bforeMode = CAuthSetting.ETrackModeSimple.Password AndAlso _afterMode = CAuthSetting.ETrackModeSimple.Account Then
                _change = True
            End If

            If _change = False Then
                Return
            End If

            Dim _track As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            For i As Integer = 0 To _track.Count - 1
                If _afterMode = CAuthSetting.ETrackModeSimple.Account Then
                    _track.Item(i).TrackSetting.TrackName = _track.Item(i).TrackSetting.TrackPassword
                    _track.Item(i).TrackSetting.TrackInfo = ""
                Else
                    _track.Item(i).TrackSetting.TrackPassword = _track.Item(i).TrackSetting.TrackName
                    _track.Item(i).TrackSetting.TrackInfo = _track.Item(i).TrackSetting.TrackName
                End If
            Next
        End Sub
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_TargetDevice"></param>
        ''' <param name="_LogFolder"></param>
        ''' <param name="_DataFolder"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            ' Only stores its arguments; nothing is read or changed until Execute runs.
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice
        End Sub
        Public Sub Execute() Implements IComExecutable.Execute
            Application.DoEvents()
            RaiseEvent NextProgress(10)
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
            End If
            ''DeviceInfo の書き込み
            Me.m_ResultDevice = m_targetDevice.Copy()
            ' Snapshot of the pre-change DeviceDataB02. WriteDeviceInfo later overwrites the
            ' target's own DeviceDataB02 authentication and box list.
            Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy

            m_ExecuteResult = WriteDeviceInfo()
            If m_ExecuteResult = True Then
                ' DeviceDataB01 and DeviceData both start from the old snapshot. DeviceData then
                ' takes the new authentication and box data from the target's modified
                ' DeviceDataB02. DeviceDataB02 is assigned last so that it mirrors the finished
                ' DeviceData.
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
            End If
            ' Raised whether or not the write succeeded; callers read ExecuteResult to tell which.
            RaiseEvent TakEnd()
        End Sub
        ''' <summary>
        ''' DeviceInfo を Write する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean
            Dim _functionName As String = ""

            ' Reset so that an earlier run's error does not remain after a successful local write.
            Me.LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(100)
            Try
                ' Track fields are converted only when track management is on in both the old
                ' (DeviceDataB02) and the requested (DeviceData) settings.
                If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    ' Must run before DeviceDataB02.Authentication is overwritten on the next
                    ' line. Afterwards both modes would read the same value and convertTrackData
                    ' would change nothing.
                    convertTrackData(m_targetDevice)
                End If
                ' From here on DeviceDataB02 holds the requested authentication, so the Select
                ' below branches on the new mode.
                m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy
                ' None leaves boxes and lists alone. The two track modes release private User-type
                ' boxes and clear the user list. UserAuth releases private Group-type boxes and
                ' clears the track list.
                Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case CAuthSetting.EAuthModeSimple.None
                        '何もしない
                    Case CAuthSetting.EAuthModeSimple.TrackAccount, CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                        'Privateな*Userboxを削除(すべて)、認証機能関連無効
                        For i = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                            If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" Then
                                If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.BoxType = "User" Then
                                    If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                        m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(i)
                                    Else
                                        ' A kept box becomes Public and loses its owner's user
                                        ' name.
                                        m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                                        m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).CreateInf.UserName = ""
                                    End If
                                End If
                            End If
                        Next
                        m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                    Case CAuthSetting.EAuthModeSimple.UserAuth
                        '認証機能関連無効
                        For i = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                            If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" Then
                                If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.BoxType = "Group" Then
                                    If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                        m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(i)
                                    Else
                                        ' A kept group box becomes Public and loses its TrackID.
                                        m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                                        m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).TrackID = ""
                                    End If
                                End If
                            End If

                        Next
                        m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
                End Select
                ' An exception skips this Return and is swallowed, so the function ends without a
                ' value and yields False, the Boolean default.
                Return True
            Catch ex As Exception
            Finally
                Try
                Catch ex As Exception
                End Try
            End Try 'edn try

        End Function

        Public Property Device As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property

        Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property LastErrorInfo As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Public Property Parent As Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property

        Public Property DeviceManagementInfo As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' Parses m_Fault.faultcode with CInt; the setter stores the value back as a string
                ' with CStr.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>
        ''' その機能がデバイスからロードされるかを調べる
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">デバイスの管理情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' ユーザー
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.AuthUserList) = True Then
                Return True
            End If
            ' 部門
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.TrackList) = True Then
                Return True
            End If
            ' ボックス
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.UserBoxList) = True Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' その機能がデバイスからロードされるかを調べる
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">デバイスの管理情報</param>
        ''' <param name="_Function">機能名</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            ' True only when loading is enabled for that function and its option is
            ' LoadFromDevice.
            Dim _LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If _LoadConfig.DoLoad = True AndAlso _LoadConfig.LoadOption = ELoadOption.LoadFromDevice Then
                Return True
            End If

            Return False
        End Function
        ''' <summary>
        ''' プログレスを一時停止する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            ' Raises PauseProgress(False) before disabling the parent. progressResume re-enables
            ' the parent first and raises PauseProgress(True) afterwards, reversing this order.
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub
        ''' <summary>
        ''' プログレスを再開する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub
        Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger has been created.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

        ''' <summary>
        ''' 「ユーザーボックスを含めすべて」ボタン押下の場合：Public
        ''' 「ユーザーボックスのみ」ボタン押下の場合：Delete
        ''' </summary>
        ''' <remarks></remarks>
        Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property
    End Class
End Namespace
