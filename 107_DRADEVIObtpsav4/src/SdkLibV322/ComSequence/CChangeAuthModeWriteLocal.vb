' Applies an authentication-mode change to the in-memory data of a device. Execute copies the
' target device and calls WriteDeviceInfo, which moves the edited authentication from DeviceData
' into DeviceDataB02, converting track keys when the simple track mode flips between Account and
' PASSWORD and emptying the list the new mode does not use. Execute then builds the result device
' from a snapshot of the earlier DeviceDataB02, with the new authentication grafted on. Callers
' read ExecuteResult and Device after TakEnd fires, and progress is reported through NextProgress
' at 10 and then 100.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth


Namespace SdkLibV322.ComSequence
Public Class CChangeAuthModeWriteLocal
	Inherits CSdkSequence
	Implements IComExecutable

	Public Event OnProgress(ByVal percentage As Integer)
	''' <summary>
	''' Built by Execute and exposed through Device; stays Nothing until Execute runs with a
	''' non-null target.
	''' </summary>
	Private m_ResultDevice As CDevice

	''' <summary>
	''' for ConvertTrackData
	''' </summary>
	Private Sub convertTrackData(ByVal device As CDevice)
		Dim isSwitchTrackAndPass = False
		Dim beforeDataSimpleTrackMode = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
		Dim afterDataSimpleTrackMode = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

		' Conversion runs only when the track mode flips between Account and PASSWORD in either
		' direction; any other pair, including no change, returns without touching the tracks.
		If (beforeDataSimpleTrackMode = CAuthSetting.ETrackModeSimple.Account) AndAlso (afterDataSimpleTrackMode = CAuthSetting.ETrackModeSimple.PASSWORD) Then
			isSwitchTrackAndPass = True
		ElseIf (beforeDataSimpleTrackMode = CAuthSetting.ETrackModeSimple.PASSWORD) AndAlso (afterDataSimpleTrackMode = CAuthSetting.ETrackModeSimple.Account) Then
			isSwitchTrackAndPass = True
		Else
			Return
		End If

		' This is the edited DeviceData list, changed in place, so WriteDeviceInfo must call this
		' before it copies DeviceData's authentication into DeviceDataB02.
		Dim trackInfoList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection

		For i As Integer = 0 To trackInfoList.Count - 1
			' Example: moving to Account, a track with name "A" and password "p" ends with name
			' "p" and info ""; moving to PASSWORD, name "A" gives password "A" and info "A", and
			' the name is kept.
			If afterDataSimpleTrackMode = CAuthSetting.ETrackModeSimple.Account Then
				trackInfoList(i).TrackSetting.TrackName = trackInfoList(i).TrackSetting.TrackPassword
				trackInfoList(i).TrackSetting.TrackInfo = ""
			Else
				trackInfoList(i).TrackSetting.TrackPassword = trackInfoList(i).TrackSetting.TrackName
				trackInfoList(i).TrackSetting.TrackInfo = trackInfoList(i).TrackSetting.TrackName
			End If
		Next

	End Sub


	''' <summary>
	''' The log and data folders go to the base sequence; the target device is only read when
	''' Execute runs.
	''' </summary>
	Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
		MyBase.New(_LogFolder, _DataFolder)
		m_CryptoKey = _CryptoKey
		m_targetDevice = _TargetDevice
	End Sub

	''' <summary>
	''' 実行する
	''' </summary>
	Public Sub Execute() Implements IComExecutable.Execute
		System.Windows.Forms.Application.DoEvents()
		RaiseEvent NextProgress(10)
		If m_targetDevice Is Nothing Then
			m_ExecuteResult = False
			RaiseEvent TakEnd()
			Return
		End If
		' The result copy is taken before WriteDeviceInfo edits the target, and m_BeforeDeviceData
		' keeps DeviceDataB02 as it was, so the result starts from the pre-change data.
		m_ResultDevice = m_targetDevice.Copy
		m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
		m_ExecuteResult = WriteDeviceInfo()
		If m_ExecuteResult = True Then
			' DeviceDataB01 keeps the old authentication from the snapshot, while DeviceData and
			' DeviceDataB02 get the authentication that WriteDeviceInfo just wrote into the
			' target's DeviceDataB02.
			m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
			m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
			m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
			m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
		End If
		' TakEnd is raised on both the null-target path and the normal path, always after
		' ExecuteResult is set.
		RaiseEvent TakEnd()
	End Sub

	''' <returns>成否</returns>
	Public Function WriteDeviceInfo() As Boolean
		' Returns True only when every step finishes; if any step throws, the return value keeps
		' its default of False.
		Dim Sign As String = ""
		LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
		RaiseEvent NextProgress(100)

		Try

			'---------------------------------------------------------------
			' TrackモードをまたぐTrackキー[複数×名称+Password]の変換処理追加(Start)
			'---------------------------------------------------------------
			If (isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) _
			  AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
				' Tracks are converted only when track management is on in both the old
				' (DeviceDataB02) and the new (DeviceData) settings.
				convertTrackData(m_targetDevice)
			End If
			'---------------------------------------------------------------
			' TrackモードをまたぐTrackキー[複数×名称+Password]の変換処理追加(End)
			'---------------------------------------------------------------

			m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy

			' None keeps both collections. MiddleServer and UserAuth drop the user list, and TrackAccount drops the
			' track list.
			Select Case CType(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode, CAuthSetting.EAuthModeSimple)
				Case CAuthSetting.EAuthModeSimple.None
				Case CAuthSetting.EAuthModeSimple.MiddleServer, CAuthSetting.EAuthModeSimple.UserAuth
					m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
				Case CAuthSetting.EAuthModeSimple.TrackAccount
					m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
			End Select

			WriteDeviceInfo = True
		Catch ex As Exception
		Finally

			Try

			Catch ex As Exception
			End Try
		End Try
	End Function

	''' <summary>
	''' Returns the copy built by Execute, not the device passed to the constructor.
	''' </summary>
	Public Property Device() As CDevice Implements IComExecutable.Device
		Get
			Device = m_ResultDevice
		End Get
		Set(ByVal value As CDevice)
			m_ResultDevice = value
		End Set
	End Property

	Private m_CryptoKey As String


	Private m_ExecuteResult As Boolean

	Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
		Get
			ExecuteResult = m_ExecuteResult
		End Get
	End Property


	Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
		Get
			LastErrorInfo = LastError
		End Get
		Set(ByVal value As ESDKLIBERROR)
			LastError = value
		End Set
	End Property

	Private m_Parent As System.Windows.Forms.Form
	Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
		Get
			Parent = m_Parent
		End Get
		Set(ByVal value As System.Windows.Forms.Form)
			m_Parent = value
		End Set
	End Property

	Public Event PauseProgress(ByVal [Resume] As Boolean) Implements IComExecutable.PauseProgress

	Public Event TakEnd() Implements IComExecutable.TakEnd

	Public Property DeviceManagementInfo() As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
		Get
			DeviceManagementInfo = m_DeviceManagementInfo
		End Get
		Set(ByVal value As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
			m_DeviceManagementInfo = value
		End Set
	End Property

    Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' The fault code is held as text, so reading it needs a value CInt can convert; the
            ' setter stores the number as decimal text.
            Return CInt(m_Fault.faultcode)
        End Get
        Set(value As Integer)
            m_Fault.faultcode = CStr(value)
        End Set
    End Property

    Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return m_Fault.faultstring
        End Get
        Set(value As String)
            m_Fault.faultstring = value
        End Set
    End Property

	Public Event NextProgress(percentage As Double) Implements IComExecutable.NextProgress


	''' <summary>
	''' True as soon as any of the three functions is set to load from the device, checked in the
	''' order shown; False if none is.
	''' </summary>
	Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
		If isLoadFromDevice(_DeviceManagementInfo, bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.CONNECTIONCONFIG) = True Then
			Return True
		End If
		If isLoadFromDevice(_DeviceManagementInfo, bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.CONNECTIONCONFIG_AT_END) = True Then
			Return True
		End If
		If isLoadFromDevice(_DeviceManagementInfo, bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AUTH_CONFIG) = True Then
			Return True
		End If

		Return False
	End Function

	Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
		' A function counts only when its entry has DoLoad set and its LoadOption is FromDevice.
		Dim target As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
		If target.DoLoad = True AndAlso target.LoadOption = bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.FromDevice Then
			Return True
		End If

		Return False

	End Function


	''' <summary>処理中断（プログレスバー）</summary>
	Private Sub progressSuspend()
		' The pause event is raised before the parent form is disabled, and progressResume
		' re-enables the form before raising resume, so the form stays locked for the whole pause;
		' m_Parent must be set before either call.
		RaiseEvent PauseProgress(False)
		m_Parent.Enabled = False
	End Sub
	''' <summary>処理再開（プログレスバー）</summary>
	Private Sub progressResume()
		m_Parent.Enabled = True
		RaiseEvent PauseProgress(True)
	End Sub

	Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
		Get
			' An empty string stands in for the file name when no logger exists.
			If (myLogger Is Nothing) Then
				Return ""
			Else
				Return myLogger.FileName
			End If
		End Get
	End Property

End Class
End Namespace
