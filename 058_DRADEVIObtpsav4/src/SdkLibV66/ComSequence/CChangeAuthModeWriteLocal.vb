' Rebuilds a device's D02 data from locally saved authentication data when the authentication mode
' changes, and exposes the result through the IComExecutable members. Execute first snapshots the
' target device, then calls WriteDeviceInfo. WriteDeviceInfo converts track data when the panel
' and local track modes differ, copies the local Authentication over DeviceDataB02, and removes
' private boxes and users or tracks that the new mode cannot own. On success Execute builds a
' result device from the snapshot plus the rewritten authentication and box list, and callers read
' it through Device. Progress and completion are reported through NextProgress and TakEnd, and
' myBoxDeleteOption decides whether affected boxes are deleted or made public.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV66.ComSequence

''' <summary>
''' ローカル資産に保存された情報のリストアを行うコンポーネントのクラスです。
''' </summary>
''' <remarks>
''' 本クラスでは認証運用の変更時、旧運用時のローカルデータをD02領域へ書き込む。
''' </remarks>
Public Class CChangeAuthModeWriteLocal
    Inherits CSdkSequence
    Implements IComExecutable


    ''' <summary>
    ''' typeの実行進捗状況通知を受け取るイベントハンドラ
    ''' </summary>
    ''' <param name="percentage">進捗状況</param>
    ''' <remarks>
    ''' 開発者はこのイベントハンドラに処理を追加します。
    ''' </remarks>
    Public Event OnProgress(ByVal percentage As Integer)

    ''' <summary>
    ''' The log and data folders go to the base sequence. The target device is stored as given, and
    ''' WriteDeviceInfo later edits its DeviceDataB02 and DeviceData directly.
    ''' </summary>
    Public Sub New(ByVal _TargetDevice As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
        MyBase.New(_LogFolder, _DataFolder)
        Me.m_CryptoKey = _CryptoKey
        m_targetDevice = _TargetDevice

    End Sub

    ''' <summary>
    ''' SDKのユーザーIFコンポーネントを処理を実行します。
    ''' ただし、実装したシーケンスコンポーネント内部に存在するコンポーネントは、
    ''' シーケンスコンポーネント内部の実行メソッドを呼び出します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Execute() Implements IComExecutable.Execute
        ' Pumps pending Windows Forms messages so the UI can update before the synchronous work
        ' below runs.
        System.Windows.Forms.Application.DoEvents()
        RaiseEvent NextProgress(10)
        ' With no target device nothing is written: the result stays False, and TakEnd still fires
        ' so listeners get a completion signal on this path too.
        If m_targetDevice Is Nothing Then
            Me.m_ExecuteResult = False
            RaiseEvent TakEnd()
            Return
        End If

        ' Both copies are taken before WriteDeviceInfo changes the target, so they reflect the
        ' device as it was before the write.
        Me.m_ResultDevice = Me.m_targetDevice.Copy()
        Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy()

        ' WriteDeviceInfo returns False when an exception is caught. That path reaches the end of
        ' the Function with no Return, so Visual Basic yields the Boolean default.
        Me.m_ExecuteResult = WriteDeviceInfo()

        If Me.m_ExecuteResult = True Then

            ' 取得に成功した場合
            Me.m_ResultDevice.DeviceDataB01 = Me.m_BeforeDeviceData.Copy()

            ' The result's DeviceData starts from the pre-write D02 snapshot. It then takes the
            ' Authentication and DeviceBox that WriteDeviceInfo produced on the target, so only
            ' those two parts reflect the new mode and all other D02 settings are kept. B01 got
            ' its own copy of the untouched snapshot just above.
            Me.m_ResultDevice.DeviceData = Me.m_BeforeDeviceData.Copy()
            Me.m_ResultDevice.DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()
            Me.m_ResultDevice.DeviceData.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox

            ' DeviceDataB02 of the result is set to a copy of the assembled DeviceData, so after
            ' success both start out identical.
            Me.m_ResultDevice.DeviceDataB02 = Me.m_ResultDevice.DeviceData.Copy()
        End If
        ' Raised whether or not the write succeeded; callers should check ExecuteResult before
        ' reading Device.
        RaiseEvent TakEnd()
    End Sub

#Region "プラグイン"

    ''' <summary>
    ''' 認証運用がパネルとドライバで異なっていた場合、トラック情報を変換します。
    ''' </summary>
    ''' <param name="device">対象デバイス</param>
    ''' <remarks></remarks>
    Private Sub convertTrackData(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice)
        ' Conversion runs only when one side is Password and the other is Account. Equal modes, or
        ' any other pair of values, leave the tracks untouched.
        Dim isConvert As Boolean = False
        Dim localMode As CAuthSetting.ETrackModeSimple
        Dim panelMode As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
        localMode = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

        If panelMode = CAuthSetting.ETrackModeSimple.Password AndAlso localMode = CAuthSetting.ETrackModeSimple.Account Then
            isConvert = True
        ElseIf panelMode = CAuthSetting.ETrackModeSimple.Account AndAlso localMode = CAuthSetting.ETrackModeSimple.Password Then
            isConvert = True
        End If

        If isConvert = False Then
            Exit Sub
        End If

        ' Only the local collection in DeviceData is rewritten, and this is the collection that
        ' WriteDeviceInfo then copies into DeviceDataB02.
        Dim trackList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
        For iIndex As Integer = 0 To trackList.Count - 1
            ' Example: if the local mode is Password and the panel mode is Account, a track whose
            ' password is "1234" ends up with TrackName "1234" and an empty TrackInfo. In the
            ' opposite case a track named "Sales" gets "Sales" as both TrackPassword and
            ' TrackInfo.
            If localMode = CAuthSetting.ETrackModeSimple.Password Then
                trackList.Item(iIndex).TrackSetting.TrackName = trackList.Item(iIndex).TrackSetting.TrackPassword
                trackList.Item(iIndex).TrackSetting.TrackInfo = ""
            Else
                trackList.Item(iIndex).TrackSetting.TrackPassword = trackList.Item(iIndex).TrackSetting.TrackName
                trackList.Item(iIndex).TrackSetting.TrackInfo = trackList.Item(iIndex).TrackSetting.TrackName
            End If
        Next
    End Sub

    ''' <summary>
    ''' D02情報の書き込みを行うメソッド
    ''' </summary>
    ''' <returns>処理の成否を返します。</returns>
    ''' <remarks>
    ''' 戻り値にTrueが返された場合、Deviceプロパティが利用できます。
    ''' また情報取得の際にエラーが発生した場合、このメソッドはFalseを返します。
    ''' </remarks>
    Public Function WriteDeviceInfo() As Boolean

        Dim methodname As String = ""
        ' LastError is reset at the start, and no later step in this method changes it.
        LastError = ESDKLIBERROR.NO_ERROR

        ' Progress is reported as 100 before any of the write work runs.
        RaiseEvent NextProgress(100)

        Try
            '認証運用がパネルとドライバで異なっていた場合、パネル情報に合わせてトラック情報を変換する
            If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                convertTrackData(m_targetDevice)
            End If


            'ローカル資産取得
            m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy

            ' The switch uses the mode of the local authentication that was just copied in, so box
            ' cleanup follows the new mode. The None case keeps all boxes and collections.
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode

                Case CAuthSetting.EAuthModeSimple.None

                Case CAuthSetting.EAuthModeSimple.TrackAccount, CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    'Boxをチェックする
                    For iIndex As Integer = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                        ' Under track modes, private boxes of type "User" lose their owner.
                        ' E_Delete removes them; any other option makes them public and clears the
                        ' creator user name.
                        If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(iIndex).ComInf.BoxAttribute.Attribute = "Private" AndAlso m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(iIndex).ComInf.BoxAttribute.BoxType = "User" Then
                            If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(iIndex)
                            Else
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(iIndex).ComInf.BoxAttribute.Attribute = "Public"
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(iIndex).CreateInf.UserName = ""
                            End If
                        End If
                    Next
                    ' User entries are dropped because the track modes do not use them.
                    m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                Case CAuthSetting.EAuthModeSimple.UserAuth
                    'Boxをチェックする
                    For iIndex As Integer = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                        ' Under user authentication, private "Group" boxes are either deleted or
                        ' made public with their TrackID cleared, mirroring the track branch.
                        If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(iIndex).ComInf.BoxAttribute.Attribute = "Private" AndAlso m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(iIndex).ComInf.BoxAttribute.BoxType = "Group" Then
                            If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(iIndex)
                            Else
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(iIndex).ComInf.BoxAttribute.Attribute = "Public"
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(iIndex).TrackID = ""
                            End If
                        End If
                    Next
                    ' Track entries are dropped because user authentication does not use them.
                    m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

            End Select

            ' An exception at any step skips this Return. The catch block records nothing, and any
            ' changes already made to the target stay in place.
            Return True
        Catch ex As System.Exception

        Finally
            Try

            Catch ex As System.Exception
            End Try
        End Try

    End Function

    ''' <summary>
    ''' デバイスから取得した情報を格納したDeviceを取得します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Device() As CDevice Implements IComExecutable.Device

        Get
            ' Holds the copy made by Execute. If Execute stopped early, it keeps whatever was last
            ' assigned, which is initially Nothing.
            Return m_ResultDevice
        End Get

        Set(ByVal Value As CDevice)
            m_ResultDevice = Value
        End Set

    End Property
