' Writes the date and time to a device through the SDK. Device and DeviceManagementInfo must be
' set before Execute, and the constructor's flag chooses whether to write the PC's clock.
' SetDeviceDateTimeInfo connects, logs in, checks supported functions, takes a device lock and
' writes the setting. Its Finally block then unlocks, logs out, disconnects, closes the log and
' releases the SDK. Execute stores the Boolean result and raises TakEnd.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.DeviceData
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Converter
Imports System.Threading

Namespace ComSequence
Public Class CDateTimeSetSequence
	Inherits CSdkSequence
	Implements IComExecutable

	''' <summary>
	''' The flag is kept for the whole sequence and passed unchanged to WriteDateTimeSetting.
	''' </summary>
	Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _SetToPcDateTime As Boolean)
		MyBase.New(_LogFolder, _DataFolder)

		m_SetToPcDateTime = _SetToPcDateTime

	End Sub

	'進捗通知
	Public Event OnProgress( percentage As Integer )

	Public Sub Execute() Implements IComExecutable.Execute
		System.Windows.Forms.Application.DoEvents()

        ' Progress goes to 100 first, then 40 and 90 from SetDeviceDateTimeInfo.
        RaiseEvent NextProgress(100)
        m_LastError = ESDKLIBERROR.NO_ERROR

		' デバイスのデータを設定する
		m_ExecuteResult = SetDeviceDateTimeInfo()

		' 後処理
        RaiseEvent TakEnd()
    End Sub

	''' <summary>
	''' Dereferences m_targetDevice immediately, so Device must be assigned first or a
	''' NullReferenceException escapes Execute before TakEnd is raised.
	''' </summary>
	Private Function SetDeviceDateTimeInfo() As Boolean

		m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
		m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

		LastError = ESDKLIBERROR.NO_ERROR
		LastSdkError = 1

		' デバイス接続
        RaiseEvent NextProgress(40)
        ' This early return sits before the Try, so a failed connect skips the Finally cleanup.
        If False = Connect(m_DeviceManagementInfo) Then
			' 接続エラー
			LastError = ESDKLIBERROR.CONNECT
			Return False
		End If

		' Every return from here on, including a login failure, runs the Finally teardown.
		Try
		' ログイン
		If False = Login(m_DeviceManagementInfo) Then
			' ログインエラー
			LastError = ESDKLIBERROR.LOGIN
			Return False
		End If

		' 認証解除後、一定時間クリア出来ないデータがある為、
		' 0.1秒 ウェイト
		If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

		'SupportFunctionの取得と保存
		If False = GetSupportFunction() Then
			' SupportFunction取得エラー
			LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
			Return False
		End If

			' デバイスロック開始
			If False = EnterDeviceLock() Then
				' Any failure from here on still reaches ExitDeviceLock in the Finally, so the
				' lock is released on each path after it was entered.
				Return False
			End If

			' 90% Set DateTime
            RaiseEvent NextProgress(90)
            'ここで日付設定処理
            If False = WriteDateTimeSetting(m_SetToPcDateTime) Then
				' 日付設定エラー
				LastError = ESDKLIBERROR.SET_DATETIME
				' Reached when WriteDateTimeSetting, given m_SetToPcDateTime, reports failure.
				Return False
			End If

			Return True
		Catch ex As Exception
			' A more specific code set earlier, such as LOGIN, is kept; with no Return here the
			' function gives False.
			If LastError = ESDKLIBERROR.NO_ERROR Then LastError = ESDKLIBERROR.SET_DATETIME
		Finally
			Try
				' ExitDeviceLock also runs when login or GetSupportFunction failed before the lock
				' was entered.
				If LastError <> ESDKLIBERROR.NO_ERROR Then
					' エラーに対するSDKのエラー内容を保存
					GetLastOpenApiError()
				End If

				' デバイスロック解除
				ExitDeviceLock()

				' 認証解除後、一定時間クリア出来ないデータがある為、
				' 0.1秒 ウェイト
				If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

				' ログアウト
				Logout()

				' 認証解除後、一定時間クリア出来ないデータがある為、
				' 0.1秒 ウェイト
				If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

				' デバイス切断
				DisConnect()

				' Closing the logger is wrapped separately so that a failure here still lets the
				' SDK reference be cleared.
				Try
					' ログファイルを閉じる
					If myLogger IsNot Nothing Then
						myLogger.Close()
					End If
				Catch ex As Exception
				End Try

				' SDKを破棄
				m_sdk = Nothing
			Catch ex As Exception
			End Try
		End Try
	End Function

#Region "プロパティ"
	''' <summary>
	''' The same device object is read for its snapshots and left holding the device state after the
	''' run.
	''' </summary>
	Public Property Device() As CDevice Implements IComExecutable.Device
		Get
			Return m_targetDevice
		End Get
		Set(ByVal value As CDevice)
			m_targetDevice = value
		End Set
	End Property
	Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
		Get
			Return m_ExecuteResult
		End Get
	End Property
	' ブロック実行で発生した可能性のある例外
	Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
		Get
			Return m_LastError
		End Get
		Set(ByVal value As ESDKLIBERROR)
			m_LastError = value
		End Set
	End Property
    Public Property Parent() As Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal value As Form)
            m_Parent = value
        End Set
    End Property
    ' 処理一時停止通知
    Public Event PauseProgress(Enabled As Boolean) Implements IComExecutable.PauseProgress

    ''' <summary>
    ''' Disables Parent, so Parent must be set before this is called.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)

        m_Parent.Enabled = False
    End Sub
    Private Sub progressResume()
        m_Parent.Enabled = True

        RaiseEvent PauseProgress(True)
    End Sub
    ' 処理完了通知
    Public Event TakEnd() Implements IComExecutable.TakEnd

	' デバイス操作情報
	Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
		Get
			Return m_DeviceManagementInfo
		End Get
		Set(ByVal value As CDeviceManagementInfo)
			m_DeviceManagementInfo = value
		End Set
	End Property
	' ブロック実行で発生した可能性のある例外
	Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
		Get
			Return m_LastSdkError
		End Get
		Set(ByVal value As Integer)
			m_LastSdkError = value
		End Set
	End Property

	' 次の処理への進捗通知
	Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName

        Get

            If myLogger Is Nothing Then

                Return ""

            End If

            Return myLogger.FileName

        End Get

    End Property

#End Region

#Region "メンバー変数"
    ''' <summary>
    ''' True asks WriteDateTimeSetting to use the PC's date and time; it is fixed per instance by
    ''' the constructor.
    ''' </summary>
    Private m_SetToPcDateTime As Boolean
    '実行結果
    Private m_ResultDevice As CDevice
	Private m_ExecuteResult As Boolean
	Private m_Parent As Form
#End Region

End Class
End Namespace
