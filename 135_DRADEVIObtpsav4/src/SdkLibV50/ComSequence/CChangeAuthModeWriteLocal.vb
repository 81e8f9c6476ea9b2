' Applies a requested authentication-mode change to a device object held in memory and hands back
' the updated device through the IComExecutable contract. Execute snapshots the target's
' DeviceDataB02 settings and lets WriteDeviceInfo rewrite them. On success it rebuilds the result
' device from that snapshot plus the new authentication and box data. WriteDeviceInfo may first
' convert track names and passwords through convertTrackData, then copies the requested
' authentication into DeviceDataB02, adjusts or removes private boxes, and clears the matching
' user or track list. BoxDeleteOption must be set before Execute to choose between removing boxes
' and making them public.
Imports System.io
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.DeviceInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.ConnectionSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Settings.NetworkSetting

Namespace SdkLibV50.ComSequence

    Public Class CChangeAuthModeWriteLocal
        Inherits CSdkSequence
        Implements IComExecutable

        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Nothing until Execute copies the target, and it stays Nothing when Execute finds no
        ''' target, unless a caller sets Device itself.
        ''' </summary>
        Private m_ResultDevice As DataObjectV50.CDevice
        ''' <summary>
        ''' 処理結果のデバイス情報を返します。:IComExecutable実装
        ''' </summary>
        ''' <value></value>
        ''' <returns>m_ResultDevice:処理結果のデバイス</returns>
        ''' <remarks></remarks>
        Public Property Device() As DataObjectV50.CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As DataObjectV50.CDevice)
                m_ResultDevice = value
            End Set
        End Property

        Private m_CryptoKey As String
        ''' <summary>
        ''' False by default; only Execute sets it, either from WriteDeviceInfo's return or to False
        ''' when there is no target.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' 処理結果
        ''' </summary>
        ''' <value></value>
        ''' <returns>処理が成功の場合は True</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property
        Private m_Parent As Form
        ''' <summary>
        ''' 親ウインドウ
        ''' </summary>
        ''' <value></value>
        ''' <returns>親ウインドウのフォーム</returns>
        ''' <remarks></remarks>
        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Form)
                m_Parent = Value
            End Set
        End Property
        ''' <summary>
        ''' 進捗(一時停止)イベント
        ''' </summary>
        ''' <remarks></remarks>
        Public Event PauseProgress(ByVal IsContinue As Boolean) Implements IComExecutable.PauseProgress


        ''' <summary>
        ''' 終了イベント
        ''' </summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        ''' フェイズの進捗ステップをシーケンサーへ通知します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Event NextProgress(ByVal Value As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' The folders go to the base sequence. The target device is stored as given, and
        ''' WriteDeviceInfo changes its DeviceDataB02 and track data through that field.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As DataObjectV50.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, _
                ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
        End Sub

        ''' <summary>
        ''' 上書き一時保存デバイス情報の基本設定から保存まで行います。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets the UI process pending messages before the work starts; progress is reported as
            ' 10 here and as 100 in WriteDeviceInfo.
            Application.DoEvents()
            RaiseEvent NextProgress(10)
            ' Without a target the run ends as failed, but TakEnd is still raised, as on the
            ' normal exit.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If
            m_ResultDevice = m_targetDevice.Copy()

            ' The snapshot is taken before WriteDeviceInfo overwrites DeviceDataB02, so the result
            ' can be built from the pre-change settings.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            m_ExecuteResult = WriteDeviceInfo()
            If m_ExecuteResult = True Then
                ' DeviceDataB01 and DeviceData start from the pre-change snapshot, then take the
                ' new authentication and the adjusted box list from the target's DeviceDataB02;
                ' DeviceDataB02 then becomes a copy of that merged DeviceData. On failure the
                ' result keeps the plain copy made above.
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
            End If
            RaiseEvent TakEnd()
        End Sub


        ''' <summary>
        ''' Rewrites the track entries in device.DeviceData only when the track mode flips between
        ''' Account and Password, comparing the old mode in DeviceDataB02 with the new one in
        ''' DeviceData. Any other combination, including no change, leaves the tracks alone. It must
        ''' run before DeviceDataB02.Authentication is overwritten, or both modes would read the
        ''' same and nothing would convert.
        ''' </summary>
        Private Sub convertTrackData(ByVal device As DataObjectV50.CDevice)
            Dim bConvert As Boolean = False
            Dim currentTrackMode As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            Dim resultTrackMode As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode
            If currentTrackMode = CAuthSetting.ETrackModeSimple.Account AndAlso _
                   resultTrackMode = CAuthSetting.ETrackModeSimple.Password Then
                bConvert = True
            ElseIf currentTrackMode = CAuthSetting.ETrackModeSimple.Password AndAlso _
                   resultTrackMode = CAuthSetting.ETrackModeSimple.Account Then
                bConvert = True
            End If
            If bConvert = False Then
                Exit Sub
            End If

            ' For example, a move to Account turns a track with password "A1" into name "A1" with
            ' empty info. A move to Password turns a track named "T9" into password "T9" and info
            ' "T9".
            Dim trackList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim trackCount As Integer = 0
            For trackCount = 0 To trackList.Count - 1
                If resultTrackMode = CAuthSetting.ETrackModeSimple.Account Then
                    trackList.Item(trackCount).TrackSetting.TrackName = trackList.Item(trackCount).TrackSetting.TrackPassword
                    trackList.Item(trackCount).TrackSetting.TrackInfo = ""
                Else
                    trackList.Item(trackCount).TrackSetting.TrackPassword = trackList.Item(trackCount).TrackSetting.TrackName
                    trackList.Item(trackCount).TrackSetting.TrackInfo = trackList.Item(trackCount).TrackSetting.TrackName
                End If
            Next
        End Sub

        ''' <summary>
        ''' デバイスにデバイス情報の基本設定を書き込みます。
        ''' </summary>
        ''' <returns>成功時 True</returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean
            Dim ErrMessage As String = ""

            ' Resets the sequence error before any work; the paths below do not set it again.
            LastError = ESDKLIBERROR.NO_ERROR
            RaiseEvent NextProgress(100)
            ' Any exception is caught and discarded, and control falls out of the function, which
            ' in Visual Basic returns the Boolean default False.
            Try
                ''' START SDK v4.001
                If Me.isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) _
                     AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Conversion happens only when both the stored and the requested
                    ' authentication settings report track management on.
                    convertTrackData(m_targetDevice)
                End If
                ''' --- end from SDK v4.001

                m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy()
                ' Branches on the new mode just copied into DeviceDataB02; None leaves boxes and
                ' lists untouched.
                Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case CAuthSetting.EAuthModeSimple.None
                        Exit Select
                    Case CAuthSetting.EAuthModeSimple.UserAuth, CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                        ' The loop runs from the last index down, so RemoveAt(i) only shifts
                        ' entries already visited. With three boxes where index 1 is removed,
                        ' index 0 is still checked next. After the loop the whole UserCollection
                        ' is cleared.
                        For i As Integer = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                            ' Only private boxes of type "User" are affected; with the default
                            ' option they become public and lose their creator name instead of
                            ' being removed.
                            If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" _
                                            AndAlso m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.BoxType = "User" Then

                                If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                    ''box を削除する
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(i)
                                Else
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).CreateInf.UserName = ""
                                End If
                            End If
                        Next
                        ''' 認証情報を全て削除する
                        m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                    ' TrackAccount mirrors the user case for private "Group" boxes, blanking
                    ' TrackID instead of the user name, then empties TrackCollection rather than
                    ' UserCollection.
                    Case CAuthSetting.EAuthModeSimple.TrackAccount
                        For i As Integer = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                            If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" _
                                            AndAlso m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.BoxType = "Group" Then

                                If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                    ''box を削除する
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(i)
                                Else
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).TrackID = ""
                                End If
                            End If
                        Next
                        ''' 認証情報を全て削除する
                        m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
                        Exit Select
                End Select
                ' Reached for every mode, including any not listed in the Select, which changes
                ' nothing beyond the authentication copy.
                Return True

            Catch ex As Exception
            Finally
                Try
                Catch exL As Exception
                End Try
            End Try
        End Function

