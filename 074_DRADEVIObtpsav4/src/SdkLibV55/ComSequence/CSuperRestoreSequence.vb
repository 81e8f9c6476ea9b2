' Restores a device's authentication data and box ownership from the B02 data held in
' m_targetDevice, over an XML request channel. Execute connects, logs in, locks the device and
' checks the audit log status. It then calls WriteAuthDataforSuperRestore and reads the result
' back with GetAuthData. Its Finally block always unlocks, logs out, writes the log footer and
' raises TakEnd. The admin password and communication settings dialogs run on the parent form's
' thread through m_Parent.Invoke, with progressSuspend and progressResume around them. Outcomes
' reach callers through m_result, LastError and m_Fault, so Parent must be set before Execute.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports System.Threading
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v4.SdkLibV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Gui
Namespace SdkLibV55.ComSequence
Public Class CSuperRestoreSequence
    Inherits CSdkSequence
    Implements SdkLibV55.ComSequence.IComExecutable

    ''' <summary>
    ''' Starts False and is set True only when Execute reaches its final success line; ExecuteResult
    ''' exposes it.
    ''' </summary>
    Private m_result As Boolean
    ''' <summary>
    ''' Owner for every dialog and the target of every Invoke, and it is disabled while a dialog is
    ''' open.
    ''' </summary>
    Private m_Parent As Form

#Region "イベント"
    ''' <summary>
    ''' Raised by Execute at 10, 20 and 95, separately from NextProgress.
    ''' </summary>
    Public Event OnProgress(ByVal percentage As Integer)

    Public Delegate Sub RestoreDelegate(ByVal IsEnable As Boolean)
    Public Delegate Sub showMessageDelegate()
    ''' <summary>
    ''' Raised at 10 by Execute, then at 30, 40, 60, 80 and 90 by WriteAuthDataforSuperRestore.
    ''' </summary>
    Public Shadows Event NextProgress(ByVal percentage As Double) Implements SdkLibV55.ComSequence.IComExecutable.NextProgress
    ''' <summary>
    ''' Raised with False when progress is paused for a dialog and with True when it resumes.
    ''' </summary>
    Public Shadows Event PauseProgress(ByVal _ToContinue As Boolean) Implements SdkLibV55.ComSequence.IComExecutable.PauseProgress
    ''' <summary>
    ''' 処理が終了した
    ''' </summary>
    ''' <remarks></remarks>
    Public Event TakEnd() Implements ComSequence.IComExecutable.TakEnd

    ''' <summary>
    ''' Written by the dialog helpers while they run inside Invoke, and read by Execute after Invoke
    ''' returns. VB names are case-insensitive, so MyDialogResult is this same field. It is reset to
    ''' None before each dialog.
    ''' </summary>
    Private myDialogResult As DialogResult

#End Region

    ''' <summary>
    ''' The base constructor builds a logger from the log folder alone; that logger is closed and
    ''' replaced with one that writes to _LogFileName.
    ''' </summary>
    Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String, ByVal _DataFolder As String)
        MyBase.New(_LogFolder, _DataFolder)
        myLogger.Close()
        myLogger = Nothing

        myLogger = New Logger.CFileLogger(_LogFolder, _LogFileName)
    End Sub

