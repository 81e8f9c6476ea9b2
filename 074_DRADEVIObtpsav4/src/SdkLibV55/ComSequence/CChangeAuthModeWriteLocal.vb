' Applies an edited user-authentication mode to a device's local data and builds a result device
' for the caller to store. Execute checks the target device, copies it, and snapshots its
' DeviceDataB02. It then calls WriteDeviceInfo, which changes the target's DeviceDataB02 in place:
' it converts track data when needed, adopts the edited Authentication, and in user-authentication
' mode adjusts private user boxes and clears the user collection. On success Execute assembles
' m_ResultDevice from the snapshot plus the new Authentication and DeviceBox, so every other part
' of the device data keeps its pre-write values. Progress is reported through IComExecutable
' events, TakEnd is raised on both return paths of Execute, and the outcome is read back through
' ExecuteResult and Device.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV55

Namespace SdkLibV55.ComSequence

    ''' <summary>
    ''' Each instance works on the one target given to the constructor. BoxDeleteOption must be set
    ''' before Execute to take effect, and Device and ExecuteResult hold meaningful values only
    ''' after Execute returns.
    ''' </summary>
    Public Class CChangeAuthModeWriteLocal
        Inherits CSdkSequence
        Implements IComExecutable

        Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Stays Nothing until Execute copies the target or the Device setter assigns it; Execute
        ''' replaces it with a copy before writing.
        ''' </summary>
        Private m_ResultDevice As CDevice
        Private m_CryptoKey As String
        ''' <summary>
        ''' False when there is no target device or when WriteDeviceInfo catches an exception;
        ''' otherwise True.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Must be assigned through Parent before progressSuspend or progressResume runs, since
        ''' both dereference it.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form
        ''' <summary>
        ''' progressSuspend raises this with False and progressResume with True.
        ''' </summary>
        Event PauseProgress(ByVal continute As Boolean) Implements IComExecutable.PauseProgress
        Event TakEnd() Implements IComExecutable.TakEnd
        Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress
        Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice


        ''' <summary>
        ''' With the default E_Public, private boxes are turned public instead of removed; only
        ''' E_Delete removes them.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                Me.myBoxDeleteOption = value
            End Set
        End Property


        ''' <summary>
        ''' Keeps track credentials usable when the simple track mode changes. The mode stored in
        ''' DeviceDataB02 (before the write) is compared with the edited mode in DeviceData, and
        ''' only the edited TrackCollection is rewritten.
        ''' </summary>
        Private Sub convertTrackData(device As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice)
            Dim bEnableConvert As Boolean = False
            Dim originalMode As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting.ETrackModeSimple
            Dim modifiedMode As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting.ETrackModeSimple

            originalMode = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            modifiedMode = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

            ' Only a switch between Account and Password triggers conversion; an unchanged mode or
            ' any other pair returns without touching the tracks.
            If originalMode = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account _
                AndAlso modifiedMode = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password Then
                bEnableConvert = True
            ElseIf originalMode = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password _
               AndAlso modifiedMode = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account Then
                bEnableConvert = True
            Else
                Return
            End If

            Dim track_coll As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim i As Integer = 0
            For i = 0 To track_coll.Count - 1

                ' Example: a switch to Password turns a track named "A1" into one with password
                ' "A1" and info "A1". A switch to Account moves the password into the name and
                ' empties the info.
                If modifiedMode = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account Then
                    track_coll(i).TrackSetting.TrackName = track_coll(i).TrackSetting.TrackPassword
                    track_coll(i).TrackSetting.TrackInfo = ""
                Else
                    track_coll(i).TrackSetting.TrackPassword = track_coll(i).TrackSetting.TrackName
                    track_coll(i).TrackSetting.TrackInfo = track_coll(i).TrackSetting.TrackName
                End If
            Next

        End Sub

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_TargetDevice">対象デバイスインスタンス</param>
        ''' <param name="_LogFolder">ログファイル出力先</param>
        ''' <param name="_DataFolder">データファイル出力先</param>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, _
                       ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String)
            ' Log and data folders go to the base sequence; the crypto key is kept in this class.
            MyBase.New(_LogFolder, _DataFolder)

            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice

        End Sub

        Public Sub Execute() Implements IComExecutable.Execute

            ' Lets pending UI messages run before work starts, because the sequence runs on the UI
            ' thread that owns the progress dialog.
            System.Windows.Forms.Application.DoEvents()

            RaiseEvent NextProgress(10)

            '０）事前処理
            If m_targetDevice Is Nothing Then
                ' With no target there is nothing to copy or write, so the sequence ends as
                ' failed, TakEnd still fires, and Device keeps whatever value it had.
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Return
            End If

            ' The result is a separate copy because WriteDeviceInfo changes m_targetDevice in
            ' place.
            m_ResultDevice = m_targetDevice.Copy

            '1) デバイスデータB02の取得

            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy


            '２-１）デバイス情報の書き込み
            m_ExecuteResult = WriteDeviceInfo()
            If m_ExecuteResult = True Then
                ' ユーザー認証モードのみ書き換え
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
            End If

            ' Raised after the result device is complete, so handlers can read Device and
            ' ExecuteResult.
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' Works on m_targetDevice directly. It returns True after the mode-specific changes, and
        ''' False if any step throws.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            Dim mySubFunc As String = ""

            LastError = ESDKLIBERROR.NO_ERROR

            '３）デバイス情報の書込

            RaiseEvent NextProgress(100)

            Try

                If Me.isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) _
                    AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    Me.convertTrackData(m_targetDevice)
                End If

                ' From here on DeviceDataB02 carries the edited authentication, including any
                ' converted tracks.
                m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy

                ' The branch is chosen by the new mode; None leaves boxes and collections
                ' untouched.
                Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                        ' do nothing
                    Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth, DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                        'add user box delete action
                        For i = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                            ' The loop runs backward so that RemoveAt shifts only entries already
                            ' visited. Example: with three boxes, removing index 1 moves index 2,
                            ' which has already been checked, and index 0 is still reached.
                            If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" _
                                AndAlso m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.BoxType = "User" Then

                                ' Otherwise the box is kept but made public and its creator name
                                ' is emptied, so no box stays tied to a user whose entry is
                                ' cleared.
                                If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(i)
                                Else
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).CreateInf.UserName = ""
                                End If
                            End If
                        Next
                        'メイン：クリア
                        m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

                    Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                        'add user box delete action
                        For j = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                            If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(j).ComInf.BoxAttribute.Attribute = "Private" _
                                AndAlso m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(j).ComInf.BoxAttribute.BoxType = "Group" Then

                                If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(j)
                                Else
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(j).ComInf.BoxAttribute.Attribute = "Public"
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(j).TrackID = ""
                                End If
                            End If
                        Next
                        'トラック：クリア
                        m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
                End Select


                ' True covers the None case too, where only the authentication copy took place.
                Return True

            Catch ex As Exception
                ' Any exception ends the write as failed; Execute then leaves m_ResultDevice as
                ' the plain copy of the target.
                Return False
            Finally
                Try
                Catch ex As Exception

                End Try
            End Try
        End Function

        ''' <summary>
        ''' 実行結果デバイス情報 この情報をDBに書き込みすることでデバイス情報が更新される
        ''' </summary>
        Public Property Device() As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice _
            Implements IComExecutable.Device
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
            Get
                Return m_ResultDevice
            End Get
        End Property


        ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property


        '20110612 #2991
        Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
            Get
                Return m_LastError
            End Get
        End Property

        Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
            Get
                Return m_Parent
            End Get
        End Property


        Public Property DeviceManagementInfo() As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Set(ByVal Value As Integer)
                ' The code is stored as text in the fault record, and the getter converts it back
                ' with CInt, which throws if the text is not numeric.
                m_Fault.faultcode = CStr(Value)
            End Set
            Get
                Return CInt(m_Fault.faultcode)
            End Get
        End Property

        Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
            Get
                Return m_Fault.faultstring
            End Get
        End Property


        ''' <summary>
        ''' Returns True if any of the three load functions (user, public, extra) is set to load
        ''' from the device, checking them in that order.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

            'INI設変対応
            If isLoadFromDevice(_DeviceManagementInfo, bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.eLoadConfigForUser) Then
                Return True
            End If

            If isLoadFromDevice(_DeviceManagementInfo, bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.eLoadConfigForPublic) Then
                Return True
            End If

            If isLoadFromDevice(_DeviceManagementInfo, bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.eLoadConfigForExtra) Then
                Return True
            End If
            Return False
        End Function

        'INI設変対応
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean

            Dim loadConfig As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
            loadConfig = _DeviceManagementInfo.LoadConfigList.get_ItemByFunction(_Function)

            ' The comparisons evaluate left to right, so this means DoLoad and (LoadOption equals
            ' FROM_DEVICE).
            If loadConfig.DoLoad AndAlso loadConfig.LoadOption = bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.FROM_DEVICE = True Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' The progress dialog is paused before the parent form is disabled; progressResume undoes
        ''' these steps in reverse order.
        ''' </summary>
        Private Sub progressSuspend()
            '進捗ダイアログ解除しない場合
            RaiseEvent PauseProgress(False)
            'パラメータ設定ダイアログ非活性
            m_Parent.Enabled = False

        End Sub

        Private Sub progressResume()
            'パラメータ設定ダイアログ活性
            m_Parent.Enabled = True
            '進捗ダイアログ解除
            RaiseEvent PauseProgress(True)
        End Sub

        ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty name when no logger exists, so callers never receive Nothing.
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

    End Class

End Namespace
