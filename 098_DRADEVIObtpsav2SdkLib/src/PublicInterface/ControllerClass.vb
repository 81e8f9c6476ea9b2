' Five controller classes each pair one communication sequence with the shared progress dialog
' Gui.FCommonProgress. The constructor builds the sequence from the folder paths and per-class
' options, then gives it the device management info. The caller may set input through Device or
' DateTimeSetting, then call Execute, which shows the dialog modally with the sequence attached,
' and afterwards read LoadResult, LastError, LastSdkError and DeviceManagementInfo. The
' controllers keep no result state of their own: every property reads or writes through
' m_ComExecutable, so values reflect the sequence at the moment of access.
Imports DRADEVIO.bt.psa.v2.SdkLib.Logger
Imports DRADEVIO.bt.psa.v2.SdkLib.ComSequence
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace PublicInterface
    ''' <summary>
    ''' 確認(管理者)コントローラ
    ''' </summary>
    ''' <remarks>確認(管理者)を行う</remarks>
    Public Class CConfirmAdminController

#Region "private variables"
        '#############################################################################################
        '##private変数
        '#############################################################################################
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        ''' <summary>
        ''' The sequence that every public member of this controller reads or writes through; it is
        ''' assigned once, in the constructor.
        ''' </summary>
        Private m_ComExecutable As IComExecutable
#End Region

#Region "end of execute"
        ''' <summary>
        '''コントローラの実行
        ''' </summary>
        ''' <remarks>処理が終了したら、Close時の処理は呼び出し側で実施してくれた方が動的にアクセスする場合にモデルレスの動作を実現できる</remarks>
        Public Sub Execute()
            ' 進捗ダイアログクラス生成
            Dim frmProgress As New Gui.FCommonProgress()
            ' シーケンスインスタンス設定
            frmProgress.ComExecutable = Me.m_ComExecutable
            ' Lets pending window messages run before the modal dialog's message loop takes over.
            Windows.Forms.Application.DoEvents()
            ' ダイアログ起動
            frmProgress.ShowDialog()
            ' ShowDialog returns only after the dialog closes, and a form shown modally is not
            ' disposed when it closes, hence the explicit Dispose. With no owner argument,
            ' WinForms uses the currently active window as owner.
            frmProgress.Dispose()
        End Sub
#End Region

#Region "CDeviceManagementInfo get only property "
        ''' <summary>
        ''' CDeviceManagementInfoのプロパティ
        ''' </summary>
        ''' <remarks>設定取得結果</remarks>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                ' Reads the sequence's DeviceManagementInfo, so after Execute it reflects whatever
                ' the sequence holds at that point.
                Return m_ComExecutable.DeviceManagementInfo
            End Get
        End Property
#End Region

#Region "Boolean get only property "
        ''' <summary>
        ''' 設定取得結果のプロパティ
        ''' </summary>
        ''' <remarks>設定取得結果</remarks>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                ' Meaningful only after Execute has returned; before that it reports whatever
                ' ExecuteResult holds on a freshly built sequence.
                Return m_ComExecutable.ExecuteResult
            End Get
        End Property
#End Region

#Region "Error Code get only property "
        ''' <summary>
        ''' 読込みを行う為のシーケンス
        ''' </summary>
        ''' <remarks>設定取得結果</remarks>
        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                ' LastError and LastSdkError both return the sequence's LastErrorInfo, one typed
                ' as the enum and the other as Integer.
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property
#End Region

#Region "Error Code Integer get only property "
        ''' <summary>
        ''' エラーコードをint型で取得する
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property
#End Region

