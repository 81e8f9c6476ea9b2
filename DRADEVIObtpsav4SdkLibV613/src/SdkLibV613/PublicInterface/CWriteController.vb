' Wraps a detail-information write sequence for a target device in a controller that runs it under
' a progress dialog. The constructor builds a CDetailInfoWriteSequence from the device, the folder
' paths, the crypto key and two box flags, and all properties delegate to that one sequence
' object. Execute shows the dialog modally and disposes it whether or not showing it fails.
' Callers then read LoadResult, the error codes and the OpenAPI detail text.
Imports DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613

Namespace SdkLibV613.PublicInterface
	''' <summary>
	''' デバイス管理での情報書き込み用メソッド呼び出しコントローラー
	''' </summary>
	Public Class CWriteController
		Private m_DeviceManagementInfo As CDeviceManagementInfo
		Private m_LogFolderPath As String
		Private m_DataFolderPath As String
		Private m_ComExecutable As IComExecutable
        Private m_Parent As Form

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <param name="_LogFolderPath">[I-]ログ保存先パス</param>
		''' <param name="_DataFolderPath">[I-]データ保存先パス</param>
		Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, _
						ByVal _CryptoKey As String, ByVal _TargetDevice As CDevice, _
						ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
						ByVal _CreateUserBoxAuto As Boolean, _
						ByVal _BoxNameToUserName As Boolean, _
                        ByVal _Parent As Form)
			m_LogFolderPath = _LogFolderPath
			m_DataFolderPath = _DataFolderPath
			' m_DataFolderPath was assigned on the line before, so the sequence receives the same
			' value as _DataFolderPath. Swapping these two lines would pass Nothing.
			m_ComExecutable = New CDetailInfoWriteSequence(_TargetDevice, _LogFolderPath, m_DataFolderPath, _
				_CryptoKey, _CreateUserBoxAuto, _BoxNameToUserName)
			m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            m_Parent = _Parent
        End Sub

		''' <summary>
		''' 設定処理の実行メソッド
		''' </summary>
		Public Sub [Execute]()

			Dim dlg As FCommonProgress = New FCommonProgress
			'20100129 通信がない処理の場合に処理が完了せず、スレッドが残るため対策 Start
			Try

				dlg.ComExecutable = m_ComExecutable

				Application.DoEvents()
				' Blocks until the dialog closes. The sequence's outcome is not returned here;
				' read it afterwards through the properties below.
				dlg.ShowDialog(Me.m_Parent)
			Catch ex As Exception

			Finally
				' The Catch above is empty, so any exception from showing the dialog is swallowed
				' and a failure shows up only through LoadResult and LastError. The dialog is
				' disposed and a full collection is forced on every path.
				If dlg IsNot Nothing Then
					dlg.Dispose()
				End If
				dlg = Nothing

				GC.Collect()
			End Try

			'20100129 通信がない処理の場合に処理が完了せず、スレッドが残るため対策 End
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
                Return CType(m_ComExecutable.LastErrorInfo, Integer)
            End Get
        End Property

        ''' <summary>
        ''' SSL通信関連エラー、OpenAPIエラーの場合のエラー詳細情報
        ''' </summary>
        Public ReadOnly Property LastOpenApiError() As String
            Get
                Return m_ComExecutable.LastOpenAPIErrorDetail
            End Get
        End Property


        ''' <summary>
        ''' デバイスを取得または設定する
        ''' </summary>
        Public Property Device() As CDevice
            Get
                ' Reads and replaces the Device on the sequence object itself; this controller
                ' keeps no reference of its own.
                Return m_ComExecutable.Device
            End Get
            Set(ByVal value As CDevice)
                m_ComExecutable.Device = value
            End Set
        End Property


    End Class
End Namespace