#End Region
#Region "実行結果"
    ''' <summary>
    ''' デバイスからの実行結果を取得します。
    ''' </summary>
    ''' <value></value>
    ''' <returns>Trueの場合、実行に成功したことを示します。</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

    ''' <summary>
    ''' 最後に実行されたメソッドのエラーコードを取得します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return Me.m_LastError
        End Get
        Set(ByVal Value As ESDKLIBERROR)
            Me.m_LastError = Value
        End Set
    End Property

#End Region

#Region "Excecuteメソッドの変数"
    Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice
    Private m_CryptoKey As String
    Private m_ExecuteResult As Boolean
    Private m_Parent As Form
    ''' <summary>
    ''' 　処理継続をユーザーIFコンポーネントに指示するイベントを発生させるイベントハンドラ
    ''' </summary>
    ''' <param name="Continue"> 処理の継続・中断を表す値 </param>
    ''' <remarks>  </remarks>
    Public Event PauseProgress(ByVal [Continue] As Boolean) Implements IComExecutable.PauseProgress

    ''' <summary>
    '''    処理終了をユーザーIFコンポーネントに通知するイベントを発生させるイベントハンドラ
    ''' </summary>
    ''' <remarks>  </remarks>
    Public Event TakEnd() Implements IComExecutable.TakEnd

    ''' <summary>
    ''' 処理の進捗状況をユーザーIFコンポーネントに通知するイベントハンドラ
    ''' </summary>
    ''' <remarks>  </remarks>
    Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress
