' Runs the administrator-confirmation sequence for a device behind a modal progress dialog and
' exposes its outcome. The constructor builds a CConfirmAdminSequence from the folders and crypto
' key and gives it the device management info. Execute hands that sequence to an FCommonProgress
' dialog, shows the dialog modally and disposes it. Every property reads or writes through the
' sequence object, so after Execute they show whatever state the sequence was left in.
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence.[Implements]
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Audit
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence.Interfaces
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger

Namespace SdkLibV41.PublicInterface

    ''' <summary>
    ''' 管理者確認を行う為のクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConfirmAdminController


    Dim m_DeviceManagementInfo As CDeviceManagementInfo
    Dim m_LogFolderPath As String
    Dim m_DataFolderPath As String

    ''' <summary>
    ''' DNAシーケンスのための共通部品（Implements)
    ''' </summary>
    ''' <remarks></remarks>
    Private m_ComExecutable As IComExecutable

    ''' <summary>コンストラクタ</summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
                   ByVal _DeviceManagementInfo As CDeviceManagementInfo)

        m_LogFolderPath = _LogFolderPath
        m_DataFolderPath = _DataFolderPath
        '共通部品のインスタンス作成
        m_ComExecutable = New CConfirmAdminSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey)
        ' The management info is kept on the sequence object, and the DeviceManagementInfo
        ' property reads it back from there.
        m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

    End Sub

    ''' <summary>Execute処理</summary>
    ''' <remarks></remarks>
    Public Sub Execute()
        Dim myComForm As FCommonProgress = New FCommonProgress
        myComForm.ComExecutable = m_ComExecutable
        ' Pending window messages are processed before the modal dialog opens.
        Application.DoEvents()
        myComForm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here once
        ' the dialog returns.
        myComForm.Dispose()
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

    Public ReadOnly Property LastError() As ESDKLIBERROR
        Get
            Return m_ComExecutable.LastErrorInfo
        End Get
    End Property

    Public ReadOnly Property LastSdkError() As Integer
        Get
            ' Returns the numeric value of the same error that LastError reports.
            Return m_ComExecutable.LastErrorInfo
        End Get
    End Property

    Public Property Device() As CDevice
        Set(ByVal value As CDevice)
            m_ComExecutable.Device = value
        End Set
        Get
            Return m_ComExecutable.Device
        End Get
    End Property

End Class

End Namespace
