' Wraps writing detailed settings to a device. The constructor passes the target CDevice, folder
' paths, crypto key and two user box flags into a new CDetailInfoWriteSequence, then attaches the
' device management info and keeps the parent form. Execute runs the sequence through a modal
' FCommonProgress dialog owned by that form, and the properties read results back from the
' sequence. Execute catches and discards exceptions, so callers see failure only through
' LoadResult, LastError, LastSdkError and LastOpenApiError.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV54

Namespace SdkLibV54.PublicInterface
    ''' <summary>
    ''' 書込処理実行制御クラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWriteController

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
        ''' プログレスバーも必須になるため、Parentも必須項目となる
        ''' </summary>
        ''' <param name="_LogFolderPath">ログフォルダパスです。</param>
        ''' <param name="_DataFolderPath">データフォルダパスです。</param>
        ''' <param name="_CryptoKey">暗号鍵です。</param>
        ''' <param name="_TargetDevice">書込み内容を格納したDeviceオブジェクト。
        ''' 一時的に書込みオブジェクトで取得する必要があるため、Getter、Setterは廃止しました</param>
        ''' <param name="_DeviceManagementInfo">機器情報制御クラスです。</param>
        ''' <remarks></remarks>
        Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String _
                , ByVal _TargetDevice As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice _
                , ByVal _DeviceManagementInfo As CDeviceManagementInfo _
                , ByVal _CreateUserBoxAuto As Boolean _
                , ByVal _BoxNameToUserName As Boolean _
                , ByVal _Parent As Form)
            Me.m_LogFolderPath = _LogFolderPath
            Me.m_DataFolderPath = _DataFolderPath
            ' The device to write is handed to the sequence at construction. The Device property
            ' can later replace it on the same sequence, which is created only once per
            ' controller.
            Me.m_ComExecutable =
                New DRADEVIO.bt.psa.v4.SdkLibV54.ComSequence.CDetailInfoWriteSequence(_TargetDevice _
                                                                                            , _LogFolderPath _
                                                                                            , m_DataFolderPath _
                                                                                            , _CryptoKey _
                                                                                            , _CreateUserBoxAuto _
                                                                                            , _BoxNameToUserName)
            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            ' The stored form becomes the owner of the progress dialog in Execute.
            Me.m_Parent = _Parent
        End Sub


        ''' <summary>
        ''' 機器詳細情報書込処理を実行します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            ' The dialog is created outside the Try block so that the Finally block can always
            ' reach and dispose it.
            Dim form As New DRADEVIO.bt.psa.v4.SdkLibV54.Gui.FCommonProgress
            Try
                form.ComExecutable = m_ComExecutable
                Application.DoEvents()
                ' An exception from the dialog is caught by the empty Catch and not rethrown. The
                ' Finally block disposes the dialog and forces a garbage collection either way.
                form.ShowDialog(m_Parent)
            Catch ex As Exception
            Finally
                If form IsNot Nothing Then
                    form.Dispose()
                End If
                form = Nothing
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

        ''' <summary>
        ''' 書込みデータを取得或いは設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice
            Get
                ' Reads the sequence's device directly, so the getter returns the same object the
                ' sequence holds rather than a separate one.
                Return Me.m_ComExecutable.Device
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice)
                ' Assigning here replaces the device on the sequence, including the one given to
                ' the constructor.
                Me.m_ComExecutable.Device = value
            End Set
        End Property
    End Class


End Namespace
