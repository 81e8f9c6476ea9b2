' Runs a CDetailInfoWriteSequence behind a modal progress dialog owned by the given form and
' exposes its outcome. The constructor passes the target device, the folders, the crypto key and
' the two user box flags to the sequence, and gives it the device key information. The sequence's
' Device can still be read or replaced afterward through the Device property. Execute blocks until
' the dialog closes and swallows any exception, so callers must rely on LoadResult, LastError,
' LastSdkError and LastOpenApiError, which are read from the sequence.
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Gui

Namespace SdkLibV521.PublicInterface


    Public Class CWriteController


        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As IComExecutable

        '20111207追加 ↓----------------------------------
        Private m_Parent As System.Windows.Forms.Form
        '20111207追加 ↑----------------------------------

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_LogFolderPath"></param>
        ''' <param name="_CryptoKey"></param>
        ''' <param name="_TargetDevice"></param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_CreateUserBoxAuto">ユーザボックス自動作成するかのフラグ</param>
        ''' <param name="_BoxNameToUserName">ユーザボックス名称をユーザ名に設定するかのフラグ</param>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, _
                       ByVal _CryptoKey As String, ByVal _TargetDevice As CDevice, _
                       ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                       ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean, ByVal _Parent As System.Windows.Forms.Form)

            Me.m_LogFolderPath = _LogFolderPath
            Me.m_DataFolderPath = _DataFolderPath

            '書き込みシーケンスの設定
            Me.m_ComExecutable = New CDetailInfoWriteSequence(_TargetDevice, _LogFolderPath, m_DataFolderPath, _CryptoKey, _CreateUserBoxAuto, _BoxNameToUserName)

            ' Assigned right after construction, so the sequence holds this info before Execute
            ' can run.
            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

            '2011/12/07 チラシ設定不備 ↓----------------------------------
            m_Parent = _Parent
            '2011/12/07 チラシ設定不備 ↑----------------------------------

        End Sub

        Public Sub Execute()
            Dim writeProg As FCommonProgress = New FCommonProgress

            Try

                ' Unlike the load controller, cancel is not enabled here, so the dialog keeps its
                ' default.
                writeProg.ComExecutable = Me.m_ComExecutable

                System.Windows.Forms.Application.DoEvents()
                writeProg.ShowDialog(Me.m_Parent)
            Catch ex As Exception
            Finally
                ' The Finally block disposes the dialog and forces a full garbage collection after
                ' every run, including one that threw; the empty Catch discards the exception
                ' itself.
                If Not writeProg Is Nothing Then
                    writeProg.Dispose()
                End If
                writeProg = Nothing
                System.GC.Collect()
            End Try
        End Sub

        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return Me.m_ComExecutable.DeviceManagementInfo
            End Get
        End Property

        ''' <summary>
        ''' 書き込み結果を返す
        ''' </summary>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                ' Reports the write sequence's ExecuteResult; the name is shared with the other
                ' controllers.
                Return Me.m_ComExecutable.ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' SDKライブラリのエラーコードを返す
        ''' </summary>
        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                Return Me.m_ComExecutable.LastErrorInfo
            End Get
        End Property
        ''' <summary>
        ''' SDKライブラリのエラーコードを返す
        ''' </summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                ' Numeric value of the same enum that LastError returns.
                Return CType(Me.m_ComExecutable.LastErrorInfo, Integer)
            End Get
        End Property

        Public ReadOnly Property LastOpenApiError() As String
            Get
                Return Me.m_ComExecutable.LastOpenAPIErrorDetail
            End Get
        End Property

        ' Summary:
        '     デバイス情報を設定します

        Public Property Device() As CDevice
            Get
                ' Get and Set go straight to the sequence's Device property.
                Return Me.m_ComExecutable.Device
            End Get
            Set(ByVal value As CDevice)
                Me.m_ComExecutable.Device = value
            End Set
        End Property

    End Class
End Namespace
