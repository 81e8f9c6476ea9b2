' Serves as the abstract base for wizards: each subclass supplies Execute, and the base class
' passes file-import requests and device-management notices to subscribers through events. The
' public On… and Fire… methods only raise their matching events, so any work happens in the
' attached handlers. GetTemplate builds a template from TemplateFileName, which must be set first.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template

Namespace Wizard
Public MustInherit Class CWizard
    ''' <summary>
    ''' objResult is passed ByRef, so a handler can assign a new result and the caller of FireImport
    ''' sees it afterwards.
    ''' </summary>
    Public Delegate Sub OnFileImportExecuteDelegate(ByVal objRequest As CRequest, ByRef objResult As CResult)

    ''' <summary>
    ''' When execute file importing, this event will be fired, if there is any file importing for a specified wizard
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OnFileImportExecute As OnFileImportExecuteDelegate

    Public TemplateFileName As String

    ''' <summary>
    ''' Invoke OnFileImportExecute event to call file import
    ''' </summary>
    ''' <param name="objRequest"></param>
    ''' <param name="objResult"></param>
    ''' <remarks></remarks>
    Public Sub FireImport(ByVal objRequest As CRequest, ByRef objResult As CResult)
        ' If no handler is attached, RaiseEvent does nothing and objResult stays as the caller
        ' passed it.
        RaiseEvent OnFileImportExecute(objRequest, objResult)
    End Sub

    Public MustOverride Sub Execute()

    Protected Function GetTemplate() As CTemplate
        ' Returns Nothing when no template file name has been assigned, so callers must check the
        ' result before using it.
        If (Not Me.TemplateFileName Is Nothing) Then
            Return CTemplate.CreateInstance(Me.TemplateFileName)
        Else

            Return Nothing
        End If
    End Function

    Public Event OnChangeDeviceManagementEvent(ByVal _DeviceManagementInfo As CDeviceManagementInfo)
    Public Sub OnChangeDeviceManagement(ByVal _DeviceManagementInfo As CDeviceManagementInfo)
    End Sub

    ''' <summary>
    ''' Raising these events lets the host react to lock changes and access progress without the
    ''' wizard knowing who listens.
    ''' </summary>
    Public Event OnDeviceLockEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean)
    Public Sub OnDeviceLock(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean)
        RaiseEvent OnDeviceLockEvent(targetInfo, releaseLock)
    End Sub
    Public Event OnDeviceAccessEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)
    Public Sub OnDeviceAccess(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)
        RaiseEvent OnDeviceAccessEvent(targetInfo, isEnd, nStatus, sMsg, sMsg2)
    End Sub

    Public Event OnReleaseDeivceLockEvent(ByVal targetInfoList As CDeviceManagementInfoCollection)
    Public Sub OnReleaseDeivceLock(ByVal targetInfoList As CDeviceManagementInfoCollection)
        RaiseEvent OnReleaseDeivceLockEvent(targetInfoList)
    End Sub

End Class

End Namespace
