' Wraps an administrator-confirmation step in the IComExecutable interface so a caller can run it,
' follow its progress and read its outcome. A caller sets DeviceManagementInfo, and Parent where
' the form is used, then calls Execute, which pumps pending window messages, raises NextProgress
' with 10, stores what ConfirmAdmin returns as ExecuteResult and raises TakEnd. The error
' properties read and write through m_Fault and m_LastError, and LogFileName comes from myLogger.
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Namespace SdkLibV521.ComSequence
Public Class CConfirmAdminSequence
    Inherits CSdkSequence
    Implements IComExecutable


    Public Event OnProgress(ByVal percentage As Integer)

    Private m_ResultDevice As CDevice
    Private m_CryptoKey As String
    Private m_ExecuteResult As Boolean
    ''' <summary>
    ''' Form that progressSuspend disables and progressResume re-enables; both dereference it, so it
    ''' must be set through Parent before either runs.
    ''' </summary>
    Private m_Parent As System.Windows.Forms.Form


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_LogFolder">ログフォルダ</param>
    ''' <param name="_DataFolder">データフォルダ</param>
    ''' <param name="_CryptoKey">暗号鍵</param>
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
    End Sub
    ''' <summary>
    ''' 呼び出し元からの実行関数
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute
        '画面を無応答にさせないため
        System.Windows.Forms.Application.DoEvents()

        ' Raised once with 10 before the check begins.
        RaiseEvent NextProgress(10)

        ' ExecuteResult stays False until this assignment, since a Boolean field starts False.
        m_ExecuteResult = ConfirmAdmin(m_DeviceManagementInfo)

        ' TakEnd is raised only after the result is stored, so handlers can already read
        ' ExecuteResult.
        RaiseEvent TakEnd()

    End Sub
    ''' <summary>
    ''' 管理者権限確認処理
    ''' </summary>
    ''' <param name="m_DeviceManagementInfo">機器管理情報</param>
    ''' <returns>確認結果</returns>
    Public Function ConfirmAdmin(m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean


    End Function
    Public Property Device As CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(value As CDevice)
            m_ResultDevice = value
        End Set
    End Property


    Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property



    Public Property Parent As Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(value As Windows.Forms.Form)
            m_Parent = value
        End Set
    End Property




    Public Event PauseProgress(ByVal isContinue As Boolean) Implements IComExecutable.PauseProgress
    Public Event TakEnd() Implements IComExecutable.TakEnd

    Public Property DeviceManagementInfo As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo

        Get
            Return m_DeviceManagementInfo
        End Get
        Set(value As CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property

    Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' The fault code is converted with CType; m_Fault must be non-Nothing here and in
            ' LastOpenAPIErrorDetail.
            Return CType(m_Fault.faultcode, Integer)
        End Get
        Set(value As Integer)
            m_Fault.faultcode = value
        End Set
    End Property
    Public Property [LastErrorInfo]() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo

        Get
            Return m_LastError
        End Get
        Set(value As CSdkSequence.ESDKLIBERROR)
            m_LastError = value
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

    Public Event NextProgress(addValue As Double) Implements IComExecutable.NextProgress


    ''' <summary>
    ''' True when copier, fax or ScanToBOX is set to load from the device, checked in that order and
    ''' stopping at the first match.
    ''' </summary>
    Private Function isLoadFromDevice(_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.EFunctionCopier) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.EFunctionFax) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.EFunctionScanToBOX) Then
            Return True
        End If
        Return False
    End Function
    Private Function isLoadFromDevice(_DeviceManagementInfo As CDeviceManagementInfo, _Function As CEnumDefine.EFunction) As Boolean
        Dim myLoadConfig As CLoadConfig
        ' The looked-up config is dereferenced without a check, so each requested function must
        ' have an entry in LoadConfigList.
        myLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If myLoadConfig.DoLoad = True AndAlso myLoadConfig.LoadOption = CEnumDefine.ELoadOption.ELoadOptionDevice Then
            Return True
        End If
        Return False
    End Function


    Private Sub progressSuspend()
        ' The pause is announced before the form is disabled; progressResume undoes this in
        ' reverse order, re-enabling the form first and then raising PauseProgress(True).
        RaiseEvent PauseProgress(False)
        m_Parent.Enabled = False

    End Sub

    Private Sub progressResume()
        m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)

    End Sub

    Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName

        Get
            ' Returns an empty string instead of failing when no logger exists.
            If myLogger Is Nothing Then
                Return ""
            End If
            Return myLogger.FileName

        End Get

    End Property

    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' Stays E_Public until changed through the write-only BoxDeleteOption.
    ''' </summary>
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

    Public WriteOnly Property BoxDeleteOption As EUserBoxDeleteOption
        Set(value As EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property
End Class
End Namespace
