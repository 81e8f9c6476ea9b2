' Checks that a device accepts an administrator connection and login, as one step run through the
' IComExecutable contract. A caller sets DeviceManagementInfo, calls Execute and waits for TakEnd.
' Execute reports progress, runs ConfirmAdmin and keeps its outcome for ExecuteResult.
' ConfirmAdmin connects and logs in through the CSdkSequence base and records the failing step in
' m_LastError. On every path it then logs out if an auth key is held and closes the base logger.
' The error properties read and write m_LastError and m_Fault, which are held in the base class.
Imports DRADEVIO.bt.psa.v4.SdkLibV322.ComSequence.DispatchTable.Operation
Imports CEnumDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine

Namespace SdkLibV322.ComSequence
    Public Class CConfirmAdminSequence : Inherits CSdkSequence : Implements IComExecutable

        Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)
        Public Event OnProgress As OnProgressEventHandler

        ''' <summary>
        ''' Key handed in by the constructor and held for the life of the instance.
        ''' </summary>
        Dim m_CryptoKey As String


        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
        End Sub

#Region "I/Fの為の定義等"
        ''' <summary>
        ''' Backing field for Device; in this class it is written only through that property.
        ''' </summary>
        Dim m_ResultDevice As DataObjectV322.CDevice
        ''' <summary>
        ''' Stays False until Execute stores the return value of ConfirmAdmin.
        ''' </summary>
        Dim m_ExecuteResult As Boolean
        'カレントウィンドウを一時的に覚えるために使用
        Dim m_Parent As Form
        ''' <summary>
        ''' DoEvents lets pending UI messages run before the blocking device calls. ConfirmAdmin
        ''' turns its exceptions into a False result, so TakEnd follows on both success and failure.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            Application.DoEvents()
            RaiseEvent NextProgress(10)

            ' Uses the base field that the DeviceManagementInfo property writes, so that property
            ' must be set before Execute.
            m_ExecuteResult = ConfirmAdmin(Me.m_DeviceManagementInfo)

            '最終イベント発生
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' The parameter shadows the base field of the same name, so the argument is used here. The
        ''' result is True only when both Connect and Login succeed. m_LastError is reset first so
        ''' an earlier run's code cannot survive a success.
        ''' </summary>
        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            MyBase.m_LastError = ESDKLIBERROR.NO_ERROR
            Try
                ' 装置に接続(管理者パスワードで接続確認)
                If Not MyBase.Connect(m_DeviceManagementInfo) Then
                    ' CONNECT is recorded before any login attempt; the Finally block still runs
                    ' after this Return.
                    MyBase.m_LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                ' 管理者ログイン
                If Not MyBase.Login() Then
                    ' LOGIN means the connection succeeded but the administrator login did not.
                    MyBase.m_LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                ' Success leaves m_LastError at NO_ERROR.
                Return True
            Catch ex As Exception
                ' Any exception from Connect or Login becomes UNKNOWN; the exception object itself
                ' is not kept.
                MyBase.m_LastError = ESDKLIBERROR.UNKNOWN
                Return False
            Finally
                ' ログアウトしてログを閉じる
                Try
                    ' Logout is attempted only while the base holds a non-empty m_AuthKey. Errors
                    ' from Logout or Close are swallowed, so they cannot replace the value already
                    ' being returned.
                    If Not String.IsNullOrEmpty(MyBase.m_AuthKey) Then MyBase.Logout()
                    ' The logger is closed on every path, failures included.
                    MyBase.myLogger.Close()
                Catch ex As Exception
                End Try
            End Try
        End Function

        Public Property Device() As DataObjectV322.CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As DataObjectV322.CDevice)
                m_ResultDevice = value
            End Set
        End Property
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property
        Public Event PauseProgress(ByVal resumemode As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        Public Property DeviceManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property
        ''' <summary>
        ''' Maps to faultcode in the base fault record m_Fault; setting it overwrites that record
        ''' directly.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return m_Fault.faultcode
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = value
            End Set
        End Property
        Public Property LastErrorInfo As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property
        ''' <summary>
        ''' Maps to faultstring in the same m_Fault record that LastSdkErrorInfo uses.
        ''' </summary>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property
        Public Event NextProgress(ByVal _milliseconds As Double) Implements IComExecutable.NextProgress

#End Region

        ''' <summary>
        ''' いずれかの機能がコントロールパネルから直接取得する場合True
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            'Box/Store
            If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Box_Stored) = True Then Return True
            'Carousel
            If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.AddrbookCarousel) = True Then Return True
            'ThumbnailList
            If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.StoredThumbnailList) = True Then Return True
            ' Reached only when none of the three functions is set to load from the device.
            Return False
        End Function

        ''' <summary>
        ''' コントロールパネルから直接取得する設定がある場合True
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                     ByVal _Function As CEnumDefine.EFunction) As Boolean
            ' ItemByFunction looks up the load config for one function. The result is True only
            ' when DoLoad is True and LoadOption is LoadFromDevice. For example, DoLoad True with
            ' any other option gives False.
            With _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
                If .DoLoad = True AndAlso .LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                    Return True
                End If
            End With
            Return False
        End Function


        ''' <summary>
        ''' Raises PauseProgress(False) before disabling Parent, and progressResume does the
        ''' reverse. Parent must be set, because m_Parent is dereferenced.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Enabled = False
        End Sub
        Private Sub progressResume()
            Me.m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Returns an empty string when the base has no logger, so callers never get Nothing.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If Me.myLogger Is Nothing = True Then Return ""
                Return Me.myLogger.FileName
            End Get
        End Property
    End Class
End Namespace
