' Checks whether the stored communication settings can connect to a device and log in with
' administrator rights, and reports the outcome as a Boolean. Execute raises progress, runs
' ConfirmAdmin, keeps its result for ExecuteResult and then raises TaskEnd. ConfirmAdmin connects
' first. On a password mismatch it offers a settings dialog and one more connect. It then tries
' login at most twice, with a password dialog in between, and in its Finally block it always logs
' out and disconnects. Dialogs pause progress through PauseProgress and disable Parent, so
' DeviceManagementInfo and Parent should be set before Execute is called.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.CDevice
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.SdkLib.ComSequence
Namespace ExecutableTask
    ''' <summary>
    ''' 管理者の権限を確認する為のタスク
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConfirmAdminTask
        Inherits CSdkSequence
        Implements IExecutableTask


        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <param name="_LogFolder">ログ出力先</param>
        ''' <param name="_DataFolder">対応機種リスト等のファイルの</param>
        ''' <param name="_CryptoKey">暗号化キー</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
        End Sub

        ''' <summary>
        ''' 進捗を通知するイベント
        ''' </summary>
        ''' <param name="percentage"></param>
        ''' <remarks></remarks>
        Public Event OnProgress(ByVal percentage As Integer)


        ''' <summary>
        ''' 実行
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IExecutableTask.Execute
            ' Lets pending window messages, such as a progress repaint, be handled before the
            ' blocking device sequence starts.
            Application.DoEvents()

            RaiseEvent NextProgress(10)
            ' The result is stored before TaskEnd is raised, so handlers of TaskEnd can already
            ' read ExecuteResult.
            m_ExecuteResult = ConfirmAdmin(m_DeviceManagementInfo)

            RaiseEvent TaskEnd()
        End Sub

        ''' <summary>
        ''' 管理者の権限があるか確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            ' Each run starts from a new target device object, so nothing from an earlier run
            ' carries over.
            m_targetDevice = New CDevice

            ' Error state is reset on every call, so LastError describes only this run.
            LastError = ESDKLIBERROR.NO_ERROR
            LastSdkError = 1

            '自クラスにコピー
            Me.m_DeviceManagementInfo = m_DeviceManagementInfo

            ' Inside this function the parameter shadows the field of the same name. Plain
            ' assignments to m_DeviceManagementInfo below change only the parameter, while
            ' Me.m_DeviceManagementInfo is the field.
            Try
                RaiseEvent NextProgress(50)
                If Connect(m_DeviceManagementInfo) = False Then


                    ' 通信設定エラーの場合
                    GetLastOpenApiError()
                    ' Only a password mismatch opens the settings dialog. Other connect failures
                    ' end with a CONNECT error.
                    If LastOapError_ErrorDetails.Equals(COapError.PasswordMismatch) Then

                        ' The dialog is prefilled with the current settings, so the user edits
                        ' them rather than retyping them.
                        Dim fcs As New Gui.FCommunicationSetting
                        fcs.DeviceManagementInfoData = m_DeviceManagementInfo

                        ' プログレスバーの停止
                        progressSuspend()

                        ' ダイアログを表示する
                        If fcs.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel Then
                            ' Progress is resumed before the early return, otherwise the parent
                            ' form would stay disabled.
                            progressResume()
                            Me.LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If

                        progressResume()

                        ' ユーザの入力した情報を継承
                        m_DeviceManagementInfo = fcs.DeviceManagementInfoData
                        ' connect処理が失敗した場合
                        If Not Connect(m_DeviceManagementInfo) Then
                            ' After the dialog only one more connect is tried; a second failure
                            ' ends the run with CONNECT and no further dialog.
                            Me.LastError = ESDKLIBERROR.CONNECT
                            Return False
                        End If

                    Else
                        Me.LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If

                End If

                ' Progress reaches 100 once the connection is up, before login begins.
                RaiseEvent NextProgress(100)

                ' The loop runs at most twice. With a wrong password at i = 0 the user is asked
                ' for a new one; if login then succeeds at i = 1 the loop exits, and if it fails
                ' again the run ends with LOGIN.
                For i As Integer = 0 To 1
                    If Login(m_DeviceManagementInfo) = True Then
                        Exit For
                    Else
                        If i = 1 Then
                            Me.LastError = ESDKLIBERROR.LOGIN
                            Return False

                        Else
                            ' The password dialog receives the current settings and hands back the
                            ' edited ones, which the next login attempt uses.
                            Dim aipv As New Gui.AdminPasswordInputView
                            aipv.DeviceManagementInfo = m_DeviceManagementInfo

                            ' 進捗を非表示
                            progressSuspend()

                            If aipv.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel Then
                                ' ログイン失敗の画面は OKボタンを押す事が出来ない
                                ' ユーザがキャンセルした場合はすぐさま終わる
                                progressResume()
                                ' Cancelling here ends the run at once with USER_CANCEL; the
                                ' Finally block still logs out and disconnects.
                                Me.LastError = ESDKLIBERROR.USER_CANCEL
                                Return False
                            End If
                            ' ユーザの入力した情報を継承
                            m_DeviceManagementInfo = aipv.DeviceManagementInfo

                            ' 進捗を再表示
                            progressResume()
                        End If
                    End If
                Next

                ' ログイン待ち
                If AFTER_LOGIN_WAIT <> 0 Then
                    ' The wait runs only when AFTER_LOGIN_WAIT is non-zero. Thread.Sleep takes
                    ' milliseconds and blocks the calling thread.
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ' True is returned only after both connect and login succeed; the Finally block
                ' still logs out and disconnects before the caller gets it.
                Return True
            Catch ex As Exception
                ' Any exception becomes False without setting LastError, so LastError can still
                ' read NO_ERROR here.
                Return False
            Finally
                ' Cleanup runs on every return path, including early False returns, so Logout is
                ' called even when login never succeeded. Exceptions are swallowed so that cleanup
                ' cannot replace the returned value.
                Try
                    Me.Logout()
                    ' ログアウト待ち
                    If AFTER_LOGIN_WAIT <> 0 Then
                        ' The same wait is reused after logout, before the connection is closed.
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    DisConnect()

                    ' ログファイルが必要ない場合は Stream を Close させる
                    Try
                        If myLogger IsNot Nothing Then
                            ' The logger is closed after each run, but LogFileName can still
                            ' report its file name afterwards.
                            myLogger.Close()
                        End If
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try

            End Try

        End Function

#Region " プロパティ "

        ''' <summary>
        ''' Holds the key given to the constructor.
        ''' </summary>
        Private m_CryptoKey As String

        ''' <summary>
        ''' Backing field for Device. ConfirmAdmin never sets it, so it holds only what a caller
        ''' assigns.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' 更新した情報を返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements IExecutableTask.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal Value As CDevice)
                m_ResultDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' Set only by Execute. Calling ConfirmAdmin directly leaves it unchanged, and it stays
        ''' False until Execute has run.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' 実行結果を返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ' SDKUIを表示する為に
        Private m_Parent As Form
        ''' <summary>
        ''' Used as the owner of both dialogs and disabled while they are open. progressSuspend uses
        ''' it without a check, so it must be set before any dialog path is reached.
        ''' </summary>
        Public Property Parent() As Form Implements IExecutableTask.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Form)
                m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' プログレスバーの停止
        ''' </summary>
        ''' <param name="obj"></param>
        ''' <remarks></remarks>
        Public Event PauseProgress(ByVal obj As Boolean) Implements IExecutableTask.PauseProgress
        ''' <summary>
        ''' タスクの終了
        ''' </summary>
        ''' <remarks></remarks>
        Public Event TaskEnd() Implements IExecutableTask.TaskEnd

        ''' <summary>
        ''' 通信設定を配置する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' 次のタスクの進捗を表すイベント
        ''' </summary>
        ''' <param name="obj"></param>
        ''' <remarks></remarks>
        Public Event NextProgress(ByVal obj As Double) Implements IExecutableTask.NextProgress

