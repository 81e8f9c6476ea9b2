' Writes a target device's detailed information through a detail-info write sequence shown behind
' the common progress dialog. The constructor hands the sequence the target device, the folders,
' the crypto key and the flag for creating user boxes automatically, then gives it the device
' management info. Execute shows the dialog modally over the parent form, swallows any exception
' from it and always disposes it. The outcome is then read through LoadResult and LastError, and
' the device through Device.
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Logger

Namespace PublicInterface

    Public Class CWriteController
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
        ''' <param name="_CreateUserBoxAuto">create user box is automatically? </param>
        ''' <param name="_Parent">parent form</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _TargetDevice As DataObjectV23.CDevice, ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _CreateUserBoxAuto As Boolean, ByVal _Parent As Form)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_ComExecutable = New ComSequence.CDetailInfoWriteSequence(_TargetDevice, _LogFolderPath, m_DataFolderPath, _CryptoKey, _CreateUserBoxAuto)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            m_Parent = _Parent

        End Sub

        Public Sub Execute()
            Dim CheckFreeSpaceProgress As New Gui.FCommonProgress
            Try

                ' EnableCancel is not set here, so the dialog keeps its default. m_Parent is
                ' passed as is, so a Nothing parent opens the dialog with no explicit owner.
                CheckFreeSpaceProgress.ComExecutable = m_ComExecutable
                Application.DoEvents()
                CheckFreeSpaceProgress.ShowDialog(m_Parent)

            Catch ex As Exception

                ''EXCEPTION：枠の表示に不正な数。キャンセルを押下時に発生する例外を吸収する。

            Finally
                ' Dispose in Finally runs whether ShowDialog returns or throws. The forced
                ' GC.Collect then runs a full collection on every Execute.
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

        Public ReadOnly Property LastError() As ComSequence.CSdkSequence.ESDKLIBERROR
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