#Region "Write実行依頼基本情報のプロパティ"
        ''' <summary>
        ''' Write実行依頼基本情報のプロパティ
        ''' </summary>
        Public Property Device() As DataObject.CDevice
            Get
                ' Device data used by the sequence; assign it before Execute so that the run
                ' started by the dialog sees it.
                Return m_ComExecutable.Device
            End Get
            Set(ByVal value As DataObject.CDevice)
                m_ComExecutable.Device = value
            End Set
        End Property
#End Region

#Region "constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            ' The sequence receives the paths and crypto key; DeviceManagementInfo is assigned
            ' right after, so it is in place before any Execute call.
            m_ComExecutable = New CConfirmAdminSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' 日付取得コントローラ
    ''' </summary>
    ''' <remarks>日付取得を行う</remarks>
    Public Class CGetDateTimeController

#Region "private variables"
        '#############################################################################################
        '##private変数
        '#############################################################################################
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As IComExecutable
        ''' <summary>
        ''' Owner for the progress dialog; a Nothing value passed to ShowDialog behaves like showing
        ''' the dialog without an owner.
        ''' </summary>
        Private m_ParentForm As Windows.Forms.Form
#End Region

#Region "end of execute"
        ''' <summary>
        '''コントローラの実行
        ''' </summary>
        ''' <remarks>処理が終了したら、Close時の処理は呼び出し側で実施してくれた方が動的にアクセスする場合にモデルレスの動作を実現できる</remarks>
        Public Sub Execute()
            ' 進捗ダイアログクラス生成
            Dim frmProgress As New Gui.FCommonProgress()
            ' シーケンスインスタンス設定
            frmProgress.ComExecutable = Me.m_ComExecutable
            Windows.Forms.Application.DoEvents()
            ' ダイアログ起動
            frmProgress.ShowDialog(m_ParentForm)
            ' There is no Try block here, so an exception from ShowDialog skips this Dispose and
            ' reaches the caller, unlike CLoadController and CWriteController.
            frmProgress.Dispose()
        End Sub
#End Region

#Region "CDeviceManagementInfo get only property "
        ''' <summary>
        ''' CDeviceManagementInfoのプロパティ
        ''' </summary>
        ''' <remarks>設定取得結果</remarks>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ComExecutable.DeviceManagementInfo
            End Get
        End Property
#End Region

#Region "Boolean get only property "
        ''' <summary>
        ''' 設定取得結果のプロパティ
        ''' </summary>
        ''' <remarks>設定取得結果</remarks>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                ' Reports the outcome of the date and time read; read it only after Execute.
                Return m_ComExecutable.ExecuteResult
            End Get
        End Property
#End Region

#Region "Error Code get only property "
        ''' <summary>
        ''' 読込みを行う為のシーケンス
        ''' </summary>
        ''' <remarks>設定取得結果</remarks>
        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property
#End Region

#Region "Error Code Integer get only property "
        ''' <summary>
        ''' エラーコードをint型で取得する
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property
#End Region

#Region "情報のプロパティ"
        ''' <summary>
        ''' Write実行依頼基本情報のプロパティ
        ''' </summary>
        Public Property DateTimeSetting() As DataObject.Device.AdminSetting.Permanent.CDateTimeSetting
            Set(ByVal value As DataObject.Device.AdminSetting.Permanent.CDateTimeSetting)
                ' Writes through Device.DeviceDataB02, so Device, DeviceDataB02,
                ' DeviceAdminSetting and PermanentSetting must all be non-Nothing or a
                ' NullReferenceException is raised. The constructor does not assign a Device, so
                ' this chain depends on what the sequence itself holds.
                m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
            Get
                ' The getter returns Copy() of the stored setting, while the setter stores the
                ' object it is given; CSetDateTimeController's getter returns the stored setting
                ' without Copy().
                Return m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.Copy()
            End Get
        End Property
#End Region

#Region "constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _ParentForm As Windows.Forms.Form, Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_ParentForm = _ParentForm
            ' Only the two folder paths reach CDateTimeGetSequence; the parent form is kept for
            ' the dialog owner alone.
            m_ComExecutable = New CDateTimeGetSequence(_LogFolderPath, m_DataFolderPath)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' 読込コントローラ
    ''' </summary>
    ''' <remarks>読込を行う</remarks>
    Public Class CLoadController

#Region "private variables"
        '#############################################################################################
        '##private変数
        '#############################################################################################
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As IComExecutable
        ''' <summary>
        ''' Owner for the progress dialog; when it is Nothing, Execute falls back to
        ''' Form.ActiveForm.
        ''' </summary>
        Private m_Parent As Windows.Forms.Form

#End Region

#Region "end of execute"
        ''' <summary>
        '''コントローラの実行
        ''' </summary>
        ''' <remarks>処理が終了したら、Close時の処理は呼び出し側で実施してくれた方が動的にアクセスする場合にモデルレスの動作を実現できる</remarks>
        Public Sub Execute()
            ' Created before the Try block so that the Finally block can always reach and dispose
            ' it.
            Dim frmProgress As New Gui.FCommonProgress()
            Try
                ' 進捗ダイアログクラス生成
                frmProgress.EnableCancel = True
                ' シーケンスインスタンス設定
                frmProgress.ComExecutable = Me.m_ComExecutable
                ' Pending window messages are processed after the dialog is configured and before
                ' it is shown.
                Windows.Forms.Application.DoEvents()
                ' ダイアログ起動
                If (m_Parent Is Nothing) Then
                    ' ActiveForm is this application's active form at the moment of the call, or
                    ' Nothing when none of its forms is active.
                    frmProgress.ShowDialog(Windows.Forms.Form.ActiveForm)
                Else
                    frmProgress.ShowDialog(m_Parent)
                End If
            Catch ex As Exception
            Finally
                ' An exception thrown while setting up or showing the dialog is caught and not
                ' rethrown, so the caller learns the outcome only through LoadResult and
                ' LastError. The Finally block disposes the dialog in every case and then forces a
                ' garbage collection.
                If (frmProgress IsNot Nothing) Then
                    frmProgress.Dispose()
                End If
                frmProgress = Nothing
                GC.Collect()
            End Try
        End Sub
