' Applies a pending authentication change to a device's data objects and returns an updated device
' copy. Execute snapshots the target, and WriteDeviceInfo copies the authentication from
' DeviceData into DeviceDataB02, first swapping track name and password fields when the simple
' track mode flips between Account and Password. Execute then builds the result device from the
' pre-write DeviceDataB02 with the new authentication. Callers read the outcome through
' ExecuteResult and Device after the TakEnd event, which fires on every path through Execute.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.SdkUtilV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth

Namespace SdkLibV42.ComSequence
    Public Class CChangeAuthModeWriteLocal
        Inherits CSdkSequence
        Implements IComExecutable


#Region "イベント処理"

        Public Event OnProgress(ByVal percentage As Integer)

#End Region

#Region "取得デバイスリスト"
        ''' <summary>
        ''' Exposed through Device; it stays Nothing when Execute is never called or stops early
        ''' because there is no target device.
        ''' </summary>
        Private m_ResultDevice As CDevice

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' The crypto key is kept in a field here; the folders go to the base sequence.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, _
                       ByVal _LogFolder As String, _
                       ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice
        End Sub


#End Region

#Region "コマンド実行"

        Private m_CryptoKey As String

        Public Sub Execute() Implements IComExecutable.Execute

            ' Lets the UI process pending messages before the progress event is raised.
            Application.DoEvents()
            RaiseEvent NextProgress(10)

            ' With no target, the call ends as a failure, but TakEnd is still raised so listeners
            ' are not left waiting.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Return
            End If

            ' The snapshot is taken before WriteDeviceInfo changes the target, so on failure
            ' Device returns the device as it was passed in.
            m_ResultDevice = m_targetDevice.Copy

            ' Keeps DeviceDataB02 as it was before the write, because the result device is built
            ' from it.
            Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy
            Me.m_ExecuteResult = Me.WriteDeviceInfo()

            If Me.m_ExecuteResult = True Then
                ' The result gets the pre-write DeviceDataB02 in DeviceDataB01, and in DeviceData
                ' with the new authentication swapped in, so only the authentication differs
                ' between them.
                Me.m_ResultDevice.DeviceDataB01 = Me.m_BeforeDeviceData.Copy
                Me.m_ResultDevice.DeviceData = Me.m_BeforeDeviceData.Copy
                Me.m_ResultDevice.DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                ' DeviceDataB02 is made a copy of the finished DeviceData, so both hold the same
                ' data once the write succeeds.
                Me.m_ResultDevice.DeviceDataB02 = Me.m_ResultDevice.DeviceData.Copy
            Else
                ' なにもしない
            End If

            RaiseEvent TakEnd()

        End Sub

        ''' <summary>
        ''' Returns True once the authentication has been moved into DeviceDataB02, and False if any
        ''' exception is thrown on the way.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean

            Dim AuthenticateInfo As String = ""
            Me.LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(100)

            Try

                ' Track fields are only rewritten when the old (DeviceDataB02) and the new
                ' (DeviceData) settings both have track management on.
                If Me.isTrackManagementOn(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    If Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        ' トラック形式が簡易で同一の場合は設定変更で何もしない
                        Me.convertTrackData(Me.m_targetDevice)
                    End If
                End If

                ' DeviceDataB02 takes a copy of the new authentication, so the clearing below does
                ' not touch DeviceData.
                Me.m_targetDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceData.Authentication.Copy

                ' UserAuthAndTrack keeps both lists, and any mode not listed here keeps both lists
                ' unchanged.
                Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack

                    Case CAuthSetting.EAuthModeSimple.TrackAccount _
                       , CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                        ' Track-only modes drop the user list.
                        Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                    Case CAuthSetting.EAuthModeSimple.UserAuth
                        ' User-only mode drops the track list.
                        Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
                End Select

                Return True
            Catch ex As Exception
                Return False
            Finally
                Try

                Catch ex As Exception

                End Try
            End Try
            Return False
        End Function


        ''' <summary>
        ''' Edits the track entries of device.DeviceData in place, so it must run before that
        ''' authentication is copied into DeviceDataB02.
        ''' </summary>
        Private Sub convertTrackData(ByVal device As CDevice)
            Dim convert_flg As Boolean = False

            Dim oldtype As CAuthSetting.ETrackModeSimple
            Dim newtype As CAuthSetting.ETrackModeSimple
            oldtype = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            newtype = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

            ' Only a switch between Account and Password triggers conversion; an unchanged mode or
            ' any other pair returns without changes.
            If oldtype = CAuthSetting.ETrackModeSimple.Account AndAlso newtype = CAuthSetting.ETrackModeSimple.Password Then
                convert_flg = True
            ElseIf oldtype = CAuthSetting.ETrackModeSimple.Password AndAlso newtype = CAuthSetting.ETrackModeSimple.Account Then
                convert_flg = True
            End If

            If convert_flg = False Then
                Return
            End If

            Dim trackinfoCollection As CTrackInfoCollection
            trackinfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim idx As Integer
            ' With an empty collection the count is -1, so the loop does not run.
            Dim count As Integer = trackinfoCollection.Count - 1
            For idx = 0 To count
                ' For example, switching from Password to Account with a track password of 1234
                ' sets TrackName to 1234 and clears TrackInfo.
                If newtype = CAuthSetting.ETrackModeSimple.Account Then
                    ' ID入りに変更
                    'PWリスト>ID to PW情報
                    trackinfoCollection.Item(idx).TrackSetting.TrackName = trackinfoCollection.Item(idx).TrackSetting.TrackPassword
                    trackinfoCollection.Item(idx).TrackSetting.TrackInfo = ""
                Else
                    ' ID無しに変更
                    'IDリスト>PW to ID情報
                    trackinfoCollection.Item(idx).TrackSetting.TrackPassword = trackinfoCollection.Item(idx).TrackSetting.TrackName
                    ' Going to Password mode copies the name into both the password and TrackInfo.
                    trackinfoCollection.Item(idx).TrackSetting.TrackInfo = trackinfoCollection.Item(idx).TrackSetting.TrackName
                End If
            Next


        End Sub

        ''' <summary>
        ''' Returns the result device built by Execute, not the target passed to the constructor.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property

        Private m_ExecuteResult As Boolean
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property


        Private m_Parent As Form
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(value As System.Windows.Forms.Form)
                Me.m_Parent = value
            End Set
        End Property

        Public Event PauseProgress(ByVal Onoff As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd

        Public Property DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Converts the string fault code to an integer when read and back to a string when set.
        ''' </summary>
        Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return CInt(Me.m_Fault.faultcode)
            End Get
            Set
                Me.m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return Me.m_Fault.faultstring
            End Get
            Set(Value As String)
                Me.m_Fault.faultstring = Value
            End Set
        End Property

        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress
