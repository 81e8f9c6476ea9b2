' Runs a CDetailInfoLoadSequence through the shared progress dialog, with cancel enabled. The
' constructor forwards the crypto key and the password, SSL and reload flags to the sequence along
' with the device management info. Execute uses the given parent as the dialog owner, or the
' active form when no parent was given. It discards any exception, then disposes the dialog and
' forces a garbage collection. Results, the OpenAPI error detail and the device are read back from
' the sequence, and SysOID_Collection pushes a key collection into it.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV422.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV422.PublicInterface
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger

Namespace SdkLibV422.PublicInterface

#Region " CLoadController "

    ''' <summary>
    ''' CLoadController Controller用クラス
    ''' </summary>
    ''' <remarks>SDKライブラリと連携してデバイス情報を呼び出し
    ''' 　VEのデバイス情報を初期化するためのコントローラーです</remarks>
    Public Class CLoadController
        Private m_DeviceManagementInfo As CDeviceManagementInfo

        Private m_LogFolderPath As String

        Private m_DataFolderPath As String

        ' SDKライブラリ実行用オブジェクト
        Private m_ComExecutable As IComExecutable

        Private m_Parent As Form

        ''' <summary>
        ''' The parent form may be Nothing; Execute handles that case by choosing another owner.
        ''' </summary>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _ParentForm As Form, ByVal _ConfirmPassword As Boolean, ByVal _ConfirmSsl As Boolean, ByVal _Reload As Boolean)
            MyBase.new()
            ' 起動時引数からフォルダパスをIFへ供給
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath

            m_Parent = _ParentForm
            ' 実行モジュールのセットアップ
            m_ComExecutable = New CDetailInfoLoadSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey, _ConfirmPassword, _ConfirmSsl, _Reload)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

        End Sub

        ''' <summary>
        ''' SDKライブラリプラグインシーケンスを実行します
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            ' 進捗状況表示フォーム作成
            Dim fProgress As New FCommonProgress
            Try
                ' 実行モジュールを設定
                fProgress.EnableCancel = True
                fProgress.ComExecutable = m_ComExecutable

                System.Windows.Forms.Application.DoEvents()

                ' 処理を継続するための進捗状況表示フォームを呼び出しシーケンスは待機
                If m_Parent Is Nothing Then
                    ' With no parent given, the dialog is owned by whichever form is active at
                    ' this moment, and that may itself be Nothing when the application has no
                    ' active form.
                    fProgress.ShowDialog(Form.ActiveForm)
                Else
                    fProgress.ShowDialog(m_Parent)
                End If
            Catch ex As Exception
            Finally
                ' The empty Catch drops any exception from setup or from the dialog, so callers
                ' learn the outcome only through LoadResult and the error properties. The dialog
                ' is disposed in every case.
                If fProgress IsNot Nothing Then
                    fProgress.Dispose()
                End If
                fProgress = Nothing
                ' Forces a full garbage collection after the dialog has been released.
                GC.Collect()
            End Try


        End Sub

        ''' <summary>
        ''' SDKプラグインシーケンスに渡す共通引数として、デバイス情報を読込・取得します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ComExecutable.DeviceManagementInfo
            End Get
        End Property

        ''' <summary>
        ''' 機器情報の読込処理結果(True:成功/False:失敗)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                Return m_ComExecutable.ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' SDKライブラリのエラーコード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        ''' <summary>
        ''' SDKライブラリのエラーコード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                ' Returns the same value as LastError, converted to Integer.
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        ''' <summary>
        ''' シーケンス内で発生したOpenAPIエラー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastOpenApiError() As String
            Get
                ' Detail text recorded by the sequence, forwarded as is.
                Return m_ComExecutable.LastOpenAPIErrorDetail
            End Get
        End Property

        ''' <summary>
        ''' 機器情報読込シーケンスに渡す共通引数として、デバイス情報を渡します
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Device() As CDevice
            Set(ByVal _value As CDevice)
                m_ComExecutable.Device = _value

            End Set
            Get
                Return m_ComExecutable.Device
            End Get
        End Property

        ''' <summary>
        ''' 機器情報読込シーケンスに渡す共通引数として、SDS認証adminユーザで取得済みのデバイス機能情報を渡します
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public WriteOnly Property SysOID_Collection() As CDeviceKeyCollection
            Set(ByVal value As CDeviceKeyCollection)
                ' The cast succeeds because the constructor always creates a
                ' CDetailInfoLoadSequence. The property is write-only, so the value cannot be read
                ' back through this controller.
                DirectCast(m_ComExecutable, CDetailInfoLoadSequence).SysOID_Collection = value
            End Set
        End Property

    End Class

#End Region

End Namespace ' DRADEVIO.bt.psa.v4.SdkLibV422.PublicInterface