#Region "SuperRestoreシーケンスを実行する"
    ''' <summary>
    ''' Autuh_Dataを書込む
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' 
    Protected Function WriteAuthDataforSuperRestore(ByVal _Device As DataObjectV55.CDevice) As Boolean

        'SDKバックアップ機が対象ならば
        ''認証データ復元をする。
        ''1.Public-Userの登録を行う
        ''2.User-Userの登録を行う
        ''つまり必ずUserをする必要がある。過去の履歴で上書きされるのだから
        Dim TargetList As DataObjectV55.Device.UserAuth.CUserInfoCollection
        ' The lists below come from m_targetDevice.DeviceDataB02, while the On checks read
        ' _Device. Execute passes m_targetDevice, so both point at the same object there.
        Dim PublicUser As DataObjectV55.Device.UserAuth.CUserInfo
        ' Used only in the track branch, for registration and then for counters.
        Dim TargetTrackList As DataObjectV55.Device.UserAuth.CTrackInfoCollection

        '1.設定するUsser認証のUserリストを作成()
        TargetList = SdkLibV55.Converter.CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.UserCollection)
        'パブリックデータのみ抽出
        PublicUser = SdkLibV55.Converter.CAuthDataUtility.GetPublicUserSetting(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
        '2.設定するTrack認証のTrackリスト作成
        TargetTrackList = SdkLibV55.Converter.CAuthDataUtility.GetRegisteredData(m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

        '認証データは必ず復元する
        '１.認証の設定をする
        '1.認証設定を行う
        If WriteAuthentication() = False Then
            ' Every step records its own LastError code and returns False at the first failure.
            ' Steps that already succeeded are not undone.
            LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False
        End If

        ''2.Public-Userを設定する
        ''GetPublicUserSetting= AuthSettingのPublicAllowがOn かつ 対象はAu162,Au225,Au307
        ''においては必ず書込む 

        If isPublicOn(_Device.DeviceDataB02.Authentication.AuthSetting) AndAlso WritePublicUser() = False Then
            ' AndAlso means WritePublicUser runs only when isPublicOn is True. Its failure shares
            ' the SET_AUTHSETTING code.
            LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False
        End If

        'ILUI-B02後（AU-301/401/507以降）のデバイスに転送(AU-30/301/402/507)は
        '外部認証サーバーを使用せず、装置のローカルアカウントをRestoreする
        Dim boolIsGetAuthKey As Boolean = True
        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = True Then
            boolIsGetAuthKey = False
        End If

        Dim bOk1 As Boolean

        ' Progress climbs 30, 40, 60, 80, 90 as the track and user steps pass.
        RaiseEvent NextProgress(30)

        '認証種別に応じて処理分岐
        'Track/Userの情報は
        If IsTrackManagementOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
            'Track
            If DeleteTrackAll(False) = False Then
                ' All tracks are deleted before RegistTrackSetting, so the device ends up holding
                ' only the tracks in TargetTrackList.
                LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If

            If RegistTrackSetting(TargetTrackList) = False Then
                LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If

            RaiseEvent NextProgress(40)

            ' Counters are written from the same list, after the tracks it names have been
            ' registered.
            If SetTrackCounter(TargetTrackList) = False Then
                LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If

            ' Group boxes are handed to their tracks only after the tracks exist again.
            bOk1 = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
            If bOk1 = False Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If

        End If


        ' This branch is independent of the track branch. Both can run, with tracks first.
        If IsUserAuthOn(_Device.DeviceDataB02.Authentication.AuthSetting) Then
            'ユーザ認証設定するなら
            '3.User情報を設定する
            '指定されたTarget情報を上書きして設定する

            If DeleteUserAll(False) = False Then
                LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If

            ' The delete-then-register order matches the track branch, so only TargetList users
            ' remain.
            RaiseEvent NextProgress(60)


            ' Takes the AuthMode from _Device, not from m_targetDevice.
            If RegistUserAuthSetting(TargetList, _Device.DeviceDataB02.Authentication.AuthSetting.AuthMode) = False Then
                LastError = ESDKLIBERROR.SET_USERAUTH
                Return False
            End If

            RaiseEvent NextProgress(80)

            'AUCounterだけe AU-141以降は
            If SetUserCounter(TargetList) = False Then
                LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                Return False
            End If

            Dim boolret As Boolean
            ' The comparison is case-sensitive. Any method other than "CardAuth" or
            ' "BiometricAuth" skips writing user auth data. DeviceData here is the B02 copy that
            ' Execute installed.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then

                'e)Au161以降はすべてリストア転送からuserauthdataを設定しない。CREATEREGISTERDATALISTの内容をすべてFALSE

                boolret = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)

                If boolret = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                Dim BiometricRegiserUserList As DataObjectV55.Device.UserAuth.CUserInfoCollection = Nothing

                ' For biometric auth, only the users the converter selects from the collection are
                ' written.
                BiometricRegiserUserList = SdkLibV55.Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)

                boolret = WriteUserAuthData(BiometricRegiserUserList, False)

                If boolret = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            End If


            RaiseEvent NextProgress(90)

            ''4.ボックスのタイプを書き替える：restoredataから
            boolret = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
            ' Private boxes are reassigned only after the users are registered. The server list
            ' supplies the ServerIndex for each owner.
            If boolret = False Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If
        End If
        ' When neither track management nor user auth is on, only the auth setting and public user
        ' steps have run.
        Return True
    End Function

    ''' <summary>
    ''' Sends one AppReqChangeUserBoxOwner request for each box whose Attribute is "Private", naming
    ''' the box creator as the new owner. A box rejected by the device is skipped when
    ''' CanContinueBoxChange is set, and otherwise ends the loop with False. An exception, such as a
    ''' Nothing box list, also returns False.
    ''' </summary>
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DataObjectV55.Device.Box.CUserBoxList, _
    ByVal oUserInfoCollection As DataObjectV55.Device.UserAuth.CUserInfoCollection, oAuthenticationServerInfoList As DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean

        ' Passed unchanged to every m_Req.Request call in the loop.
        Dim myStartCount As Integer = 0
        Dim myOpenApiTimeOut As Integer = 1000
        Dim myReturnValue As Boolean = True

        '認証サーバー情報のインデックスを使用するため
        'IndexをHashtableに格納する
        'Objectは格納できないため、string値とIndex値を格納
        'オーナー変更用のキーに利用。([キー]ServerName、[値]index)
        Dim oAuthenticationServerIndexInfo As New Hashtable

        Try

        ' Only servers with IsEntry set are mapped, and a repeated ServerName keeps the later
        ' index. For example, entries A with index 1 (entered) and B with index 2 (not entered)
        ' give {A:1}. A box on A then gets ServerIndex 1, and a box on B gets none.
        If oAuthenticationServerInfoList IsNot Nothing Then
            '認証サーバー情報からインデックスとサーバー名を取得
            For Each oAuthenticationServerInfo As DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo In oAuthenticationServerInfoList
                If oAuthenticationServerInfo.IsEntry Then
                    ' Convert.ToInt16 throws OverflowException for an index outside the Short
                    ' range, which ends in the Catch with False.
                    oAuthenticationServerIndexInfo.Item(oAuthenticationServerInfo.ServerName) = Convert.ToInt16(oAuthenticationServerInfo.Index)
                End If
            Next
        End If


        Dim myIndex As Short

        '以前の設定上書き時にBOXタイプがPrivateのBOXについては
        'オーナーを書き換える必要がある。
        For i As Integer = 0 To oUserBoxList.Count - 1
            ' Boxes are visited in list order, and boxes that are not Private are skipped.
            Dim myBoxInfo As DataObjectV55.Device.Box.CBoxInfo = oUserBoxList.Item(i)
            If myBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                Dim outDoc As String
                ' A box whose ServerName is Nothing makes Hashtable.Contains throw, so the method
                ' returns False through the Catch.
                If oAuthenticationServerIndexInfo.Contains(myBoxInfo.ServerName) Then
                    myIndex = Convert.ToInt16(oAuthenticationServerIndexInfo.Item(myBoxInfo.ServerName))
                    ' The user name goes through SecurityElement.Escape so that characters such as
                    ' & or < stay legal inside the XML.
                    outDoc = String.Format("<AppReqChangeUserBoxOwner>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<NewOwnerInfo>" & _
                        "<UserType>User</UserType>" & _
                        "<UserName>{2}</UserName>" & _
                        "{3}" & _
                        "</NewOwnerInfo>" & _
                        "<BoxInfo>" & _
                        "<BoxID>{4}</BoxID>" & _
                        "</BoxInfo>" & _
                        "</AppReqChangeUserBoxOwner>", _
                        m_AuthKey, _
                        m_LockKey, _
                        System.Security.SecurityElement.Escape(myBoxInfo.CreateInf.UserName), _
                        String.Format("<ServerIndex>{0}</ServerIndex>", myIndex.ToString), _
                        myBoxInfo.BoxID)
                Else
                    ' Same document, but with {3} empty, so NewOwnerInfo carries no ServerIndex
                    ' element.
                    outDoc = String.Format("<AppReqChangeUserBoxOwner>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<NewOwnerInfo>" & _
                        "<UserType>User</UserType>" & _
                        "<UserName>{2}</UserName>" & _
                        "{3}" & _
                        "</NewOwnerInfo>" & _
                        "<BoxInfo>" & _
                        "<BoxID>{4}</BoxID>" & _
                        "</BoxInfo>" & _
                        "</AppReqChangeUserBoxOwner>", _
                        m_AuthKey, _
                        m_LockKey, _
                        System.Security.SecurityElement.Escape(myBoxInfo.CreateInf.UserName), _
                        "", _
                        myBoxInfo.BoxID)
                End If

                ' The request is logged with its AuthKey masked, while the response below is
                ' logged as received.
                myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_In", MaskAuthKey(outDoc))

                Dim inDoc As String = m_Req.Request("AppReqChangeUserBoxOwner", myStartCount, myOpenApiTimeOut, outDoc)

                myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToPrivate_Out", inDoc)

                ' Overwritten for each box, so after the loop it holds the last box's reply.
                m_Response = inDoc
                ' On a rejection, m_Fault is also overwritten, so only the latest fault survives.
                If Not Utility.CMessageUtility.IsAck(inDoc, m_MessageNamespace) Then
                    m_Fault = Utility.CMessageUtility.GetFault(inDoc, m_MessageNamespace)
                    log("ChangeBoxTypeToPrivate", False, myBoxInfo.BoxID, myBoxInfo.CreateInf.UserName)
                    ' While continuing is allowed, rejected boxes leave myReturnValue True, so the
                    ' method can return True with some owners unchanged.
                    If CanContinueBoxChange Then
                        Continue For
                    Else
                        myReturnValue = False
                        Exit For
                    End If
                Else
                    log("ChangeBoxTypeToPrivate", True, myBoxInfo.BoxID, myBoxInfo.CreateInf.UserName)
                End If
            End If
        Next


        Catch ex As Exception
            ' An exception anywhere in the loop discards the partial progress result, and the
            ' method returns False.
            myReturnValue = False
            log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
        End Try

        Return myReturnValue

    End Function

    ''' <summary>
    ''' For each box whose Attribute is "Group", sends an owner change that makes the box's track
    ''' its owner. Rejections and exceptions are handled the same way as in ChangeBoxTypeToPrivate.
    ''' </summary>
    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As DataObjectV55.Device.Box.CUserBoxList) As Boolean

        Dim myStartCount As Integer = 0
        Dim myOpenApiTimeOut As Integer = 1000
        Dim myReturnValue As Boolean = True

        Try


        '以前の設定上書き時にBOXタイプがGroupのBOXについては
        'オーナーを書き換える必要がある。
        For i As Integer = 0 To oUserBoxList.Count - 1
            Dim myBoxInfo As DataObjectV55.Device.Box.CBoxInfo = oUserBoxList.Item(i)
            If myBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                ' TrackID fills both UserName and TrackID, and ServerIndex is fixed at 1.
                Dim outDoc As String = String.Format("<AppReqChangeUserBoxOwner>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<NewOwnerInfo>" & _
                        "<UserType>Track</UserType>" & _
                        "<UserName>{2}</UserName>" & _
                        "<ServerIndex>1</ServerIndex>" & _
                        "<TrackID>{3}</TrackID>" & _
                        "</NewOwnerInfo>" & _
                        "<BoxInfo>" & _
                        "<BoxID>{4}</BoxID>" & _
                        "</BoxInfo>" & _
                        "</AppReqChangeUserBoxOwner>", _
                        m_AuthKey, _
                        m_LockKey, _
                        myBoxInfo.TrackID, _
                        myBoxInfo.TrackID, _
                        myBoxInfo.BoxID)

                myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_In", MaskAuthKey(outDoc))

                Dim inDoc As String = m_Req.Request("AppReqChangeUserBoxOwner", myStartCount, myOpenApiTimeOut, outDoc)
                myLogger.XmlLog("SuperRestoreSequence_ChangeBoxTypeToGroup_Out", inDoc)

                m_Response = inDoc
                If Not Utility.CMessageUtility.IsAck(inDoc, m_MessageNamespace) Then
                    m_Fault = Utility.CMessageUtility.GetFault(inDoc, m_MessageNamespace)
                    ' Box changes of both kinds share the "ChangeBoxTypeToPrivate" prefix in the
                    ' log.
                    log("ChangeBoxTypeToPrivate_Group", False, myBoxInfo.BoxID, myBoxInfo.TrackID)
                    If CanContinueBoxChange Then
                        Continue For
                    Else
                        myReturnValue = False
                        Exit For
                    End If
                Else
                    log("ChangeBoxTypeToPrivate_Group", True, myBoxInfo.BoxID, myBoxInfo.TrackID)
                End If
            End If
        Next

        Catch ex As Exception
            myReturnValue = False
            log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
        End Try

        Return myReturnValue


    End Function

    ''' <summary>
    ''' ログ出力用に認証キーを伏せる
    ''' </summary>
    ''' <param name="doc">送信電文</param>
    ''' <returns>認証キーを伏せた電文</returns>
    ''' <remarks></remarks>
    Private Shared Function MaskAuthKey(ByVal doc As String) As String
        ' Null or empty input is returned as is, because Regex.Replace would throw on Nothing.
        If String.IsNullOrEmpty(doc) Then
            Return doc
        End If
        ' Replaces every AuthKey element with a fixed eight-star mask. For example,
        ' "<AuthKey>abc</AuthKey>" becomes "<AuthKey>********</AuthKey>", so neither the key nor
        ' its length reaches the log.
        Return Regex.Replace(doc, "<AuthKey>[^<]*</AuthKey>", "<AuthKey>********</AuthKey>")
    End Function

    ''' <summary>
    ''' Both directions go through Copy, and setting Nothing throws NullReferenceException.
    ''' </summary>
    Public Shadows Property Device() As DataObjectV55.CDevice Implements SdkLibV55.ComSequence.IComExecutable.Device
        Get
            '情報を返す
            Return m_targetDevice.Copy
        End Get
        Set(ByVal Value As DataObjectV55.CDevice)
            m_targetDevice = Value.Copy()
        End Set
    End Property

    ''' <summary>
    ''' デバイス管理情報を取得・設定する
    ''' </summary>
    ''' <value>デバイス管理情報</value>
    ''' <returns>デバイス管理情報</returns>
    ''' <remarks></remarks>
    Public Shadows Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements SdkLibV55.ComSequence.IComExecutable.DeviceManagementInfo
        Get
            '情報を返す
            Return m_DeviceManagementInfo.Copy
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            ' Execute reassigns m_DeviceManagementInfo after the dialogs, so reading this property
            ' after Execute returns the edited settings.
            m_DeviceManagementInfo = Value.Copy
        End Set
    End Property

    ''' <summary>
    ''' シーケンスの実行
    ''' </summary>
    ''' <remarks></remarks>
    ''' 
    Public Sub Execute() Implements SdkLibV55.ComSequence.IComExecutable.Execute

        'OpenAPI版から転用

        RaiseEvent OnProgress(10)
        ' Both progress channels start at 10.
        RaiseEvent NextProgress(10)

        ' Keeps B01 as the before snapshot and the current DeviceData as the after snapshot.
        ' DeviceData is then replaced with B02, so later reads of DeviceData see the restore data.
        m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
        m_targetDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()


        ' Cleared first, because the Finally block picks its footer and its error fetch from this
        ' value.
        LastError = ESDKLIBERROR.NO_ERROR

        Try
            myLogger.LogHeader(SdkLibV55.Logger.CResourceUtility.GetResourceMessage("Common.Function.SuperRestore"))
            '管理者パスワードの入力を促す画面を表示する

            If m_DeviceManagementInfo.AdminInfo.SavePassword = False Then
                '管理者パスワード入力欄を表示する
                frmAdminPasswordInputView = New AdminPasswordInputView
                '変数初期化
                MyDialogResult = System.Windows.Forms.DialogResult.None
                'デバイス管理情報を格納する
                frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo

                '==============================================================
                '処理進捗停止
                progressSuspend()
                'パスワード入力欄を表示する
                m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                'ダイアログキャンセル時の処理
                If Me.MyDialogResult = System.Windows.Forms.DialogResult.Cancel Then
                    '処理進捗再稼動
                    progressResume()

                    ' Raising TakEnd here does not leave Execute. Connect still runs, and
                    ' USER_CANCEL stays set unless a later step changes it.
                    LastError = ESDKLIBERROR.USER_CANCEL
                    'ユーザーキャンセルの場合、TakEndをコールする(TakEndにてスレッド終了）
                    RaiseEvent TakEnd()
                Else
                    'デバイス管理情報を格納する
                    m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                End If
                '処理進捗再稼動
                progressResume()
            End If

            ' Only a password mismatch fault leads to the settings dialog and one retry. Every
            ' other connect failure ends with CONNECT.
            If Connect(m_DeviceManagementInfo) = False Then
                If COapError.PasswordMismatch.Equals(Me.m_Fault.detail.Result.ErrorDetails) Then
                    frmCommunicationSetting = New FCommunicationSetting()
                    MyDialogResult = System.Windows.Forms.DialogResult.None
                    frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo

                    '==============================================================
                    '処理進捗停止
                    progressSuspend()

                    'ダイアログで実行
                    m_Parent.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))

                    ' Exit Sub still runs the Finally block, so the unlock, logout and TakEnd
                    ' calls happen on cancel too.
                    If Me.MyDialogResult = System.Windows.Forms.DialogResult.Cancel Then
                        '処理進捗再稼動
                        progressResume()

                        LastError = ESDKLIBERROR.USER_CANCEL
                        Exit Sub
                    End If

                    '処理進捗再稼動
                    progressResume()

                    ' The edited settings replace the stored ones before the single Connect retry.
                    m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                    If Connect(m_DeviceManagementInfo) = False Then
                        'パスワード保存がOFFの場合、OPENAPI接続情報のUser/Passwordをクリアする
                        If m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = False Then
                            ' The credentials are cleared on both retry outcomes when saving is
                            ' off, so the returned DeviceManagementInfo does not keep them.
                            m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                            m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                        End If
                        LastError = ESDKLIBERROR.CONNECT
                        Exit Sub
                    End If
                    'パスワード保存がOFFの場合、OPENAPI接続情報のUser/Passwordをクリアする
                    If m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = False Then
                        m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = ""
                        m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = ""
                    End If
                Else
                    '接続失敗
                    m_LastError = ESDKLIBERROR.CONNECT
                    Exit Sub
                End If
            End If

            ' A failed login prompts for the admin password once, then tries again.
            If Login() = False Then
                '管理者パスワードの入力を促す画面を表示する
                frmAdminPasswordInputView = New AdminPasswordInputView
                MyDialogResult = System.Windows.Forms.DialogResult.None
                'デバイス管理情報を格納する
                frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo

                '==============================================================
                '処理進捗停止
                progressSuspend()

                m_Parent.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))

                'ダイアログキャンセル時の処理
                If Me.MyDialogResult = System.Windows.Forms.DialogResult.Cancel Then
                    '処理進捗再稼動
                    progressResume()

                    ' As in the first prompt, TakEnd is raised but execution continues to the
                    ' second Login.
                    LastError = ESDKLIBERROR.USER_CANCEL
                    'ユーザーキャンセルの場合、TakEndをコールする(TakEndにてスレッド終了）
                    RaiseEvent TakEnd()
                Else
                    'デバイス管理情報を格納する
                    m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                End If
                '処理進捗再稼動
                progressResume()

                ' A second login failure records LOGIN and raises TakEnd without leaving Execute.
                If Not Login() Then
                    'ログイン失敗
                    LastError = ESDKLIBERROR.LOGIN
                    m_result = False
                    RaiseEvent TakEnd()
                End If
            End If

            ' Thread.Sleep takes milliseconds, and a zero wait skips the pause.
            If AFTER_LOGIN_WAIT <> 0 Then
                Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            '機器情報取得・デバイスロック
            '機種情報の再取得
            If Not GetDeviceInfo_SupportFunction() Then
                ' This failure also raises TakEnd and falls through to EnterDeviceLock.
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_result = False
                RaiseEvent TakEnd()
            End If

            ' The lock is taken before any write. The Finally block calls ExitDeviceLock even when
            ' locking failed.
            If Not EnterDeviceLock() Then
                LastError = ESDKLIBERROR.DEVICE_LOCK
                m_result = False
                Exit Sub
            End If

            Dim auditLogStatus As EAuditLogStatus
            If Not GetAuditLogStatus(auditLogStatus) Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_result = False
                Exit Sub
            End If
            ' A full audit log stops the run after an error box, and is reported as USER_CANCEL.
            If auditLogStatus = EAuditLogStatus.Full Then
                Dim cmb As New Gui.Utility.CMessageBox
                progressSuspend()
                Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                progressResume()
                LastError = ESDKLIBERROR.USER_CANCEL
                m_result = False
                Exit Sub
            End If
            If auditLogStatus = EAuditLogStatus.NearFull Then
                Dim cmb As New Gui.Utility.CMessageBox
                progressSuspend()
                ' With a nearly full log, Yes continues and No cancels.
                Dim result As DialogResult = Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")
                If result = DialogResult.No Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL ' DEVNOTE:ユーザーキャンセルとする
                    m_result = False
                    Exit Sub
                End If
                progressResume()
            End If

            ' When the AuthData function is not loaded, nothing is written, and the run still
            ' reaches m_result = True.
            If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.AuthData) Then
                RaiseEvent OnProgress(20)

                '必ずAuthデータは設定する。
                If WriteAuthDataforSuperRestore(m_targetDevice) = False Then
                    ' LastError was already set inside WriteAuthDataforSuperRestore.
                    m_result = False
                    Exit Sub
                End If

                RaiseEvent OnProgress(95)


                'GetData
                If GetAuthData() = False Then
                    ' Reads the authentication data back from the device after writing it.
                    m_result = False
                    Exit Sub
                End If

            End If

            ' Set whenever control reaches this line, whatever LastError holds.
            m_result = True


        Catch ex As Exception
            ' Any exception maps to UNKNOWN, and the Finally block still runs.
            LastError = ESDKLIBERROR.UNKNOWN
            Exit Sub
        Finally

            Try
                ' Fetches the device's error details only when a step recorded an error.
                If LastError <> ESDKLIBERROR.NO_ERROR Then
                    GetLastOpenApiError()
                End If
                '■デバイスアンロック
                ExitDeviceLock()

                ' The same wait is applied after unlocking and again after logout.
                If AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                'デバイスステータス取得
                GetDeviceStatus()

                'ログアウト
                Logout()
                If AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                'フッダーログ
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    ' The footer reports success only when LastError is still NO_ERROR.
                    myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If

                Try
                    ' A failure to close is ignored so that TakEnd is still raised.
                    myLogger.Close()
                Catch ex As Exception

                End Try
            Catch ex As Exception

            Finally
                ' Raised on every exit path, so subscribers can see TakEnd more than once in a run
                ' where an earlier path raised it.
                RaiseEvent TakEnd()
            End Try
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' 処理進捗停止
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub progressSuspend()
        ' Progress is paused before the parent form is disabled, and progressResume reverses the
        ' order.
        RaiseEvent PauseProgress(False)

        'ボタン操作無効
        m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), New [Object]() {False})
    End Sub

    ''' <summary>
    ''' 処理進捗再開
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub progressResume()

        'ボタン操作有効
        m_Parent.Invoke(New RestoreDelegate(AddressOf ParentEnable), New [Object]() {True})

        '進捗一時停止から復帰する場合、
        'カウンタを維持するためにPauseProgressEventをコールする
        RaiseEvent PauseProgress(True)
    End Sub