#End Region

        ''' <summary>
        ''' 顧客管理情報を取得するという設定がされているか
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            ' Returns True as soon as FILE, NETWORKSCAN or FILING, checked in that order, is set
            ' to load from the device. Later functions are not checked after a match.
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.FILE) = True Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.NETWORKSCAN) = True Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.FILING) = True Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' 機能の顧客管理情報を取得するという設定がされているか
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_Function"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean

            ' The list entry is used without a Nothing check, so the list must hold an entry for
            ' the requested function.
            Dim loadinfo As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            ' Both conditions must hold: loading must be on and its source must be
            ' LOAD_FROM_DEVICE.
            If loadinfo.DoLoad = True Then
                If loadinfo.LoadOption = CEnumDefine.ELoadOption.LOAD_FROM_DEVICE Then
                    Return True
                End If
            End If
            Return False
        End Function


        ''' <summary>
        ''' 進捗バーを一時停止、入力操作を無効化
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()

            ' False pauses the progress display. The event is raised before the parent form is
            ' disabled, and progressResume undoes the two steps in reverse order.
            RaiseEvent PauseProgress(False)

            m_Parent.Enabled = False

        End Sub

        ''' <summary>
        ''' 進捗バーの再開、入力操作を有効化
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()

            m_Parent.Enabled = True

            ' True resumes the progress display after input has been re-enabled.
            RaiseEvent PauseProgress(True)

        End Sub

        ''' <summary>
        ''' ログファイル名を返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LogFileName() As String Implements IExecutableTask.LogFileName
            Get
                ' An empty string is returned when no logger exists.
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
            Set(ByVal Value As String)
                ' ないよ、あったらビルド出来ないから書いたよ。
            End Set
        End Property

        ''' <summary>
        ''' No code in this class assigns it, so it holds only what a caller sets.
        ''' </summary>
        Private m_ErrorCode As IExecutableTask.EErrorCode
        ''' <summary>
        ''' エラーコード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
            Get
                Return m_ErrorCode
            End Get
            Set(ByVal Value As IExecutableTask.EErrorCode)
                m_ErrorCode = Value
            End Set
        End Property

        Public Function GetDevice(ByVal key As String) As DataObject.IDevice Implements IExecutableTask.GetDevice
            ' Returns Nothing for every key.
            Return Nothing
        End Function

        ''' <summary>
        ''' DataObject.Device型の結果を返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceDataList() As IDevice() Implements IExecutableTask.DeviceDataList
            Get
                ' Always returns Nothing, and the setter discards the value it is given.
                Return Nothing
            End Get
            Set(ByVal value As IDevice())
            End Set
        End Property
    End Class

End Namespace