#End Region

#Region "各種設定ファイル読み込み処理サブルーチン(Plugin側から移動）"

        ''' <summary>
        ''' Deviceから取得されるべきデータであるかどうかを取得します。
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
            ' True when any of print, scan or copy is set to load from the device; OrElse stops at
            ' the first match.
            Return isLoadFromDevice(_DeviceManagementInfo, EFunction.ePrint) OrElse _
                    isLoadFromDevice(_DeviceManagementInfo, EFunction.eScan) OrElse _
                isLoadFromDevice(_DeviceManagementInfo, EFunction.eCopy)
        End Function


        ''' <summary>
        ''' Deviceから取得されるべきデータであるかどうかを取得します。
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            ' A function counts only if its loading is switched on and its load option is Device.
            Dim _LoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            Return _LoadConfig.DoLoad AndAlso _LoadConfig.LoadOption = ELoadOption.Device
        End Function

#End Region

#Region "プログレス表示制御"

        ''' <summary>
        ''' Pauses the progress display before disabling the parent form; m_Parent must be set
        ''' beforehand.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' Runs in the reverse order of progressSuspend, re-enabling the form before progress
        ''' resumes.
        ''' </summary>
        Private Sub progressResume()
            Me.m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

#End Region

#Region "ログファイル名"

        ''' <summary>
        ''' profileライターのログファイル名を返す
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Without a logger the name is an empty string rather than Nothing.
                If Me.myLogger Is Nothing Then
                    Return ""
                Else
                    Return Me.myLogger.FileName
                End If
            End Get

        End Property

#End Region


        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
    End Class
End Namespace
