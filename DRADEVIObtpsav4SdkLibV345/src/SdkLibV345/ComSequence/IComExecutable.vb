Imports DRADEVIO.bt.psa.v4.DataObjectV345

Namespace SdkLibV345.ComSequence

    ''' <summary>
    ''' A sequence that FCommonProgress runs: the controllers set DeviceManagementInfo (and Device
    ''' for a write) before Execute and read the result and error properties after TakEnd.
    ''' </summary>
    Public Interface IComExecutable

        Event NextProgress(ByVal progress As Double)
        Event PauseProgress(ByVal pauseFlag As Boolean)
        Event TakEnd()

        Property Device() As CDevice
        Property DeviceManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Property Parent() As System.Windows.Forms.Form
        ReadOnly Property ExecuteResult() As Boolean
        ReadOnly Property LogFileName() As String
        Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR
        Property LastSdkErrorInfo() As Integer
        Property LastOpenAPIErrorDetail() As String

        Sub Execute()

    End Interface

End Namespace
