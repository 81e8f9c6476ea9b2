' Writes a date and time setting to a device through a modal progress dialog. The constructor
' creates a CDateTimeSetSequence with the local-PC flag and gives it the device management info
' and a new CDevice. A DateTimeSetting assigned before Execute is stored on that device, the
' object the sequence holds while the dialog runs. Execute shows an FCommonProgress dialog owned
' by the parent form, and the result and error properties read the sequence afterwards.
Imports DRADEVIO.bt.psa.v4.SdkLibV611.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV611.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device

Namespace SdkLibV611.PublicInterface
	''' <summary>
	''' デバイス管理での設定用メソッド呼び出しコントローラー
	''' </summary>
	Public Class CSetDateTimeController
		Private m_DeviceManagementInfo As CDeviceManagementInfo
		Private m_LogFolderPath As String
		Private m_DataFolderPath As String
		Private m_ComExecutable As IComExecutable
		Private m_ParentForm As Form
		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <param name="_LogFolderPath">[I-]ログ保存先パス</param>
		''' <param name="_DataFolderPath">[I-]データ保存先パス</param>
		Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, _
						ByVal _CryptoKey As String, _
						ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
						ByVal _SetToLocalPc As Boolean, _
                        ByVal _ParentForm As Form, _
						Optional ByVal _ConfirmPassword As Boolean = False, _
						Optional ByVal _ConfirmSsl As Boolean = False)

			m_LogFolderPath = _LogFolderPath
			m_DataFolderPath = _DataFolderPath
			m_ParentForm = _ParentForm
			m_ComExecutable = New CDateTimeSetSequence(_LogFolderPath, m_DataFolderPath, _SetToLocalPc)
			m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
			' A fresh device object is attached so DateTimeSetting has a Device to read and write.
			' The property's path also needs DeviceData and its nested objects to be non-Nothing.
			m_ComExecutable.Device = New CDevice
		End Sub

		''' <summary>
		''' 処理の実行メソッド
		''' </summary>
		Public Sub [Execute]()

			' Using disposes the dialog even if ShowDialog throws.
			Using dlg As FCommonProgress = New FCommonProgress
			dlg.ComExecutable = m_ComExecutable

			' Pending window messages are processed before the modal dialog opens.
			Application.DoEvents()
			dlg.ShowDialog(m_ParentForm)
			End Using
		End Sub

		''' <summary>
		''' 入力及び出力値 カウンタ情報
		''' </summary>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ComExecutable.DeviceManagementInfo
            End Get
        End Property

		''' <summary>
		''' 読込成功/失敗を返す(True=成功)
		''' </summary>
		Public ReadOnly Property LoadResult() As Boolean
			Get
				Return m_ComExecutable.ExecuteResult
			End Get
		End Property

        ''' <summary>
        ''' 最後に検出されたエラーを返す
        ''' </summary>
        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        ''' <summary>
        ''' 最後に検出されたエラーを返す
        ''' </summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                ' The enum's underlying integer value, for callers that work with plain numbers.
                Return CType(m_ComExecutable.LastErrorInfo, Integer)
            End Get
        End Property


        ''' <summary>
        ''' 日時設定を取得または設定する
        ''' </summary>
        Public Property DateTimeSetting() As CDateTimeSetting
            Get
                ' This path goes through DeviceData, not DeviceDataB02 as in the get controller,
                ' and returns the stored value without calling Copy().
                Return m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
            End Get
            Set(ByVal value As CDateTimeSetting)
                ' The assigned value goes onto the device created in the constructor unless Device
                ' was replaced on the sequence since.
                m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
        End Property

	End Class
End Namespace