#End Region

#Region "CDeviceManagementInfo get only property "
        ''' <summary>
        ''' CDeviceManagementInfoのプロパティ
        ''' </summary>
        ''' <remarks>設定取得結果</remarks>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ComExecutable.DeviceManagementInfo
            End Get
        End Property
#End Region

#Region "Boolean get only property "
        ''' <summary>
        ''' 設定取得結果のプロパティ
        ''' </summary>
        ''' <remarks>設定取得結果</remarks>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                ' After Execute this reports the sequence's ExecuteResult for the load run.
                Return m_ComExecutable.ExecuteResult
            End Get
        End Property
#End Region

#Region "Error Code get only property "
        ''' <summary>
        ''' 読込みを行う為のシーケンス
        ''' </summary>
        ''' <remarks>設定取得結果</remarks>
        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property
#End Region

#Region "Error Code Integer get only property "
        ''' <summary>
        ''' エラーコードをint型で取得する
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property
#End Region

#Region "Write実行依頼基本情報のプロパティ"
        ''' <summary>
        ''' Write実行依頼基本情報のプロパティ
        ''' </summary>
        Public Property Device() As DataObject.CDevice
            Get
                Return m_ComExecutable.Device
            End Get
            Set(ByVal value As DataObject.CDevice)
                ' Replaces the device held by the sequence; values set after Execute do not affect
                ' the run that already finished.
                m_ComExecutable.Device = value
            End Set
        End Property
#End Region

#Region "constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _ParentForm As Windows.Forms.Form, ByVal _ConfirmPassword As Boolean, ByVal _ConfirmSsl As Boolean, ByVal _Reload As Boolean)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_Parent = _ParentForm
            ' The crypto key, the password and SSL confirmation flags and the reload flag all go
            ' to CDetailInfoLoadSequence; the parent form is kept only for the dialog owner.
            m_ComExecutable = New CDetailInfoLoadSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey, _ConfirmPassword, _ConfirmSsl, _Reload)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' 日付設定コントローラ
    ''' </summary>
    ''' <remarks>日付設定を行う</remarks>
    Public Class CSetDateTimeController

#Region "private variables"
        '#############################################################################################
        '##private変数
        '#############################################################################################
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As IComExecutable
        Private m_ParentForm As Windows.Forms.Form
#End Region

#Region "end of execute"
        ''' <summary>
        '''コントローラの実行
        ''' </summary>
        ''' <remarks>処理が終了したら、Close時の処理は呼び出し側で実施してくれた方が動的にアクセスする場合にモデルレスの動作を実現できる</remarks>
        Public Sub Execute()
            ' 進捗ダイアログクラス生成
            Dim frmProgress As New Gui.FCommonProgress()
            ' シーケンスインスタンス設定
            frmProgress.ComExecutable = Me.m_ComExecutable
            Windows.Forms.Application.DoEvents()
            ' ダイアログ起動
            frmProgress.ShowDialog(m_ParentForm)
            ' Like CGetDateTimeController.Execute, there is no Try block, so an exception from
            ' ShowDialog skips Dispose and reaches the caller.
            frmProgress.Dispose()
        End Sub
#End Region

#Region "CDeviceManagementInfo get only property "
        ''' <summary>
        ''' CDeviceManagementInfoのプロパティ
        ''' </summary>
        ''' <remarks>設定取得結果</remarks>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ComExecutable.DeviceManagementInfo
            End Get
        End Property
#End Region

#Region "Boolean get only property "
        ''' <summary>
        ''' 設定取得結果のプロパティ
        ''' </summary>
        ''' <remarks>設定取得結果</remarks>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                ' After Execute this reports the sequence's ExecuteResult for the date and time
                ' write.
                Return m_ComExecutable.ExecuteResult
            End Get
        End Property
#End Region

#Region "Error Code get only property "
        ''' <summary>
        ''' 読込みを行う為のシーケンス
        ''' </summary>
        ''' <remarks>設定取得結果</remarks>
        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property
#End Region

#Region "Error Code Integer get only property "
        ''' <summary>
        ''' エラーコードをint型で取得する
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property
#End Region

#Region "情報のプロパティ"
        ''' <summary>
        ''' Write実行依頼基本情報のプロパティ
        ''' </summary>
        Public Property DateTimeSetting() As DataObject.Device.AdminSetting.Permanent.CDateTimeSetting
            Set(ByVal value As DataObject.Device.AdminSetting.Permanent.CDateTimeSetting)
                ' Writes through Device.DeviceData, not DeviceDataB02 as in
                ' CGetDateTimeController; every object along that chain must be non-Nothing, or a
                ' NullReferenceException is raised.
                m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
            Get
                ' Returns the stored setting directly, without the Copy() used by
                ' CGetDateTimeController.
                Return m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
            End Get
        End Property
