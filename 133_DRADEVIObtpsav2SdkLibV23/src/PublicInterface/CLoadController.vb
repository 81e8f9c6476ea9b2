' Loads detailed device information through a detail-info load sequence shown behind the common
' progress dialog. The constructor passes the folders, crypto key, both confirm flags and the
' reload flag to the sequence and gives it the device management info. Execute allows cancelling,
' shows the dialog modally, swallows any exception it raises and always disposes it. LoadResult,
' LastError and Device, all read from the sequence, are then a caller's only way to learn the
' outcome.
Imports DRADEVIO.bt.psa.v2.SdkLibV23.ComSequence
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Logger

Namespace PublicInterface

    Public Class CLoadController
        ''' <summary>argment for controller</summary>
        Private m_DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo

        ''' <summary> log folder path </summary>
        Private m_LogFolderPath As String
        ''' <summary> data folder path </summary>
        Private m_DataFolderPath As String


        Private m_ComExecutable As ComSequence.IComExecutable


        ''' <summary>this form is parent</summary>
        Private m_Parent As Form


        ''' <summary>constructor</summary>
        ''' <param name="_LogFolderPath">log folder path</param>
        ''' <param name="_DataFolderPath">data folder path</param>
        ''' <param name="_DeviceManagementInfo">device management information</param>
        ''' <param name="_ParentForm">parent form</param>
        ''' <param name="_ConfirmPassword">Decides to set the password to device confirm dialog</param>
        ''' <param name="_ConfirmSsl">Decides to set the ssl to device confirm dialog</param>
        ''' <param name="_Reload">Does Re-Load</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _ParentForm As Form, ByVal _ConfirmPassword As Boolean, ByVal _ConfirmSsl As Boolean, ByVal _Reload As Boolean)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_Parent = _ParentForm

            m_ComExecutable = New CDetailInfoLoadSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey, _ConfirmPassword, _ConfirmSsl, _Reload)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

        End Sub

        Public Sub Execute()
            Dim CheckFreeSpaceProgress As New Gui.FCommonProgress
            Try
                ' EnableCancel is set before ShowDialog so the dialog opens with cancelling
                ' allowed.
                CheckFreeSpaceProgress.EnableCancel = True

                CheckFreeSpaceProgress.ComExecutable = m_ComExecutable
                Application.DoEvents()

                ' Without a parent, the currently active form becomes the owner. If no form of the
                ' application is active, ActiveForm is Nothing and the dialog opens with no
                ' explicit owner.
                If m_Parent Is Nothing = True Then
                    CheckFreeSpaceProgress.ShowDialog(Form.ActiveForm)
                Else
                    CheckFreeSpaceProgress.ShowDialog(m_Parent)
                End If

            Catch ex As Exception

                ''EXCEPTION：枠の表示に不正な数。キャンセルを押下時に発生する例外を吸収する。

            Finally
                ' Disposing in Finally releases the dialog on both the normal and the exception
                ' path. The explicit GC.Collect then forces a full collection on every Execute.
                If Not (CheckFreeSpaceProgress Is Nothing) Then
                    CheckFreeSpaceProgress.Dispose()
                End If
                CheckFreeSpaceProgress = Nothing
                System.GC.Collect()
            End Try
        End Sub

        'DOM TYPE.

        Public ReadOnly Property DeviceManagementInfo() As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            Get
                Return m_ComExecutable.DeviceManagementInfo
            End Get
        End Property

        Public ReadOnly Property LoadResult() As Boolean
            Get
                Return m_ComExecutable.ExecuteResult
            End Get
        End Property

        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        ''' <summary>
        ''' Same LastErrorInfo value as LastError, given as an Integer.
        ''' </summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        Public Property Device() As DataObjectV23.CDevice
            Get
                Return m_ComExecutable.Device
            End Get
            Set(ByVal Value As DataObjectV23.CDevice)
                m_ComExecutable.Device = Value
            End Set
        End Property


    End Class

End Namespace
