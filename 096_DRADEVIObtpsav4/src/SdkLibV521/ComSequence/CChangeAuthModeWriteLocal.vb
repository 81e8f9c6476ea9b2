' Applies a change of authentication mode to a device's in-memory data and builds the resulting
' device. Execute checks the target, copies it into the result device, takes a snapshot of its
' DeviceDataB02 and calls WriteDeviceInfo. WriteDeviceInfo moves the edited Authentication from
' DeviceData into DeviceDataB02, converts track names and passwords when the simple track mode
' flips, and makes private boxes public or deletes them according to BoxDeleteOption. On success
' Execute rebuilds the result device's data sets from the snapshot plus the new authentication and
' box list. The result is read through Device and ExecuteResult after TakEnd is raised.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth

Namespace SdkLibV521.ComSequence
Public Class CChangeAuthModeWriteLocal
    Inherits CSdkSequence
    Implements IComExecutable

    Public Event OnProgress(ByVal percentage As Integer)
    ''' <summary>
    ''' Result of Execute, exposed through Device: a copy of the target device, rebuilt with the new
    ''' authentication data only when WriteDeviceInfo succeeds.
    ''' </summary>
    Private m_ResultDevice As CDevice
    Private m_CryptoKey As String
    Private m_ExecuteResult As Boolean
    Private m_Parent As Form
    Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress
    Public Event TakEnd() Implements IComExecutable.TakEnd
    ''' <summary>
    ''' Defaults to E_Public, so private boxes are turned public rather than removed unless
    ''' BoxDeleteOption sets E_Delete.
    ''' </summary>
    Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

    ''' <summary>
    ''' Compares the old simple track mode, still held in DeviceDataB02, with the new one in
    ''' DeviceData, then rewrites DeviceData's tracks. It must therefore run before WriteDeviceInfo
    ''' overwrites DeviceDataB02's authentication.
    ''' </summary>
    Private Sub convertTrackData(ByVal device As CDevice)
        Dim tmpBoolean As Boolean = False
        Dim beforeSimpleTrackMode As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
        Dim afterSimpleTrackMode As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode
        If beforeSimpleTrackMode = CAuthSetting.ETrackModeSimple.Account _
        AndAlso afterSimpleTrackMode = CAuthSetting.ETrackModeSimple.Password Then
            tmpBoolean = True
        ElseIf beforeSimpleTrackMode = CAuthSetting.ETrackModeSimple.Password _
        AndAlso afterSimpleTrackMode = CAuthSetting.ETrackModeSimple.Account Then
            tmpBoolean = True
        End If
        ' Any other pair of modes, including an unchanged one, leaves the tracks untouched.
        If Not tmpBoolean Then
            Exit Sub
        End If

        Dim tmpCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
        For tmpCount As Integer = 0 To tmpCollection.Count - 1
            ' Example: going from Password to Account, a track whose password is "1234" gets the
            ' name "1234" and an empty info. Going the other way, the name is copied into both
            ' password and info.
            If afterSimpleTrackMode = CAuthSetting.ETrackModeSimple.Account Then
                tmpCollection(tmpCount).TrackSetting.TrackName = tmpCollection(tmpCount).TrackSetting.TrackPassword
                tmpCollection(tmpCount).TrackSetting.TrackInfo = ""
            Else
                tmpCollection(tmpCount).TrackSetting.TrackPassword = tmpCollection(tmpCount).TrackSetting.TrackName
                tmpCollection(tmpCount).TrackSetting.TrackInfo = tmpCollection(tmpCount).TrackSetting.TrackName
            End If
        Next
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_TargetDevice">対象機器</param>
    ''' <param name="_LogFolder">操作ログ出力先フォルダ</param>
    ''' <param name="_DataFolder">認証情報などを扱うXMLファイル出力先フォルダ</param>
    Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        m_targetDevice = _TargetDevice
    End Sub

    ''' <summary>
    ''' 実行関数
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute

        Application.DoEvents()
        ' Progress is reported before the null check, so listeners see 10 even when the sequence
        ' ends at once.
        RaiseEvent NextProgress(10)

        ' Without a target nothing is converted, ExecuteResult reads False and Device keeps
        ' whatever it held before.
        If m_targetDevice Is Nothing Then
            m_ExecuteResult = False
            RaiseEvent TakEnd()
            Exit Sub
        End If

        ' The result starts as a copy, so a failed write still yields a device. The work itself
        ' edits m_targetDevice.
        m_ResultDevice = m_targetDevice.Copy()

        ' This snapshot is taken before WriteDeviceInfo mutates DeviceDataB02. It becomes the base
        ' for the result's DeviceDataB01 and DeviceData.
        m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()

        m_ExecuteResult = WriteDeviceInfo()
        If Not m_ExecuteResult Then
        Else
            ' The result keeps the pre-change data for everything except Authentication, which is
            ' copied, and DeviceBox, which is assigned directly so the result shares the box list
            ' object with the target. DeviceDataB02 then mirrors DeviceData.
            m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
            m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
            m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
            m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox
            m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
        End If
        RaiseEvent TakEnd()
    End Sub

    ''' <summary>
    ''' 認証モード変更（ローカル）処理
    ''' </summary>
    Public Function WriteDeviceInfo() As Boolean

        Dim tmpMethodName As String = ""
        LastError = ESDKLIBERROR.NO_ERROR
        Dim ii As Integer
        Dim jj As Integer
        RaiseEvent NextProgress(100)

        Try

            ' Track data is converted only when track management is on in both the old and the new
            ' settings.
            If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) _
                AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                convertTrackData(m_targetDevice)
            End If

            ' From here DeviceDataB02 carries the new settings, so the Select below switches on
            ' the new mode.
            m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy()

            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode

                Case CAuthSetting.EAuthModeSimple.None
                'nop

                Case CAuthSetting.EAuthModeSimple.UserAuth, CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    ' Walks backwards so RemoveAt does not shift entries still to be visited. For
                    ' example, with three boxes, removing index 2 leaves indices 0 and 1 where
                    ' they were.
                    For ii = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                        If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(ii).ComInf.BoxAttribute.Attribute = "Private" _
                            AndAlso m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(ii).ComInf.BoxAttribute.BoxType = "User" Then

                            ' Only private boxes of type User are affected. With E_Delete they are
                            ' removed; otherwise they are made public and their user name is
                            ' cleared.
                            If myBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Delete Then

                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(ii)
                            Else
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(ii).ComInf.BoxAttribute.Attribute = "Public"
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(ii).CreateInf.UserName = ""
                            End If
                        End If
                    Next
                    ' User accounts are cleared only after the box pass has finished.
                    m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

                ' Track-account mode handles private Group boxes the same way, clearing each box's
                ' TrackID instead of a user name, and then empties the track list.
                Case CAuthSetting.EAuthModeSimple.TrackAccount
                    For jj = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                        If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(jj).ComInf.BoxAttribute.Attribute = "Private" _
                            AndAlso m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(jj).ComInf.BoxAttribute.BoxType = "Group" Then

                            If myBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Delete Then
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(jj)
                            Else
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(jj).ComInf.BoxAttribute.Attribute = "Public"
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(jj).TrackID = ""
                            End If
                        End If
                    Next

                    m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

            End Select

            ' Reached only when every step above ran without throwing. On an exception the Catch
            ' block swallows it and the function returns its default False, which Execute stores
            ' as ExecuteResult.
            WriteDeviceInfo = True

        Catch ex As Exception

        Finally
            Try

            Catch ex2 As Exception

            End Try
        End Try
    End Function

    ''' <summary>
    ''' 対象機器プロパティ（操作後）
    ''' </summary>
    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            ' Nothing until Execute gets past its null check.
            Device = m_ResultDevice
        End Get
        Set(ByVal Value As CDevice)
            m_ResultDevice = Value
        End Set
    End Property

    ''' <summary>
    ''' 結果ステータスプロパティ
    ''' </summary>
    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            ExecuteResult = m_ExecuteResult
        End Get
    End Property

    ''' <summary>
    ''' 最終エラー情報プロパティ（Local専用）
    ''' </summary>
    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            LastErrorInfo = m_LastError
        End Get
        Set(ByVal Value As ESDKLIBERROR)
            m_LastError = Value
        End Set
    End Property

    ''' <summary>
    ''' 親フォームプロパティ
    ''' </summary>
    Public Property Parent() As Form Implements IComExecutable.Parent
        Get
            Parent = m_Parent
        End Get
        Set(ByVal Value As Form)
            m_Parent = Value
        End Set
    End Property

    ''' <summary>
    ''' デバイスマネージメント情報プロパティ
    ''' </summary>
    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo

        Set(ByVal value As CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
        Get
            Return m_DeviceManagementInfo
        End Get

    End Property

    ''' <summary>
    ''' 最終エラー情報：SDKエラープロパティ（Remote専用）
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Set(ByVal value As Integer)
            ' Both remote error values live in the shared m_Fault structure; the code and the text
            ' are read and written independently.
            m_Fault.faultcode = value
        End Set
        Get
            Return m_Fault.faultcode

        End Get
    End Property

    ''' <summary>
    ''' 最終エラー情報：OpenAPIエラー番号プロパティ（Remote専用
    ''' </summary>
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Set(ByVal value As String)
            m_Fault.faultstring = value
        End Set
        Get
            Return m_Fault.faultstring
        End Get
    End Property

    ''' <summary>
    ''' 現在機器での全体進捗数値をTakewhileに通知
    ''' </summary>
    Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

    Private Function isLoadFromDevice(_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        ' True when any of the local auth, user box or folder auth functions is configured to load
        ' from the device; the checks stop at the first match.
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.LocalAuth) Then _
            Return True
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.UserBox) Then _
            Return True
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.FolderAuth) Then _
            Return True
        Return False
    End Function

    Private Function isLoadFromDevice(_DeviceManagementInfo As CDeviceManagementInfo, _Function As EFunction) As Boolean

        Dim _LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        ' Both conditions are needed: the function must be marked for loading and its option must
        ' be FromDevice.
        If _LoadConfig.DoLoad AndAlso _LoadConfig.LoadOption = ELoadOption.FromDevice Then
            Return True
        End If
        Return False

    End Function

    Private Sub progressSuspend()

        ' Pausing is announced before the parent form is disabled, and progressResume re-enables
        ' the form before announcing the resume. Both dereference m_Parent, so Parent has to be
        ' set first.
        RaiseEvent PauseProgress(False)
        m_Parent.Enabled = False

    End Sub

    Private Sub progressResume()
        m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)
    End Sub

    ''' <summary>
    ''' LogFileNameを返す
    ''' </summary>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string when no logger exists.
            If myLogger Is Nothing Then
                Return ""
            Else
                Return myLogger.FileName
            End If
        End Get
    End Property

    ''' <summary>
    ''' デバイス切り替えの通知
    ''' </summary>
    Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice

    ''' <summary>
    ''' コマンド個別オプション
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
        Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
            ' WriteDeviceInfo reads this option, so it has to be set before Execute to affect box
            ' handling.
            myBoxDeleteOption = value
        End Set
    End Property


End Class
End Namespace