#Region "進捗パーセンテージが変更された"
#End Region

#Region "外部公開Property群"

    ''' <summary>
    ''' 処理を実行した結果を取得する
    ''' </summary>
    ''' <value></value>
    ''' <returns>True:成功　False:失敗</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ExecuteResult() As Boolean Implements SdkLibV55.ComSequence.IComExecutable.ExecuteResult
        Get
            ' Read this after TakEnd, because Execute sets it late in the run.
            Return m_result
        End Get
    End Property

    ''' <summary>
    ''' 終了時に外部に通知するエラー
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LastSdkErrorInfo() As Integer Implements SdkLibV55.ComSequence.IComExecutable.LastSdkErrorInfo
        Get
            ' CType throws InvalidCastException when faultcode is not numeric.
            Return CType(m_Fault.faultcode, Integer)
        End Get
        Set(ByVal Value As Integer)
            m_Fault.faultcode = CType(Value, String)
        End Set
    End Property

    Public Shadows Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements SdkLibV55.ComSequence.IComExecutable.LastErrorInfo
        Get
            ' Execute writes the same field through LastError and m_LastError.
            Return m_LastError
        End Get
        Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
            m_LastError = Value
        End Set
    End Property

    Public Shadows Property LastOpenAPIErrorDetail() As String Implements SdkLibV55.ComSequence.IComExecutable.LastOpenAPIErrorDetail
        Get
            ' Holds the fault text of the most recent rejected request.
            Return m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value
        End Set
    End Property

    ''' <summary>
    ''' LogFullPath
    ''' </summary>
    ''' <value>ログファイル名称</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shadows ReadOnly Property LogFileName() As String Implements SdkLibV55.ComSequence.IComExecutable.LogFileName
        Get
            ' An empty string is returned when there is no logger.
            If myLogger Is Nothing Then
                Return ""
            Else
                Return myLogger.FileName
            End If
        End Get
    End Property

    ''' <summary>
    ''' 親フォーム
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Parent() As Form Implements SdkLibV55.ComSequence.IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As Form)
            ' Must be set before Execute, which uses it for every Invoke and dialog.
            m_Parent = Value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' 親画面の操作を設定する
    ''' </summary>
    ''' <param name="IsEnable"></param>
    ''' <remarks></remarks>
    Private Sub ParentEnable(ByVal IsEnable As Boolean)
        ' Runs through Invoke, so Enabled is changed on the form's own thread.
        m_Parent.Enabled = IsEnable
    End Sub

    ''' <summary>
    ''' Created and filled by Execute before Invoke, because showAdminPasswordInputView takes no
    ''' arguments.
    ''' </summary>
    Private frmAdminPasswordInputView As AdminPasswordInputView
    Private Sub showAdminPasswordInputView()
        ' ShowDialog blocks until the dialog closes, and Invoke waits for it, so Execute reads the
        ' result only after the user is done.
        MyDialogResult = frmAdminPasswordInputView.ShowDialog(m_Parent)
    End Sub

    Private frmCommunicationSetting As FCommunicationSetting
    Private Sub ShowCommunicationSettingDialog()
        ' Same pattern as showAdminPasswordInputView, for the communication settings dialog.
        MyDialogResult = frmCommunicationSetting.ShowDialog(m_Parent)
    End Sub

    Public Shadows Event NextDevice(ByVal sStatus As String) Implements ComSequence.IComExecutable.NextDevice

    Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
        Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to E_Public until BoxDeleteOption is set.
    ''' </summary>
    Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public


End Class
End Namespace
