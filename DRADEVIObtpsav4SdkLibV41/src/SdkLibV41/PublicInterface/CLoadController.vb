' Wraps a detail-information load sequence in a controller that a caller builds, runs and then
' queries. The constructor creates a CDetailInfoLoadSequence from the folder paths, key and
' confirmation flags, then gives it the device management info. Execute hands that same instance
' to a modal FCommonProgress dialog. Every property reads or writes straight through to the
' sequence, so results, errors and the device reflect whatever the sequence holds after the dialog
' closes. Device and SysOID_Collection reach the sequence the same way.
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence.[Implements]
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Audit
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence.Interfaces
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger

Namespace SdkLibV41.PublicInterface
    ''' <summary>
    ''' 本体詳細情報読込クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CLoadController

        Dim m_DeviceManagementInfo As CDeviceManagementInfo
        ''' <summary>
        ''' Kept copy of the log folder path; the sequence receives the same path as its own
        ''' constructor argument.
        ''' </summary>
        Dim m_LogFolderPath As String
        Dim m_DataFolderPath As String

        ''' <summary>DNAシーケンスのための共通部品（Implements)</summary>
        ''' <remarks></remarks>
        Private m_ComExecutable As IComExecutable

        ''' <summary>表示定型処理の為のParent</summary>
        ''' <remarks></remarks>
        Private m_Parent As Form

        ''' <summary>コンストラクタ</summary>
        ''' <param name="_LogFolderPath">LogFolderPath</param>
        ''' <param name="_DataFolderPath">DataFolderPath</param>
        ''' <param name="_DeviceManagementInfo">DeviceManagementInfo</param>
        ''' <param name="_ParentForm">表示定型処理の為のParent</param>
        ''' <param name="_CryptoKey">CryptoKey</param>
        ''' <param name="_ConfirmPassword">パスワード入力済みの場合true</param>
        ''' <param name="_ConfirmSsl">SSL確認済みの場合true</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, _
                       ByVal _DataFolderPath As String, _
                       ByVal _CryptoKey As String, _
                       ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                       ByVal _ParentForm As Form, _
                       ByVal _ConfirmPassword As Boolean, _
                       ByVal _ConfirmSsl As Boolean, _
                       ByVal _Reload As Boolean)

            ' These stored paths are the constructor arguments as given; the sequence below is
            ' built from the same values.
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_Parent = _ParentForm

            '共通部品のインスタンス作成
            m_ComExecutable = New CDetailInfoLoadSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey, _
                                                          _ConfirmPassword, _ConfirmSsl, _Reload)


            ' Assigned after construction because the sequence constructor takes no management
            ' info. DeviceManagementInfo later returns this instance unless the sequence replaces
            ' it.
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

        End Sub

        ''' <summary>Execute処理</summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            Dim myComForm As FCommonProgress = New FCommonProgress
            Try
                ' 本体情報取得起動画面の作成
                myComForm.EnableCancel = True
                ' The dialog gets a reference to the sequence itself, not a copy of it. The result
                ' and error properties therefore read what that instance holds once ShowDialog
                ' returns.
                myComForm.ComExecutable = m_ComExecutable
                Application.DoEvents()

                ' With no parent given, the active form becomes the dialog owner. Form.ActiveForm
                ' is itself Nothing when no form of the application is active.
                If m_Parent Is Nothing Then
                    myComForm.ShowDialog(Form.ActiveForm)
                Else
                    myComForm.ShowDialog(m_Parent)
                End If
            Catch ex As Exception
            Finally
                ' Runs even when showing the dialog throws. The exception is caught above and not
                ' rethrown, so callers learn the outcome only through LoadResult and LastError.
                If myComForm IsNot Nothing Then
                    myComForm.Dispose()
                End If
                myComForm = Nothing  '既存プログラム対応 No.0074
                GC.Collect()
            End Try

        End Sub


        ''' <summary>デバイス管理情報　管理プロパティ.</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                ' Returns the sequence's current instance, which starts as the one given to the
                ' constructor.
                Return m_ComExecutable.DeviceManagementInfo
            End Get
        End Property


        ''' <summary>　処理結果. </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                ' Holds the sequence's ExecuteResult; before Execute it is whatever the sequence
                ' starts with.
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
                ' Converts the enum to its underlying numeric value, for callers that compare
                ' plain integer error codes.
                Return CInt(m_ComExecutable.LastErrorInfo)
            End Get
        End Property


        ''' <summary>　OpenApiのエラーの詳細情報.</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastOpenApiError() As String
            Get
                Return m_ComExecutable.LastOpenAPIErrorDetail
            End Get
        End Property


        ''' <summary>デバイス情報　管理プロパティ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice
            Set(ByVal value As CDevice)
                ' Sets the device on the sequence itself; the getter returns the sequence's
                ' current device, not a copy held by this controller.
                m_ComExecutable.Device = value
            End Set
            Get
                Return m_ComExecutable.Device
            End Get
        End Property


        ''' <summary>SysOID照合用データコレクション</summary>
        ''' <value></value>
        ''' <remarks>下でキャストしている値は正しく取得できる保証がない・・・</remarks>
        Public WriteOnly Property SysOID_Collection() As CDeviceKeyCollection
            Set(ByVal value As CDeviceKeyCollection)
                ' The cast cannot fail here. The constructor is the only place m_ComExecutable is
                ' assigned, and it always stores a CDetailInfoLoadSequence there.
                CType(m_ComExecutable, CDetailInfoLoadSequence).SysOID_Collection = value
            End Set
        End Property


    End Class
End Namespace
