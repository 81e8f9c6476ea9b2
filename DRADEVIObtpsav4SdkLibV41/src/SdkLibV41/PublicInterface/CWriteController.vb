' Runs a device update sequence for one target device behind a modal progress dialog. The
' constructor passes the target device, folders, key and the two user-box options into a
' CDetailInfoWriteSequence, then sets its management info. Execute shows FCommonProgress with that
' sequence as its ComExecutable. The result, error, OpenAPI detail and Device properties all read
' through to the same sequence afterwards.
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
    ''' 本体更新クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWriteController
        Dim m_DeviceManagementInfo As CDeviceManagementInfo
        Dim m_LogFolderPath As String
        Dim m_DataFolderPath As String

        ''' <summary>
        ''' DNAシーケンスのための共通部品（Implements)
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ComExecutable As IComExecutable

        ''' <summary>表示定型処理の為のParent</summary>
        ''' <remarks></remarks>
        Private m_Parent As Form

        ''' <summary>コンストラクタ</summary>
        ''' <param name="_LogFolderPath">LogFolderPath</param>
        ''' <param name="_DataFolderPath">DataFolderPath</param>
        ''' <param name="_DeviceManagementInfo">DeviceManagementInfo</param>
        ''' <param name="_CryptoKey">CryptoKey</param>
        ''' <param name="_TargetDevice">TargetDevice</param>
        ''' <param name="_CreateUserBoxAuto">
        ''' [通常使用時]：読込時に読み込んでいないUserBoxは自動的に作成します
        ''' </param>
        ''' <param name="_BoxNameToUserName">
        ''' [通常使用時(Norx.5x以降)]：UserBoxAdminSettingを「使用する」の時にUserBox名をUserNameに転送します
        ''' </param>
        ''' <param name="_Parent">表示定型処理の為のParent</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, _
                       ByVal _DataFolderPath As String, _
                       ByVal _CryptoKey As String, _
                       ByVal _TargetDevice As CDevice, _
                       ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                       ByVal _CreateUserBoxAuto As Boolean, _
                       ByVal _BoxNameToUserName As Boolean, _
                       ByVal _Parent As Form)

            ' These stored paths match the values handed to the sequence below.
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath

            '共通部品のインスタンス作成
            m_ComExecutable = New CDetailInfoWriteSequence(_TargetDevice, _LogFolderPath, m_DataFolderPath, _
                                                           _CryptoKey, _CreateUserBoxAuto, _BoxNameToUserName)
            ' Set after construction; the sequence constructor takes only the device, paths, key
            ' and box options.
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

            ' Stored after the sequence exists. Execute passes it straight to ShowDialog with no
            ' ActiveForm fallback.
            m_Parent = _Parent

        End Sub

        ''' <summary>Execute処理</summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            Dim myComForm As FCommonProgress = New FCommonProgress
            Try
                ' EnableCancel is not set here, so cancel availability follows the form's default.
                myComForm.ComExecutable = m_ComExecutable
                Application.DoEvents()

                ' A Nothing parent means the dialog is shown with no explicit owner.
                myComForm.ShowDialog(Me.m_Parent)

            Catch ex As Exception
            Finally
                ' Cleanup runs even when showing the dialog throws. The exception is not rethrown,
                ' so callers check LoadResult and LastError.
                If myComForm IsNot Nothing Then
                    myComForm.Dispose()
                End If
                myComForm = Nothing
                GC.Collect()
            End Try

        End Sub

        ''' <summary>デバイス管理情報　管理プロパティ.</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ComExecutable.DeviceManagementInfo
            End Get
        End Property


        ''' <summary>　処理結果. </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                ' Despite the name, this is the write sequence's ExecuteResult.
                Return m_ComExecutable.ExecuteResult
            End Get
        End Property


        ''' <summary>　エラー情報.</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' シーケンス独する項目ではなく、
        ''' </remarks>
        Public ReadOnly Property LastError() As ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property


        ''' <summary>　エラー情報(Integer).</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                ' Converts the enum to its underlying numeric value for integer comparisons.
                Return CInt(m_ComExecutable.LastErrorInfo)
            End Get
        End Property

        ''' <summary>　OpenApiのエラーの詳細情報.</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastOpenApiError() As String
            Get
                ' Returns the sequence's detail text; it is whatever the sequence last stored
                ' there.
                Return m_ComExecutable.LastOpenAPIErrorDetail
            End Get
        End Property

        ''' <summary>デバイス情報　管理プロパティ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice
            Set(ByVal value As CDevice)
                ' Goes straight to the sequence; the getter returns the sequence's current device
                ' rather than a copy held here.
                m_ComExecutable.Device = value
            End Set
            Get
                Return m_ComExecutable.Device
            End Get
        End Property


    End Class
End Namespace