#End Region

    ''' <summary>
    ''' デバイス管理情報を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal Value As CDeviceManagementInfo)
            m_DeviceManagementInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' Getデバイス情報へのコンポーネントで発生したOpenAPIエラーの詳細エラーコードを取得します。
    ''' </summary>
    ''' <value></value>
    ''' <returns>最後に発生したOpenAPI詳細エラーコード</returns>
    ''' <remarks></remarks>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' faultcode is stored as text, so the getter parses it with CInt and the setter
            ' formats it with CStr. A non-numeric faultcode makes the getter throw.
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal Value As Integer)
            m_Fault.faultcode = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' Setデバイス情報へのコンポーネントで発生したOpenAPIエラー詳細を取得します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return m_Fault.faultstring
        End Get
        Set(ByVal value As String)
            m_Fault.faultstring = value
        End Set
    End Property
    ''' <summary>
    ''' 親フォームを取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Parent() As Form Implements IComExecutable.Parent

        Get
            Return m_Parent
        End Get
        Set(ByVal Value As Form)
            m_Parent = Value
        End Set
    End Property

    ''' <summary>
    ''' Checks ScanFax, then UserBox, then OtherInfo, and stops at the first function configured to
    ''' load from the device.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ScanFax) = True Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.UserBox) = True Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.OtherInfo) = True Then
            Return True
        End If

        Return False
    End Function

    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean

        ' Requires ItemByFunction to return a config for the function. The result is True only
        ' when DoLoad is set and the load option is LoadFromDevice.
        Dim _curLoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If _curLoadConfig.DoLoad = True AndAlso _curLoadConfig.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' 処理継続をユーザーIFコンポーネントに指示するイベントを発生させるイベントハンドラ
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub progressSuspend()

        ' Listeners get the pause signal before the parent form is disabled. progressResume
        ' reverses this order, enabling the form before signalling that work continues. Both need
        ' Parent to be set first.
        RaiseEvent PauseProgress(False)
        m_Parent.Enabled = False

    End Sub


    ''' <summary>
    ''' 処理の再開をユーザーIFコンポーネントに指示するイベントを発生させるイベントハンドラ
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub progressResume()

        m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)

    End Sub
    ''' <summary>
    ''' コンポーネントのログファイルが出力されている場所を文字列で返します。
    ''' </summary>
    ''' <value></value>
    ''' <returns>ログのフルパス</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string when no logger exists.
            If myLogger Is Nothing Then
                Return ""

            Else
                Return myLogger.FileName
            End If
        End Get
    End Property

    ''' <summary>
    ''' 次のデバイスに実行対象を移す時と処理終了時に発生するイベントを通知するイベントハンドラ
    ''' </summary>
    ''' <remarks>  </remarks>
    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' 非公開ユーザーBOXの扱いを指定します
    ''' </summary>
    ''' <remarks>EUserBoxDeleteOption.E_Delete:対象のユーザーBOXを削除します。
    ''' それ以外:対象のユーザーBOXをPublicに変更します</remarks>
    Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
        Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
            ' The value is read by WriteDeviceInfo, so it must be set before Execute to take
            ' effect.
            myBoxDeleteOption = value
        End Set
    End Property
    ''' <summary>
    ''' 非公開ユーザーBOXの扱いを保持します
    ''' 初期値：EUserBoxDeleteOption.E_Public
    ''' </summary>
    ''' <remarks></remarks>
    Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
End Class
'-------------------------------------------------------------------------------------------------------------------------------------------------------------
End Namespace