#Region "インターフェース実装(IComExecutable)"
        ''' <summary>
        ''' DeviceManagement関数に渡された情報へのアクセスを提供します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' 最後に発生したエラーコードを返します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code is kept as a string, and CInt throws when it is empty or not
                ' numeric, so this getter fails in those cases.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' 最後に発生したエラー詳細情報を返します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>
        ''' シーケンスのエラーコードを返します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property
#End Region

#Region "読込処理"
        ''' <summary>
        ''' True if any of the Auth, Network or System load configs asks to load from the device;
        ''' the checks stop at the first match.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Auth) = True Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Network) = True Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.System) = True Then Return True
            Return False
        End Function

        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            ' A function counts only when DoLoad is set and its option is loaddevice; either
            ' condition alone returns False.
            Dim ACONFIG As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If ACONFIG.DoLoad = True AndAlso ACONFIG.LoadOption = CEnumDefine.ELoadOption.loaddevice Then
                Return True
            End If
            Return False
        End Function
#End Region

#Region "中断・再開処理"

        ''' <summary>
        ''' Suspend raises the pause first and then disables the parent form, and resume reverses
        ''' that order; both use m_Parent directly, so Parent must be set first.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub

        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

#End Region

#Region "Logファイル"
        ''' <summary>
        ''' ログファイル名を返します。
        ''' </summary>
        ''' <value></value>
        ''' <returns>ログファイル(フルパス)</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when there is no logger, so callers need not check for
                ' Nothing.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

#End Region

        ''' <summary>
        ''' 次デバイスへ移動した旨を通知します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Defaults to E_Public, so private boxes are converted rather than deleted unless
        ''' BoxDeleteOption is set to E_Delete before Execute.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        ''' <summary>
        ''' ユーザーボックス属性のタイプ（パブリック、削除）を設定します。
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

    End Class

End Namespace
