' Restores authentication data by rewriting the data sets of the device object passed to the
' constructor. Execute checks that object, takes a result copy, saves its DeviceDataB02 as the
' pre-run state, then calls WriteDeviceInfo. WriteDeviceInfo optionally resets every user and
' track counter in DeviceData, copies that authentication into DeviceDataB02, and empties one list
' there according to the simple authentication mode. Execute then rebuilds the result from the
' pre-run DeviceDataB02 plus the new authentication, which Device returns once TakEnd is raised.
' Progress is reported as 10 at the start and 100 inside WriteDeviceInfo.
Imports DRADEVIO.bt.psa.v2.plugin

Namespace ComSequence
    ''' <summary>
    '''完全自動復元された認証情報の書き込み
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthRestoreWriteLocal
        Inherits CSdkSequence
        Implements IComExecutable

#Region "Definition of Construct."

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_TargetDevice">Deviceオブジェクト</param>
        ''' <param name="_LogFolder">ログフォルダ名+末尾円記号(¥)</param>
        ''' <param name="_DataFolder">データフォルダ名+末尾円記号(¥)</param>
        ''' <param name="_CryptoKey">暗号鍵文字列</param>
        ''' <param name="_CanRestoreAuthCounter">(復元対象装置が使途秘匿上書き消去による新品状態である場合)引継元カウンタを復元するか否か</param>
        ''' <param name="_CanRestoreReferLicence">(復元対象装置が使途秘匿上書き消去による新品状態である場合)Windowsアプリケーション等のライセンス保持を引き継ぐか否か</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As DataObjectV32.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String,
                       ByVal _CryptoKey As String, ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean)

            'スーパークラスコンストラクタによる初期化
            MyBase.New(_LogFolder, _DataFolder)

            '暗号鍵設定
            Me.m_CryptoKey = _CryptoKey
            '装置オブジェクトの設定
            Me.m_targetDevice = _TargetDevice
            'カウンタを初期化するかどうか
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            ' The device is held by reference, so the counter resets in WriteDeviceInfo change the
            ' caller's object too. The counter flag is read only by WriteDeviceInfo, the licence
            ' flag by both WriteDeviceInfo and Execute's result step.
            m_CanRestoreReferLicence = _CanRestoreReferLicence
        End Sub

        ''' <summary>
        ''' デバイス情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>書き込み結果(設定した内容のコピー)</remarks>
        Property Device() As DataObjectV32.CDevice Implements IComExecutable.Device
            Get
                ' Holds the last assigned value until Execute passes its null check and replaces
                ' it with a copy of the target device, rebuilt from the pre-run DeviceDataB02
                ' after the write.
                Return Me.m_ResultDevice
            End Get
            Set(ByVal value As DataObjectV32.CDevice)
                ' A value set here is overwritten by Execute whenever the target device is
                ' present.
                Me.m_ResultDevice = value
            End Set
        End Property

        ''' <summary>
        ''' デバイス情報(機能コンポーネントに適した旧様式)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                ' Execute and WriteDeviceInfo neither read nor change this value.
                Return Me.m_DeviceManagementInfo
            End Get
            Set(value As InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

#End Region

#Region "Definition of Method."

        ''' <summary>
        ''' Sequence実行部分
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute

            'ネイティブスレッドのメッセージループ処理及びGUIの再描画を行うので一旦待機
            Application.DoEvents()

            '類似CLSの完了を10として進捗を報告する
            RaiseEvent NextProgress(10)

            '設定された装置オブジェクトの nothing チェック
            If Me.m_targetDevice Is Nothing Then
                'コンストラクタで設定されなければならない
                Me.m_ExecuteResult = False
                ' Without a target device the run ends here: ExecuteResult is False, LastErrorInfo
                ' is not reset, and Device keeps its previous value.
                RaiseEvent TakEnd()
                Exit Sub
            End If
            'デバイス情報設定
            Me.m_ResultDevice = Me.m_targetDevice.Copy()

            '最終エラー情報の初期化
            Me.m_LastError = ESDKLIBERROR.NO_ERROR
            '現状の装置情報 ←前の起動時の情報
            Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy()
            'サインイン情報の書き込み
            Me.m_ExecuteResult = Me.WriteDeviceInfo()

            ' WriteDeviceInfo returns True on every path, so this rebuild runs whenever the target
            ' device was present.
            If Me.m_ExecuteResult Then
                'テスト終了時の状態
                With Me.m_ResultDevice
                    ' DeviceDataB01 gets the DeviceDataB02 saved before WriteDeviceInfo replaced
                    ' its authentication.
                    .DeviceDataB01 = Me.m_BeforeDeviceData.Copy()
                    ' DeviceData starts as the same pre-run copy, then takes the post-write
                    ' authentication. Example: in UserAuth mode with 3 users, the result's
                    ' DeviceData ends with 0 users and its track list unchanged.
                    .DeviceData = Me.m_BeforeDeviceData.Copy()
                    .DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()
                    ' The licence setting comes from the post-write DeviceDataB02, which
                    ' WriteDeviceInfo filled from DeviceData under the same flag.
                    If m_CanRestoreReferLicence Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    End If
                    ' DeviceDataB02 is copied last so that it matches DeviceData, including the
                    ' swapped authentication and licence; copying it earlier would leave both out.
                    .DeviceDataB02 = .DeviceData.Copy()
                End With
            End If

            '終了イベントの発生
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' (Sequence全体としての)実行結果取得
        ''' </summary>
        ''' <value>実行結果を示すブール値</value>
        ''' <returns></returns>
        ''' <remarks>結果プロパティは、Execute()の実行終了時点で設定されます。</remarks>
        ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' False until a run gets past the null check.
                Return Me.m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' 発生したエラー情報を固定型で取得
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastErrorInfo As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                ' Execute resets this to NO_ERROR on each run past the null check; nothing else
                ' here sets it.
                Return Me.m_LastError
            End Get
            Set(Value As CSdkSequence.ESDKLIBERROR)
                Me.m_LastError = Value
            End Set
        End Property

        ''' <summary>
        ''' 発生したエラー情報(sdkErrorの戻り値)を数値で返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' Execute and WriteDeviceInfo never set this; only a caller's assignment changes
                ' it.
                Return Me.m_LastSdkError
            End Get
            Set(value As Integer)
                Me.m_LastSdkError = value
            End Set
        End Property

        ''' <summary>
        ''' 発生したエラー情報(openapierrordetailの戻り値)を文字列で返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>発生状況、OpenAPIが返す詳細情報によって中身は変わります。</remarks>
        Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return Me.m_LastOpenApiError
            End Get
            Set(value As String)
                Me.m_LastOpenApiError = value
            End Set
        End Property

        ''' <summary>
        ''' ログファイル名取得
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>ログファイルに出力していない場合は文字列長0を返します。</remarks>
        ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If Me.myLogger Is Nothing Then
                    Return ""
                Else
                    Return Me.myLogger.FileName
                End If
            End Get
        End Property

        ''' <summary>
        ''' 進捗が進んだことを知らせるイベント
        ''' </summary>
        ''' <remarks>進捗(0-100)</remarks>
        Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

        ''' <summary>
        ''' 呼び出し元Form
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Parent As Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(value As Windows.Forms.Form)
                Me.m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' Execute()を一時停止させたい時に発生させるイベント
        ''' </summary>
        ''' <remarks></remarks>
        Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress

        ''' <summary>
        ''' 処理終了を知らせるイベント
        ''' </summary>
        ''' <remarks>
        ''' 外部から捕捉する場合、addhandler を使う場合には、この手法で実装する必要があります。
        ''' </remarks>
        Public Event TakEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd

        ''' <summary>
        ''' Deviceオブジェクトに基づいた認証情報を装置に書き込む
        ''' </summary>
        ''' <returns>True:復元結果の書き込み成功、False:書き込み失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean
            'サインインコード書き込み

            '進捗を最後の100にして報告する(少しカウントアップ)
            RaiseEvent NextProgress(100)

            '使途秘匿上書き消去による新品状態である場合
            ' カウンタ引き継ぎをしないならばローカル情報はクリアされなければならない
            If Not m_CanRestoreAuthCounter Then
                '認証情報
                With Me.m_targetDevice.DeviceData.Authentication
                    ' The two work strings carry the identifying fields across SetDefault, which
                    ' would otherwise reset them along with the counters.
                    Dim wWork1 As String
                    Dim wWork2 As String

                    'ユーザー情報を公称値以外にセット
                    Dim NUserCol As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
                    '装置情報.認証情報.ユーザー情報コレクション から反復
                    For Each tUserInfo As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In .UserCollection
                        'AuthNo と UserType を退避するが他は公称値に設定
                        wWork1 = tUserInfo.AuthCounter.AuthNo
                        wWork2 = tUserInfo.AuthCounter.UserType
                        ' SetDefault acts on the object inside the live UserCollection. Example: a
                        ' user with AuthNo "12" and used counters comes out with default counters,
                        ' AuthNo "12" and the same UserType.
                        tUserInfo.AuthCounter.SetDefault()
                        tUserInfo.AuthCounter.AuthNo = wWork1
                        tUserInfo.AuthCounter.UserType = wWork2
                        ' NUserCol holds the same objects, not copies; only the later Copy gives
                        ' UserCollection a separate collection.
                        NUserCol.Add(tUserInfo)
                    Next
                    ' An empty source leaves UserCollection as it was, and it is already empty.
                    If 0 < NUserCol.Count Then
                        .UserCollection = NUserCol.Copy
                    End If

                    'トラック情報を公称値以外にセット
                    Dim NTrackCol As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection()
                    'デバイス.認証情報.トラック情報コレクション から反復
                    For Each tTrackInfo As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In .TrackCollection
                        'TrackID と TrackType を退避するが他は公称値に設定
                        wWork1 = tTrackInfo.TrackCounter.TrackID
                        wWork2 = tTrackInfo.TrackCounter.TrackType
                        ' Tracks follow the same pattern: TrackID and TrackType survive, and every
                        ' other counter field returns to its default.
                        tTrackInfo.TrackCounter.SetDefault()
                        tTrackInfo.TrackCounter.TrackID = wWork1
                        tTrackInfo.TrackCounter.TrackType = wWork2
                        NTrackCol.Add(tTrackInfo)
                    Next
                    If 0 < NTrackCol.Count Then
                        .TrackCollection = NTrackCol.Copy
                    End If
                End With
            End If
            ' From here DeviceDataB02 holds its own copy of DeviceData's authentication; Execute
            ' saved the old DeviceDataB02 beforehand for DeviceDataB01.
            Me.m_targetDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceData.Authentication.Copy
            If m_CanRestoreReferLicence Then
                ' Without the flag, DeviceDataB02 keeps its own licence setting.
                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
            End If
            ' Only DeviceDataB02 is trimmed here, and DeviceData keeps both lists. UserAuth or
            ' MiddleServer empties the user list, TrackAccount empties the track list, and None or
            ' any other mode leaves both lists.
            Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case DataObjectV32.Device.UserAuth.CAuthSetting.EAuthModeSimple.None  'None
                    Exit Select
                Case DataObjectV32.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth, DataObjectV32.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer    'User
                    Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                Case DataObjectV32.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount   'track
                    Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            End Select
            ' No path returns False, so the result always counts as a success.
            Return True
        End Function

#End Region

#Region "Define Field."

        ''' <summary>
        ''' 暗号鍵文字列
        ''' </summary>
        ''' <remarks></remarks>
        Private m_CryptoKey As String = ""

        ''' <summary>
        ''' カウンタ引き継ぎをするか否か
        ''' </summary>
        ''' <remarks></remarks>
        Private m_CanRestoreAuthCounter As Boolean = False

        ''' <summary>
        ''' ライセンス保持を引き継ぐか否か
        ''' </summary>
        ''' <remarks></remarks>
        Private m_CanRestoreReferLicence As Boolean = False

        ''' <summary>
        ''' Execute() の実行結果を示します。
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ExecuteResult As Boolean = False

        ''' <summary>
        ''' 呼び出し元Form
        ''' </summary>
        ''' <remarks></remarks>
        Private m_Parent As Windows.Forms.Form

        ''' <summary>
        ''' 実行後のDeviceオブジェクト
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ResultDevice As DataObjectV32.CDevice

#End Region

    End Class
End Namespace
