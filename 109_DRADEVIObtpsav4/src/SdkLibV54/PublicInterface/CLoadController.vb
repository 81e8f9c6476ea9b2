' Wraps a detailed device read. The constructor builds a CDetailInfoLoadSequence from the paths,
' crypto key, password and SSL confirmation flags and reload flag, then attaches the device
' management info. Execute shows the sequence in a cancellable modal FCommonProgress dialog, and
' the properties read results back from the same sequence. Execute catches and discards any
' exception, so callers learn the outcome only through LoadResult, LastError, LastSdkError and
' LastOpenApiError.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Namespace SdkLibV54.PublicInterface
    ''' <summary>
    ''' 読込実行制御クラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CLoadController

        ''' <summary>
        ''' 機器情報制御クラスメンバーです。
        ''' </summary>
        ''' <remarks></remarks>
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        ''' <summary>
        ''' ログフォルダパスです。
        ''' </summary>
        ''' <remarks></remarks>
        Private m_LogFolderPath As String
        ''' <summary>
        ''' データフォルダパスです。
        ''' </summary>
        ''' <remarks></remarks>
        Private m_DataFolderPath As String
        ''' <summary>
        ''' 実行するシーケンスクラスです。
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ComExecutable As DRADEVIO.bt.psa.v4.SdkLibV54.ComSequence.IComExecutable
        Private m_Parent As Form
        ''' <summary>
        ''' 初期化処理をします。
        ''' </summary>
        ''' <param name="_LogFolderPath">ログフォルダパスです。</param>
        ''' <param name="_DataFolderPath">データフォルダパスです。</param>
        ''' <param name="_CryptoKey">暗号鍵です。</param>
        ''' <param name="_DeviceManagementInfo">機器情報制御クラスです。</param>
        ''' <remarks></remarks>
        Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String _
                , ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _ParentForm As Form _
                , ByVal _ConfirmPassword As Boolean, ByVal _ConfirmSsl As Boolean, ByVal _Reload As Boolean)
            Me.m_LogFolderPath = _LogFolderPath
            Me.m_DataFolderPath = _DataFolderPath
            Me.m_Parent = _ParentForm
            ' The field is assigned only here and always to a CDetailInfoLoadSequence, which is
            ' what lets SysOID_Collection cast it without a type check.
            Me.m_ComExecutable =
                New DRADEVIO.bt.psa.v4.SdkLibV54.ComSequence.CDetailInfoLoadSequence(_LogFolderPath _
                                                                                            , m_DataFolderPath _
                                                                                            , _CryptoKey _
                                                                                            , _ConfirmPassword _
                                                                                            , _ConfirmSsl _
                                                                                            , _Reload)
            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
        End Sub
        ''' <summary>
        ''' 機器詳細情報読込処理を実行します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            Dim progressForm As New DRADEVIO.bt.psa.v4.SdkLibV54.Gui.FCommonProgress
            Try
                ' Turns on the progress dialog's cancel option for this read.
                progressForm.EnableCancel = True
                progressForm.ComExecutable = m_ComExecutable
                Application.DoEvents()
                '
                If m_Parent Is Nothing Then
                    ' Without a stored parent, the currently active form becomes the owner. If no
                    ' form of the application is active, ActiveForm is Nothing and the dialog
                    ' opens without an owner.
                    progressForm.ShowDialog(Form.ActiveForm)
                Else
                    progressForm.ShowDialog(m_Parent)
                End If

            Catch ex As Exception

            Finally
                ' The Finally block disposes the dialog and forces a garbage collection whether
                ' the dialog closed normally or threw. Exceptions caught above are discarded, so
                ' failures show only through the result properties.
                If progressForm IsNot Nothing Then
                    progressForm.Dispose()
                End If
                progressForm = Nothing
                GC.Collect()

            End Try


        End Sub
        ''' <summary>
        ''' 機器情報制御クラスを取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return Me.m_ComExecutable.DeviceManagementInfo
            End Get
        End Property
        ''' <summary>
        ''' 実行結果読込を設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                Return Me.m_ComExecutable.ExecuteResult
            End Get
        End Property
        ''' <summary>
        ''' 最後の具体的な処理結果を取得します。
        ''' </summary>
        ''' <value>最後の具体的な処理結果です。</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastError() As DRADEVIO.bt.psa.v4.SdkLibV54.ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return Me.m_ComExecutable.LastErrorInfo
            End Get
        End Property
        ''' <summary>
        ''' 最後の処理結果をSdk上のエラー番号で取得します。
        ''' </summary>
        ''' <value>最後のエラー番号です。</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                ' The ESDKLIBERROR value is converted to its underlying integer for callers that
                ' compare numeric SDK error codes.
                Return CType(Me.m_ComExecutable.LastErrorInfo, Integer)
            End Get
        End Property

        Public ReadOnly Property LastOpenApiError() As String
            Get
                ' Passes through the sequence's last Open API error detail text unchanged.
                Return Me.m_ComExecutable.LastOpenAPIErrorDetail
            End Get
        End Property

        Public Property Device() As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice
            Get
                ' Get and Set go straight to the sequence, so the device returned here is the one
                ' the sequence holds.
                Return Me.m_ComExecutable.Device
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice)
                Me.m_ComExecutable.Device = value
            End Set
        End Property

        Public WriteOnly Property SysOID_Collection() As CDeviceKeyCollection
            Set(ByVal value As CDeviceKeyCollection)
                ' The cast always succeeds because the constructor assigns a
                ' CDetailInfoLoadSequence. The collection goes only to the sequence and cannot be
                ' read back through this class.
                CType(Me.m_ComExecutable, v4.SdkLibV54.ComSequence.CDetailInfoLoadSequence).SysOID_Collection = value
            End Set
        End Property

    End Class


End Namespace
