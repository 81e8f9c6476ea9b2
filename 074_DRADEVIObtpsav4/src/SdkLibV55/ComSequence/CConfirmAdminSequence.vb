' Runs the admin-login confirmation step as one IComExecutable sequence. A caller sets
' DeviceManagementInfo, Parent and optionally Device, then calls Execute. Execute reports
' progress, stores the Boolean from ConfirmAdmin and raises TakEnd. Error details live in m_Fault
' and m_LastError and are exposed through LastSdkErrorInfo, LastOpenAPIErrorDetail and
' LastErrorInfo. The isLoadFromDevice overloads use the load configuration list to decide whether
' any of three functions is set to load from the device. progressSuspend and progressResume pair
' an event with disabling or enabling the Parent form, so Parent must be set before either runs.
Imports System.Web
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports RET = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EResultType
Imports DRADEVIO.bt.psa.v4.KMJClientWrapperV55
Imports DRADEVIO.bt.psa.v4.BackupV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV55.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV55
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Resources
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Interface

Namespace SdkLibV55.ComSequence

    ''' <summary>
    ''' SdkLibV55における、Adminログイン確認シーケンス部分を実装しているクラス
    ''' </summary>
    Public Class CConfirmAdminSequence

        Inherits CSdkSequence
        Implements IComExecutable

        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)

            MyBase.New(_LogFolder, _DataFolder)

            ' The key is kept only in this field, because the base constructor receives just the
            ' two folders.
            Me.m_CryptoKey = _CryptoKey

        End Sub

        Private m_CryptoKey As String

        Public Event OnProgress(ByVal percentage As Integer)

        Public Sub Execute() Implements IComExecutable.Execute

            ' Pending window messages are processed before the work starts, so the form can
            ' repaint and show the progress raised next.
            Application.DoEvents()
            ' 状況を知らせる
            RaiseEvent NextProgress(10)

            ' The m_DeviceManagementInfo field, set through DeviceManagementInfo, is passed in.
            ' m_ExecuteResult is written before TakEnd, so a TakEnd handler that reads
            ' ExecuteResult sees this run's result.
            m_ExecuteResult = Me.ConfirmAdmin(Me.m_DeviceManagementInfo)

            RaiseEvent TakEnd()

        End Sub

        ' 端末へのAdminログイン試行を行う
        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean

            ' 戻り値初期化
            Dim ret As Boolean = False


            ' Inside ConfirmAdmin the parameter m_DeviceManagementInfo hides the field of the same
            ' name, so code here reads the argument and not the field behind the
            ' DeviceManagementInfo property.
            Return ret

        End Function

        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Device reads and writes m_ResultDevice, which is declared at the end of this
                ' class, and Execute does not touch it.
                Return Me.m_ResultDevice
            End Get
            Set(ByVal Value As CDevice)
                Me.m_ResultDevice = Value
            End Set
        End Property


        ''' <summary>
        ''' 成否
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property

        '戻り値
        Private m_ExecuteResult As Boolean

        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Form)
                m_Parent = Value
            End Set
        End Property
        Private m_Parent As Form

        Public Event PauseProgress(ByVal pauseFlag As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = Value
            End Set
        End Property
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' This property and LastOpenAPIErrorDetail both read and write the same m_Fault
                ' object, the code here and the text there. If m_Fault is Nothing, either access
                ' raises NullReferenceException.
                Return CType(m_Fault.faultcode, Integer)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = Value
            End Set
        End Property
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property
        Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property

        Public Event NextProgress(ByVal value As Double) Implements IComExecutable.NextProgress


        'ﾃﾞﾊﾞｲｽにおけるDevice Management Info.のﾒﾝﾊﾞｰがすべてTrue(無効)
        'であるかを検査する

        ''' <summary>
        ''' Execute
        ''' 端末読込処理を行うべきかを調べるMethod
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">調査対象のインスタンス : CDeviceManagementInfo</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
            ' The three functions are checked in a fixed order, and the first match returns at
            ' once. For example, with AddressBook not loaded and DeviceSetting loaded from the
            ' device, True comes back without PaperSetting being looked up. False is returned only
            ' when none of the three qualifies.
            Dim _return As Boolean = isLoadFromDevice(_DeviceManagementInfo, v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AddressBook)
            If _return Then
                Return True
            End If
            _return = isLoadFromDevice(_DeviceManagementInfo, v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.DeviceSetting)
            If _return Then
                Return True
            End If
            _return = isLoadFromDevice(_DeviceManagementInfo, v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.PaperSetting)
            If _return Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Execute
        ''' 指定された機能を端末から読み込むかを判定する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_Function"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal _Function As v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
            ' ItemByFunction must find an entry for the function; a Nothing result makes the
            ' DoLoad read below raise NullReferenceException.
            Dim _LoadConfig As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            ' AndAlso skips LoadOption when DoLoad is False. A config with DoLoad True but a load
            ' option other than Device also yields False.
            If _LoadConfig.DoLoad AndAlso _LoadConfig.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.Device Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 処理停止
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            ' Handlers receive False while Parent is still enabled. m_Parent must be set through
            ' Parent, or the next line raises NullReferenceException.
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' 処理再開
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()
            ' This is the mirror of progressSuspend's order: the form is enabled first, then
            ' handlers receive True, so they run with Parent already usable.
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' ログファイル名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Before myLogger exists the name comes back as an empty string rather than an
                ' exception, so callers may read it at any time.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property
        ''' <summary>
        ''' The field stays E_Public until BoxDeleteOption is set, and the property has no getter to
        ''' read it back.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        Private m_ResultDevice As CDevice

    End Class

End Namespace
