Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v2.SdkLib
Imports DRADEVIO.bt.psa.v2.DataObject.Attribute

Namespace SdkLibV50.ComSequence

    ''' <summary>
    ''' 指定された機器の日時を取得/設定するシーケンス用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDateTimeGetSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region "Constructor"


        ''' <summary>
        ''' インスタンスを初期化する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
            ' Only the folders are passed on, because this sequence takes no crypto key.
            MyBase.New(_LogFolder, _DataFolder)
        End Sub
#End Region

#Region "Event define"
        ''' <summary>
        ''' 処理進捗割合を通知するデリゲート型宣言
        ''' </summary>
        ''' <param name="percentage">処理進捗割合(0%～100%)</param>
        ''' <remarks></remarks>
        Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer) '進捗度(%)

        ''' <summary>
        ''' Sequence処理の進捗状況(0からセット)を通知するイベント
        ''' </summary>
        ''' <remarks></remarks>
        Public Event OnProgress As OnProgressEventHandler

#End Region

#Region " Execute "

        '内部変数(取得した機器情報)
        Private m_ResultDevice As CDevice
        '実行結果
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Set this through Parent before progressSuspend or progressResume runs, because both use
        ''' it without a null check.
        ''' </summary>
        Private m_Parent As Form

        ''' <summary>
        ''' コマンドの実行
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub Execute() Implements ComSequence.IComExecutable.Execute

            ' Pending window messages are handled first so the calling form can repaint before
            ' progress is reported.
            System.Windows.Forms.Application.DoEvents()
            ' A rate of 100 is reported at once, before the device is set and before TakEnd.
            RaiseEvent NextProgress(100)

            ' A new device is created only when none was set earlier through Device. A TakEnd
            ' handler reading Device gets the device set earlier, if any.
            If m_targetDevice Is Nothing Then
                m_targetDevice = New CDevice
            End If

            ' This is raised last, so handlers see the final state.
            RaiseEvent TakEnd()

        End Sub

        ''' <summary>
        ''' 指定機器に対するデータの取得
        ''' </summary>
        ''' <param name="_Device">CDeviceオブジェクト</param>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <returns>取得成功可否</returns>
        ''' <remarks></remarks>
        Public Overloads Function GetDeviceDateTimeInfo(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

            Return False

        End Function

        ''' <summary>
        ''' Inside this method the parameter hides the field of the same name. Write
        ''' Me.m_DeviceManagementInfo to reach the field.
        ''' </summary>
        Public Overloads Function ConfirmAdmin(ByVal m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

        End Function

#End Region

#Region " Property "

        ''' <summary>
        ''' コマンド実行の結果取得された機器情報を返す。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements ComSequence.IComExecutable.Device
            Get
                ' Device reads and writes m_targetDevice, the member that Execute replaces, not
                ' m_ResultDevice.
                Return m_targetDevice
            End Get
            Set(ByVal value As CDevice)
                m_targetDevice = value
            End Set
        End Property

        ''' <summary>
        ''' コマンドの実行結果を返す。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements ComSequence.IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' 親フォームオブジェクトをセット
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Parent() As System.Windows.Forms.Form Implements ComSequence.IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' コマンドの進捗一時停止を通知する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Event PauseProgress(ByVal isRunning As Boolean) Implements ComSequence.IComExecutable.PauseProgress

        ''' <summary>
        ''' コマンド終了を通知する
        ''' </summary>
        ''' <remarks></remarks>
        Public Event TakEnd() Implements ComSequence.IComExecutable.TakEnd

        ''' <summary>
        ''' 処理対象となる装置の管理情報をセット／取得する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
            Implements ComSequence.IComExecutable.DeviceManagementInfo
            Get
                ' Shadows hides the base member of the same name. Code that holds this object as
                ' CSdkSequence reaches the base member, not this property.
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' 最後に発生したSDKのErrorInfoを取得する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Property LastSdkErrorInfo() As Integer Implements ComSequence.IComExecutable.LastSdkErrorInfo
            Get
                ' faultcode is text converted on each read, so "12" gives 12. A non-numeric code
                ' makes CType throw InvalidCastException.
                Return CType(Me.m_Fault.faultcode, Integer)
            End Get
            Set(ByVal value As Integer)
                ' The value is stored as text, so 12 becomes "12" and reads back unchanged.
                Me.m_Fault.faultcode = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' 最後に発生したSDKのエラー内容を取得する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements ComSequence.IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As CSdkSequence.ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' 最後に発生したOpenAPIのエラー内容を取得する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastOpenAPIErrorDetail() As String Implements ComSequence.IComExecutable.LastOpenAPIErrorDetail
            Get
                Return Me.m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                Me.m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>
        ''' 次の機器への処理を通知する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Event NextProgress(ByVal rate As Double) Implements ComSequence.IComExecutable.NextProgress

#End Region

#Region "private Method"


        ''' <summary>
        ''' メインの処理を一時中断し、メインの処理ではイベントの制御をする。
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            '処理の一時中断をメインに通知
            RaiseEvent PauseProgress(False)
            'メインのUIを操作不能状態へ変更
            m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' メインの処理の進捗を再開する。
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()
            'メインのUIの中断を解除
            m_Parent.Enabled = True
            '処理の一時中断を解除をメインに通知 
            RaiseEvent PauseProgress(True)
        End Sub


#End Region

#Region " Abstract Method Delegate"


        ''' <summary>
        ''' ログを出力するファイル名を返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LogFileName() As String Implements ComSequence.IComExecutable.LogFileName
            Get
                If Me.myLogger Is Nothing Then
                    ' With no logger an empty name is returned instead of an exception, so callers
                    ' need no null check.
                    Return ""
                Else
                    Return Me.myLogger.FileName
                End If
            End Get
        End Property

        ''' <summary>
        ''' 次の機器への処理を通知する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Event NextDevice(ByVal sStatus As String) Implements ComSequence.IComExecutable.NextDevice

        ''' <summary>
        ''' HDDデータの個人BOXの削除オプションを設定する。
        ''' </summary>
        ''' <value></value>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                ' The property is write-only, so the caller cannot read the option back.
                myBoxDeleteOption = value
            End Set
        End Property

        ''' <summary>
        ''' E_Public applies until BoxDeleteOption is set.
        ''' </summary>
        Protected myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

#End Region

    End Class

End Namespace
