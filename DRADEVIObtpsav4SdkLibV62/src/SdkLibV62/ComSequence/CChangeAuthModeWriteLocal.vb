' Applies an authentication-mode change held in a device's edited data to its local working copy,
' without talking to the device. Execute snapshots the target, then WriteDeviceInfo moves the
' edited authentication from DeviceData into DeviceDataB02 and tidies boxes, users and tracks to
' fit the new mode. If that succeeds, Execute builds the result device, which callers read through
' Device after TakEnd. The delete option must be set before Execute, because WriteDeviceInfo reads
' it while it walks the boxes.
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Operation
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace SdkLibV62.ComSequence
''' <summary>
''' #5395
''' </summary>
Public Class CChangeAuthModeWriteLocal
    Inherits CSdkSequence
    Implements IComExecutable


    Public Event OnProgress(ByVal percentage As Integer)

    ''' <summary>
    ''' Result handed back through Device; set from a copy of the target at the start of Execute,
    ''' then rebuilt only when the write succeeds.
    ''' </summary>
    Private m_ResultDevice As CDevice
    Private m_CryptoKey As String
    Private m_ExecuteResult As Boolean
    Private m_Parent As Form
    ''' <summary>
    ''' Decides what happens to private boxes that the new mode no longer supports; by default they
    ''' are kept and made public.
    ''' </summary>
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

#Region " Event "
    Public Event PauseProgress(ByVal bLock As Boolean) Implements IComExecutable.PauseProgress
    Public Event TakEnd() Implements IComExecutable.TakEnd
    Public Event NextProgress(ByVal TotalProgress As Double) Implements IComExecutable.NextProgress
    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

#End Region

    ''' <summary>
    ''' Rewrites track entries in the edited DeviceData when the simple track mode switches between
    ''' Password and Account; other transitions leave the tracks untouched. It must run before
    ''' WriteDeviceInfo overwrites DeviceDataB02, because the old mode is read from there.
    ''' </summary>
    Private Sub convertTrackData(ByVal targetDevice As CDevice)
        Dim isChanged As Boolean = False
        Dim afterMode As CAuthSetting.ETrackModeSimple
        Dim beforeMode As CAuthSetting.ETrackModeSimple = targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
        afterMode = targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode

        If beforeMode = CAuthSetting.ETrackModeSimple.Password AndAlso afterMode = CAuthSetting.ETrackModeSimple.Account Then
            isChanged = True
        ElseIf beforeMode = CAuthSetting.ETrackModeSimple.Account AndAlso afterMode = CAuthSetting.ETrackModeSimple.Password Then
            isChanged = True
        End If

        If Not isChanged Then
            Return
        End If

        Dim trackList As CTrackInfoCollection = targetDevice.DeviceData.Authentication.TrackCollection
        For i As Integer = 0 To trackList.Count - 1
            ' Example: switching Account to Password with TrackPassword "1234" sets TrackName to
            ' "1234" and clears TrackInfo; going the other way copies TrackName into both
            ' TrackPassword and TrackInfo.
            If afterMode = CAuthSetting.ETrackModeSimple.Password Then
                trackList(i).TrackSetting.TrackName = trackList(i).TrackSetting.TrackPassword
                trackList(i).TrackSetting.TrackInfo = ""
            Else
                trackList(i).TrackSetting.TrackPassword = trackList(i).TrackSetting.TrackName
                trackList(i).TrackSetting.TrackInfo = trackList(i).TrackSetting.TrackName
            End If
        Next
    End Sub

    Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        MyBase.m_targetDevice = _TargetDevice
    End Sub

    Public Sub Execute() Implements IComExecutable.Execute
        System.Windows.Forms.Application.DoEvents()

        RaiseEvent NextProgress(10)

        If Me.m_targetDevice Is Nothing Then
            m_ExecuteResult = False
        End If

        ' The pre-write DeviceDataB02 is kept in m_BeforeDeviceData so the result can be built
        ' from the state before WriteDeviceInfo changes it.
        Me.m_ResultDevice = Me.m_targetDevice.Copy
        Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy

        m_ExecuteResult = Me.WriteDeviceInfo

        If m_ExecuteResult Then

            ' B01 and DeviceData both start from the pre-write snapshot; only Authentication and
            ' DeviceBox are then taken from the updated DeviceDataB02.
            m_ResultDevice.DeviceDataB01 = Me.m_BeforeDeviceData.Copy
            m_ResultDevice.DeviceData = Me.m_BeforeDeviceData.Copy

            m_ResultDevice.DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
            ' DeviceBox is assigned directly, not through Copy as Authentication is.
            m_ResultDevice.DeviceData.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox
            ' DeviceDataB02 ends up as a copy of the assembled DeviceData, so the result's current
            ' and edited data match.
            m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
        End If

        ' TakEnd is raised whether or not the write succeeded; listeners should check
        ' ExecuteResult.
        RaiseEvent TakEnd()

    End Sub

    ''' <summary>
    ''' Returns True only when every step below finishes; if any step throws, the exception is
    ''' swallowed and the unassigned return value stays False.
    ''' </summary>
    Public Function WriteDeviceInfo() As Boolean

        Dim setnumber As String = ""

        Me.LastError = ESDKLIBERROR.NO_ERROR

        RaiseEvent NextProgress(100)


        Try

            '#5395 2015/09/03
            If Me.isTrackManagementOn(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) _
                    AndAlso Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                convertTrackData(Me.m_targetDevice)
            End If


            ' From here on, the mode checks read the new authentication, now also stored in
            ' DeviceDataB02.
            Me.m_targetDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceData.Authentication.Copy
            Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                '#4185 2014/11/13
                Case CAuthSetting.EAuthModeSimple.None

                ' The boxes are walked from the end so that RemoveAt does not shift the indexes
                ' still to be visited.
                Case CAuthSetting.EAuthModeSimple.UserAuth, _
                     CAuthSetting.EAuthModeSimple.UserAuth
                    For i As Integer = Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                        If Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" AndAlso _
                           Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.BoxType = "User" Then
                            ' With E_Delete the private user box is removed; with any other option
                            ' it is kept but made public, and its owner name is cleared.
                            If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(i)
                            Else
                                Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                                Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).CreateInf.UserName = ""
                            End If
                        End If
                    Next

                    ' The user list is emptied after the boxes are handled.
                    Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

                ' Same pattern as above, but for private group boxes: each is removed, or made
                ' public with its TrackID cleared, and then the track list is emptied.
                Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    For i As Integer = Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                        If Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" AndAlso _
                           Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.BoxType = "Group" Then
                            If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(i)
                            Else
                                Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                                Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).TrackID = ""
                            End If
                        End If
                    Next

                    Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

            End Select


            WriteDeviceInfo = True

        Catch ex As Exception


        Finally
            Try

            Catch ex As Exception
            End Try
        End Try

    End Function


    Public Overloads Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return Me.m_ResultDevice
        End Get
        Set(ByVal value As CDevice)
            Me.m_ResultDevice = value
        End Set
    End Property

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return Me.m_ExecuteResult
        End Get
    End Property


    Public Overloads Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return MyBase.m_LastError
        End Get
        Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
            MyBase.m_LastError = Value
        End Set
    End Property

    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return Me.m_Parent
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            Me.m_Parent = Value
        End Set
    End Property

    Public Property DeviceManagementInfo() As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return MyBase.m_DeviceManagementInfo
        End Get
        Set(ByVal Value As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            MyBase.m_DeviceManagementInfo = Value
        End Set
    End Property


    Public Overloads Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' CInt on the fault code string throws if the stored code is not numeric.
            Return CInt(MyBase.m_Fault.faultcode)
        End Get
        Set(ByVal Value As Integer)
            MyBase.m_Fault.faultcode = CStr(Value)
        End Set
    End Property

    Public Overloads Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return MyBase.m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            MyBase.m_Fault.faultstring = Value
        End Set
    End Property


    ''' <summary>
    ''' True when any of the Print, Scan or Fax load settings is set to load from the device.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        '機器から読み込む場合にTRUE
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Print) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Scan) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Fax) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 処理対象機能 - 機器から読み込む設定 判定
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">デバイスマネージメント</param>
    ''' <param name="_Function">読み込む対象の機能</param>
    ''' <returns>機器から読み込む場合true</returns>
    ''' <remarks>'#3676</remarks>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
        '機器から読み込む場合にTRUE
        Dim ThisLoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        ' Both conditions are required: the function must be marked for loading, and its source
        ' must be DEVICE.
        If ThisLoadConfig.DoLoad AndAlso _
            ThisLoadConfig.LoadOption = CEnumDefine.ELoadOption.DEVICE Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Needs Parent to be set first; the parent form is disabled while progress is paused.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        m_Parent.Enabled = False
    End Sub

    ''' <summary>
    ''' Reverses progressSuspend in the opposite order: the form is enabled before progress is
    ''' resumed.
    ''' </summary>
    Private Sub progressResume()
        m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)
    End Sub

    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string when no logger exists, so callers never get Nothing.
            If myLogger Is Nothing Then Return ""
            Return Me.myLogger.FileName
        End Get
    End Property


    ''' <summary>
    ''' Write-only; it must be set before Execute to affect how WriteDeviceInfo treats private
    ''' boxes.
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption As CSdkSequence.EUserBoxDeleteOption
        Set(value As CSdkSequence.EUserBoxDeleteOption)
            Me.myBoxDeleteOption = value
        End Set
    End Property


End Class
End Namespace
