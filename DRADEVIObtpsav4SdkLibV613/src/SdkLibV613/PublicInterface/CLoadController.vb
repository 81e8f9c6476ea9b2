' Loads detailed device information behind a modal progress dialog. The constructor creates a
' CDetailInfoLoadSequence from the folders, the crypto key and the password, SSL and reload flags,
' then gives it the device management info. Device and SysOID_Collection write into that sequence.
' Execute runs the dialog with the sequence attached. LoadResult, the error properties and
' LastOpenApiError read the sequence's own state afterwards. No state is kept in the controller
' beyond the folders and parent form.
Imports DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613

Namespace SdkLibV613.PublicInterface
	''' <summary>
	''' デバイス管理での情報読み込み用メソッド呼び出しコントローラー
	''' </summary>
	Public Class CLoadController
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
						ByVal _CryptoKey As String, _
						ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                        ByVal _ParentForm As Form, _
						ByVal _ConfirmPassword As Boolean, _
						ByVal _ConfirmSsl As Boolean, _
                        ByVal _Reload As Boolean)

			m_LogFolderPath = _LogFolderPath
			m_DataFolderPath = _DataFolderPath
            m_Parent = _ParentForm
            m_ComExecutable = New CDetailInfoLoadSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey, _
                                        _ConfirmPassword, _ConfirmSsl, _Reload)
			m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
		End Sub

		''' <summary>
		''' 読込処理の実行メソッド
		''' </summary>
		Public Sub [Execute]()

			Dim dlg As FCommonProgress = New FCommonProgress
			'20100129 通信がない処理の場合に処理が完了せず、スレッドが残るため対策 Start
			Try

				''以降、通信処理なし
				dlg.EnableCancel = True		'通信処理なしのため、キャンセル可とする
				dlg.ComExecutable = m_ComExecutable

				Application.DoEvents()
                ' Without a parent, the application's currently active form owns the dialog; when
                ' no form is active that is Nothing and the dialog has no owner.
                If m_Parent Is Nothing Then
                    dlg.ShowDialog(Form.ActiveForm)
                Else
                    dlg.ShowDialog(m_Parent)
                End If
			Catch ex As Exception

			Finally
				' Any exception from showing the dialog is swallowed by the empty Catch, so
				' callers learn the outcome only through LoadResult and the error properties; the
				' dialog is disposed on every path.
				If dlg IsNot Nothing Then
					dlg.Dispose()
				End If
				dlg = Nothing
				' The local reference is dropped first, so the disposed dialog is no longer held
				' by this method when the collection runs.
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
                ' Returns the same error as LastError, given as the enum's underlying integer.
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
                Return m_ComExecutable.Device
            End Get
            Set(ByVal value As CDevice)
                m_ComExecutable.Device = value
            End Set
        End Property

        ''' <summary>
        ''' SysOID_Collectionを取得または設定する
        ''' </summary>
        Public WriteOnly Property SysOID_Collection() As CDeviceKeyCollection
            Set(ByVal value As CDeviceKeyCollection)
                ' The cast always succeeds because the constructor only ever creates a
                ' CDetailInfoLoadSequence; with no getter, the collection can only be pushed into
                ' the sequence.
                CType(m_ComExecutable, CDetailInfoLoadSequence).SysOID_Collection = value
            End Set
        End Property

    End Class
End Namespace
