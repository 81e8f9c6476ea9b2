' Runs a date-time setting sequence through a modal progress dialog and exposes its outcome. The
' constructor builds a CDateTimeSetSequence from the two folder paths and the local-PC flag, then
' gives it the management info and a new CDevice. DateTimeSetting reads and writes through that
' device's DeviceData.DeviceAdminSetting.PermanentSetting chain. A value set before Execute is
' therefore already on the device the sequence holds when the dialog receives it. The remaining
' properties read the sequence's result and error fields afterwards.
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

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent


Namespace SdkLibV41.PublicInterface
    ''' <summary>
    ''' 時刻情報更新クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSetDateTimeController
        Dim m_DeviceManagementInfo As CDeviceManagementInfo
        Dim m_LogFolderPath As String
        Dim m_DataFolderPath As String

        ''' <summary>
        ''' DNAシーケンスのための共通部品（Implements)
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ComExecutable As IComExecutable

        ''' <summary>
        ''' Owner window for the progress dialog. It is passed on as given, with no ActiveForm
        ''' fallback when it is Nothing.
        ''' </summary>
        Private m_ParentForm As Form

        ''' <summary>コンストラクタ</summary>
        ''' <param name="_LogFolderPath"></param>
        ''' <param name="_DataFolderPath"></param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_CryptoKey"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, _
                       ByVal _DataFolderPath As String, _
                       ByVal _CryptoKey As String, _
                       ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                       ByVal _SetToLocalPc As Boolean, _
                       ByVal _ParentForm As Form, _
                       Optional ByVal _ConfirmPassword As Boolean = False, _
                       Optional ByVal _ConfirmSsl As Boolean = False)

            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath

            m_ParentForm = _ParentForm

            '共通部品のインスタンス作成
            m_ComExecutable = New CDateTimeSetSequence(_LogFolderPath, m_DataFolderPath, _SetToLocalPc)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            ' A fresh device is created so that DateTimeSetting has a device to walk through.
            ' Whether DeviceData and its nested settings exist depends on CDevice's own
            ' constructor.
            m_ComExecutable.Device = New CDevice

        End Sub

        ''' <summary>No.DNA-1010-4.00-A003　更新区分追加対応（DeviceManagementInfo.Update）</summary>
        ''' <remarks></remarks>
        Public Sub Execute()

            Dim myComForm As FCommonProgress = New FCommonProgress
            ' EnableCancel is not set here, unlike the load controller, so cancel availability
            ' follows the form's default.
            myComForm.ComExecutable = m_ComExecutable
            Application.DoEvents()
            ' The cast only selects the IWin32Window overload; a Nothing parent is passed on as
            ' Nothing.
            myComForm.ShowDialog(CType(m_ParentForm, IWin32Window))
            myComForm.Dispose()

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
                ' Despite the name, this is the date-time sequence's ExecuteResult.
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


        ''' <summary>時刻設定　管理プロパティ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DateTimeSetting() As CDateTimeSetting
            Set(ByVal value As CDateTimeSetting)
                ' Writes into the device created in the constructor, or into whatever device the
                ' sequence now holds. A Nothing link anywhere in the chain throws
                ' NullReferenceException.
                m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
            Get
                ' Reads from the same chain the setter uses, so it returns the value set before
                ' Execute unless the sequence changed it.
                Return m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
            End Get
        End Property

    End Class
End Namespace
