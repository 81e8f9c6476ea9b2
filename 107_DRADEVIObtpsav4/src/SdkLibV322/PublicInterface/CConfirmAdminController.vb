' Runs the confirm-admin sequence for a device behind a modal progress window and exposes its
' outcome. The constructor builds the sequence from the folders and crypto key and attaches the
' device management info. Execute gives that sequence to the progress form and blocks until the
' form closes. Every public property forwards straight to the sequence, so its values are whatever
' the sequence holds when read.
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV322.PublicInterface
    Public Class CConfirmAdminController

        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As ComSequence.IComExecutable

        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
                       ByVal _DeviceManagementInfo As CDeviceManagementInfo)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath

            ' From here on the sequence holds the paths, key and management info, and every
            ' property below reads or writes through it.
            m_ComExecutable = New ComSequence.CConfirmAdminSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
        End Sub

        Public Sub Execute()
            Using AfterProgress As New SdkLibV322.Gui.FCommonProgress
                AfterProgress.ComExecutable = m_ComExecutable
                ' Lets pending window messages run, so the screen repaints before the modal dialog
                ' starts its own message loop.
                Application.DoEvents()
                ' No owner is passed, so WinForms makes the active window the owner; the Using
                ' block disposes the form once it closes.
                AfterProgress.ShowDialog()
            End Using
        End Sub

        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ComExecutable.DeviceManagementInfo
            End Get
        End Property

        Public ReadOnly Property LoadResult() As Boolean
            Get
                Return m_ComExecutable.ExecuteResult
            End Get
        End Property

        Public ReadOnly Property LastError() As ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property
        ''' <summary>
        ''' Returns the same LastErrorInfo as LastError, typed as Integer instead of the enum.
        ''' </summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        Public Property Device() As DataObjectV322.CDevice
            Set(ByVal value As DataObjectV322.CDevice)
                m_ComExecutable.Device = value
            End Set
            Get
                Return m_ComExecutable.Device
            End Get
        End Property

    End Class
End Namespace
