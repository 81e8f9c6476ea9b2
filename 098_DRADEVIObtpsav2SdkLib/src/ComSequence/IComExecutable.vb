' Defines the contract for a device operation sequence: callers set the parent form, device and
' management info, call Execute, follow progress through the events, then read ExecuteResult and
' the last error codes.
Namespace ComSequence

Public Interface IComExecutable

    '' 2010/06/11
    Event NextProgress(ByVal percent As Double)
    Event PauseProgress(ByVal OnOff As Boolean)
    Delegate Sub TakEndEventHandler()  'TackFinish接続プロパティ
    Event TakEnd As TakEndEventHandler

    Sub Execute()

    Property Parent() As System.Windows.Forms.Form
    Property LastSdkErrorInfo() As Integer
    Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR
    Property Device() As DataObject.CDevice
    Property DeviceManagementInfo() As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
    ReadOnly Property ExecuteResult() As Boolean   'OKかダメか

    ReadOnly Property LogFileName() As String

End Interface

End Namespace