#End Region

#Region "constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _SetToLocalPc As Boolean, ByVal _ParentForm As Windows.Forms.Form, Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_ParentForm = _ParentForm
            ' _SetToLocalPc is handed to CDateTimeSetSequence together with the two folder paths.
            m_ComExecutable = New CDateTimeSetSequence(_LogFolderPath, m_DataFolderPath, _SetToLocalPc)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            ' A fresh CDevice is given to the sequence so that DateTimeSetting has a device to
            ' navigate before Execute; whether its nested objects exist depends on CDevice's
            ' constructor.
            m_ComExecutable.Device = New DataObject.CDevice
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' 書込コントローラ
    ''' </summary>
    ''' <remarks>書込を行う</remarks>
    Public Class CWriteController

#Region "private variables"
        '#############################################################################################
        '##private変数
        '#############################################################################################
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As IComExecutable
        Private m_Parent As Windows.Forms.Form
#End Region

#Region "end of execute"
        ''' <summary>
        '''コントローラの実行
        ''' </summary>
        ''' <remarks>処理が終了したら、Close時の処理は呼び出し側で実施してくれた方が動的にアクセスする場合にモデルレスの動作を実現できる</remarks>
        Public Sub Execute()
            ' Same cleanup pattern as CLoadController.Execute, but without EnableCancel and
            ' without the ActiveForm fallback: a Nothing parent is passed straight to ShowDialog.
            Dim frmProgress As New Gui.FCommonProgress()
            Try
                ' シーケンスインスタンス設定
                frmProgress.ComExecutable = Me.m_ComExecutable
                Windows.Forms.Application.DoEvents()
                ' ダイアログ起動
                frmProgress.ShowDialog(m_Parent)
            Catch ex As Exception
            Finally
                If (frmProgress IsNot Nothing) Then
                    frmProgress.Dispose()
                End If
                frmProgress = Nothing
                GC.Collect()
            End Try
        End Sub
#End Region

#Region "CDeviceManagementInfo get only property "
        ''' <summary>
        ''' CDeviceManagementInfoのプロパティ
        ''' </summary>
        ''' <remarks>設定取得結果</remarks>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ComExecutable.DeviceManagementInfo
            End Get
        End Property
#End Region

#Region "Boolean get only property "
        ''' <summary>
        ''' 設定取得結果のプロパティ
        ''' </summary>
        ''' <remarks>設定取得結果</remarks>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                ' After Execute this reports the sequence's ExecuteResult for the write run.
                Return m_ComExecutable.ExecuteResult
            End Get
        End Property
#End Region

#Region "Error Code get only property "
        ''' <summary>
        ''' 読込みを行う為のシーケンス
        ''' </summary>
        ''' <remarks>設定取得結果</remarks>
        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property
#End Region

#Region "Error Code Integer get only property "
        ''' <summary>
        ''' エラーコードをint型で取得する
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property
#End Region

#Region "Write実行依頼基本情報のプロパティ"
        ''' <summary>
        ''' Write実行依頼基本情報のプロパティ
        ''' </summary>
        Public Property Device() As DataObject.CDevice
            Get
                Return m_ComExecutable.Device
            End Get
            Set(ByVal value As DataObject.CDevice)
                ' Replaces the device the sequence holds, including one supplied through the
                ' constructor; set it before Execute for the write to use it.
                m_ComExecutable.Device = value
            End Set
        End Property
#End Region

#Region "constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _TargetDevice As DataObject.CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _CreateUserBoxAuto As Boolean, ByVal _Parent As Windows.Forms.Form)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            ' The target device, crypto key and auto-create flag go to CDetailInfoWriteSequence at
            ' construction; afterwards the Device property reads or replaces the sequence's own
            ' Device.
            m_ComExecutable = New CDetailInfoWriteSequence(_TargetDevice, _LogFolderPath, m_DataFolderPath, _CryptoKey, _CreateUserBoxAuto)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            ' Assigned after the sequence is built; only Execute reads it, as the dialog owner.
            m_Parent = _Parent
        End Sub
#End Region
    End Class

End Namespace
