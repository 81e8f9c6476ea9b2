' Acts as the base class for a device sequence that talks to a device over WebConnect through
' CEmerald requests: an SSL probe, admin login, reading and writing the authentication data, and
' logout. Each request helper builds a request object and executes it. It then copies the response
' status into myResult, which Status exposes, so a caller reads Status after a helper returns
' False to learn why. The text sent in a write is built by MakeSendDataAuthUpdate or
' MakeSendDataAuthDelete from the device data objects, as tab-separated rows under #Auth_ section
' headers. Progress and sequence delegates are stored through write-only properties for derived
' sequences to raise, and SetCancel sets a flag they can poll.
Imports System.Text
Imports System.IO
Imports System.Threading
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Imports DRADEVIO.bt.psa.v3.Plugin.EmPPh10Plugin.Logger
Imports DRADEVIO.bt.psa.v3.Plugin.EmPPh10Plugin.Utility

Imports DRADEVIO.bt.psa.v3.Library.WebConnectEmp.Emerald
Imports DRADEVIO.bt.psa.v3.Library.WebConnectEmp.Emerald.Constant
Imports DRADEVIO.bt.psa.v3.Library.WebConnectEmp.Emerald.Data.Parameter
Imports DRADEVIO.bt.psa.v3.Library.WebConnectEmp.Emerald.Data
Imports DRADEVIO.bt.psa.v3.Library.WebConnectEmp.Utility

Public Class CSuperSequence   

    '' Progress表示イベント
    Protected myNextStepEvent As NextStepEvent
    '' Cancelボタンの制御イベント
    Protected mySetCancelButtonEvent As SetCancelButtonEvent
    '' Progress終了イベント
    Protected myEndStepEvent As EndStepEvent
    '' Progressバーの初期化イベント
    Protected myInitProgressEvent As InitProgressEvent


    '' ループ数初期設定イベント
    Protected mySetSequenceLoopCountEvent As SetSequenceLoopCountEvent
    '' 次の台へ進むイベント
    Protected myNextDeviceEvent As NextDeviceEvent
    '' 次のシーケンスへ進むイベント()
    Protected myNextSequenceEvent As NextSequenceEvent
    '' Progressバーの表示を設定するイベント(パーセントで)
    Protected mySetProgressByPercentEvent As SetProgressByPercentEvent
    Protected myParent As Form

    ''' <summary>
    ''' Device whose error message resource key LoginAuth writes on every path; this class never
    ''' assigns it, so a derived class must set it before LoginAuth runs, or that call throws on the
    ''' null reference.
    ''' </summary>
    Protected myDevice As DataObjectEmPPh10.CDevice
    ''' <summary>
    ''' Opened in the constructor with a timestamped file name and closed and cleared by Dispose.
    ''' </summary>
    Protected myLogger As ILogger
    ''' <summary>
    ''' Set only by SetCancel; no member of this class clears it, so once set it stays True for this
    ''' instance.
    ''' </summary>
    Protected bolCancelFlag As Boolean = False
    ''' <summary>
    ''' Holds the status of the most recent WebConnect call, including OtherError when a call
    ''' returned no response at all.
    ''' </summary>
    Protected myResult As EStatus

    ''' <summary>
    ''' Tab is the field separator of the send format; each row builder declares a local constant of
    ''' the same value, which shadows this one inside that builder.
    ''' </summary>
    Private Const DefDelimiter As String = vbTab

    ''' <summary>
    ''' 結果を取得するプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Status() As EStatus
        Get
            ' Reflects only the last request made, so it must be read before the next helper call
            ' overwrites it.
            Return myResult
        End Get
    End Property

    ''' <summary>
    ''' Cancelイベントを設定するプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property SetCancelButtonEvent() As SetCancelButtonEvent
        Set(ByVal Value As SetCancelButtonEvent)
            mySetCancelButtonEvent = Value
        End Set
    End Property

    ''' <summary>
    ''' Progress表示イベントを設定するプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property NextStepEvent() As NextStepEvent
        Set(ByVal Value As NextStepEvent)
            ' Only stored here; nothing in this class invokes it, and it stays Nothing until a
            ' host sets it.
            myNextStepEvent = Value
        End Set
    End Property

    ''' <summary>
    ''' Progress終了イベントを設定するプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property EndStepEvent() As EndStepEvent
        Set(ByVal Value As EndStepEvent)
            myEndStepEvent = Value
        End Set
    End Property

    ''' <summary>
    ''' Progressを表示するイベントをプロパティに設定
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property SetProgressByPercent() As SetProgressByPercentEvent
        Set(ByVal Value As SetProgressByPercentEvent)
            mySetProgressByPercentEvent = Value
        End Set
    End Property

    ''' <summary>
    ''' Progressの初期化イベントを設定するプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property InitProgress As InitProgressEvent
        Set(ByVal Value As InitProgressEvent)
            myInitProgressEvent = Value
        End Set
    End Property

    '' ここにシーケンス番号イベントを追加
    ''' <summary>
    ''' シーケンス回数を設定するイベントを設定するプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property SetSequenceLoopCount() As SetSequenceLoopCountEvent
        Set(ByVal value As SetSequenceLoopCountEvent)
            ' The constructor installs a no-op handler for this delegate and for NextSequence, so
            ' both can be invoked even if the host never sets them; the other delegates have no
            ' such default.
            mySetSequenceLoopCountEvent = value
        End Set
    End Property

    ''' <summary>
    ''' 次の台へ行くiventを設定するプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property NextDevice() As NextDeviceEvent
        Set(ByVal value As NextDeviceEvent)
            myNextDeviceEvent = value
        End Set
    End Property

    ''' <summary>
    ''' 次の機能へ移行するイベント
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property NextSequence() As NextSequenceEvent
        Set(ByVal value As NextSequenceEvent)
            myNextSequenceEvent = value
        End Set
    End Property

    ''' <summary>
    ''' ログファイル名を返します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LogFileName() As String
        Get
            ' Returns the protected field below, which this class never assigns, so it is Nothing
            ' unless a derived class sets it.
            Return myLogFileName
        End Get
    End Property
    Protected myLogFileName As String

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Each instance logs to its own file, named from CCommon.GetTimeStamp with a .log suffix.
        myLogger = New CFileLogger(CCommon.GetTimeStamp & ".log")
        ' No-op defaults keep the two sequence delegates non-null from construction on.
        myNextSequenceEvent = AddressOf dummyNextSequenceEvent
        mySetSequenceLoopCountEvent = AddressOf dummySetSequenceLoopCount
    End Sub

    ''' <summary>
    ''' dummy
    ''' </summary>
    ''' <param name="sMessage"></param>
    ''' <remarks></remarks>
    Private Sub dummyNextSequenceEvent(ByVal sMessage As String)
    End Sub

    ''' <summary>
    ''' dummy
    ''' </summary>
    ''' <param name="nCount"></param>
    ''' <remarks></remarks>
    Private Sub dummySetSequenceLoopCount(ByVal nCount As Integer)
    End Sub

    ''' <summary>
    ''' キャンセルフラグをたてます
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetCancel()
        ' Only records the request; it does not interrupt a WebConnect call already under way.
        bolCancelFlag = True
    End Sub

    ''' <summary>
    ''' SSLが有効かのチェック処理
    ''' </summary>
    ''' <param name="strIPAddress">チェック対象のIPaddress</param>
    ''' <param name="objCertificate">SSL有効時の証明書情報格納引数</param>
    ''' <returns>SSLの可否</returns>
    ''' <remarks></remarks>
    Protected Function chkSSL(ByVal strIPAddress As String, _
            ByRef objCertificate As X509Certificate) As Boolean
        ' Clear the ByRef certificate first, so every failure path hands back Nothing.
        objCertificate = Nothing

        Dim objReqSSL As New CRequestSSL()
        Dim objResSSL As New CResponseSSL()
        With objReqSSL
            .IPAddress = strIPAddress
            ' The SSL probe uses the same timeout value as logout, shorter than login and well
            ' below read and write.
            .TimeOut = 10000
        End With
        Dim objEmerald As New CEmerald()
        ' The probe sends only the address, with no login or password.
        objResSSL = objEmerald.Execute(objReqSSL)

        ' A missing response is mapped to OtherError, so Status still tells it apart from an error
        ' the device reported.
        If objResSSL Is Nothing Then
            myResult = EStatus.OtherError
            Return False
        End If
        ' Status is recorded before the success test, so on failure the caller sees the device's
        ' own status code.
        myResult = objResSSL.Status

        If objResSSL.Status <> EStatus.NoError Then
            Return False
        End If

        ' The certificate is handed back only on NoError, which is exactly when the result is
        ' True.
        objCertificate = objResSSL.Certificate
        Return True
    End Function
    ''' <summary>
    ''' Public entry to chkSSL, with the same effect on Status and the same ByRef behaviour.
    ''' </summary>
    Public Function GetSSL(ByVal strIPAddress As String, _
                                ByRef objCertificate As X509Certificate) As Boolean
        Return chkSSL(strIPAddress, objCertificate)
    End Function

    ''' <summary>
    ''' WebConnectでの管理者パスワードチェックを行う
    ''' </summary>
    ''' <param name="strIPAddress">チェック対象のIPaddress</param>
    ''' <param name="strPassword">チェックバスワード</param>
    ''' <returns>チェック成否</returns>
    ''' <remarks></remarks>
    Protected Function LoginAuth(ByVal strIPAddress As String, _
            ByVal strPassword As String, _
            ByVal blnSSL As Boolean) As Boolean

        Dim objEmerald As CEmerald
        Dim objReqLogin As New CRequestLogin()
        Dim objResLogin As New CResponse()

        With objReqLogin
            .IPAddress = strIPAddress
            ' Login is made against the AuthAdd function item, the same item ReadAuthData reads.
            .FunctionItem = EFunctionItem.AuthAdd
            .SSL = blnSSL
            .Password = strPassword
            .TimeOut = 15000
        End With

        objEmerald = New CEmerald()
        objResLogin = objEmerald.Execute(objReqLogin, 0)
        If objResLogin Is Nothing Then
            myResult = EStatus.OtherError
            ' A null response gets the generic login-failure key, the same one used for any status
            ' not listed below.
            myDevice.ErrMesResourceNo = "Message_FailedLoginDevice"
            Return False
        End If
        myResult = objResLogin.Status
        ' Each status is mapped to a message resource key on myDevice, and NoError clears the key,
        ' so an earlier failure's message is not left behind. Example: a device answering HTTP 503
        ' gives Message_LoginLimitOver, and the method returns False.
        Select Case objResLogin.Status
            Case EStatus.NoError
                myDevice.ErrMesResourceNo = ""
            Case EStatus.HTTP_503
                myDevice.ErrMesResourceNo = "Message_LoginLimitOver"
            Case EStatus.NoAuthType
                myDevice.ErrMesResourceNo = "Message_NoSupportAuth"
            Case EStatus.AdminPasswordError
                myDevice.ErrMesResourceNo = "Message_FailedAdminPassword"
            Case Else
                myDevice.ErrMesResourceNo = "Message_FailedLoginDevice"
        End Select
        If (objResLogin.Status <> EStatus.NoError) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' WebコネクトからAuthデータ取得
    ''' </summary>
    ''' <param name="strIPAddress">対象のIPaddress</param>
    ''' <param name="strReadData">データの格納様</param>
    ''' <returns>データの格納</returns>
    ''' <remarks></remarks>
    Protected Function ReadAuthData(ByVal strIPAddress As String, ByVal blnSSL As Boolean, _
        ByRef strReadData As String) As Boolean

        Dim objEmerald As CEmerald
        Dim objReqRead As New CRequestRead()
        Dim objResRead As New CResponse()

        With objReqRead
            .FunctionItem = EFunctionItem.AuthAdd
            .IPAddress = strIPAddress
            .SSL = blnSSL
            ' Read and write use the longest timeout of all these helpers.
            .TimeOut = 60000
        End With

        objEmerald = New CEmerald()
        objResRead = objEmerald.Execute(objReqRead, 0)

        ' strReadData is cleared before any check, so the caller gets an empty string on every
        ' failure.
        strReadData = ""

        ' With no response the If falls through to the end of the function, which returns the
        ' Boolean default False after Status has been set to OtherError.
        If objResRead Is Nothing Then
            myResult = EStatus.OtherError
        Else
            myResult = objResRead.Status
            If (objResRead.Status <> EStatus.NoError) Then
                Return False
            End If
            ' The raw response text is handed back unparsed; CheckAndConvAuthData can turn it into
            ' data objects.
            strReadData = objResRead.Data
            Return True
        End If
    End Function

    ''' <summary>
    ''' WebConnect経由で対象機器へコマンドを送る
    ''' </summary>
    ''' <param name="strIPAddress">ターゲットIPアドレス</param>
    ''' <param name="blnSSL">SSLフラグ</param>
    ''' <returns>実行結果</returns>
    ''' <remarks></remarks>
    Protected Function WriteAuthData(ByVal strIPAddress As String, _
            ByVal strPassword As String, _
            ByVal blnSSL As Boolean, _
            ByVal strWriteData As String) As Boolean

        Dim objEmerald As CEmerald
        Dim objReqWrite As New CRequestWrite()
        Dim objResWrite As New CResponse()

        With objReqWrite
            .IPAddress = strIPAddress
            .SSL = blnSSL
            .Data = strWriteData
            .TimeOut = 60000
        End With

        objEmerald = New CEmerald()
        objResWrite = objEmerald.Execute(objReqWrite, 0)
        If objResWrite Is Nothing Then
            myResult = EStatus.OtherError
            Return False
        End If
        myResult = objResWrite.Status
        If (objResWrite.Status <> EStatus.NoError) Then
            Return False
        End If

        ' A successful write holds the calling thread for 3.5 seconds before returning True;
        ' failures return at once without the wait.
        Thread.Sleep(3500)
        Return True

    End Function

    ''' <summary>
    ''' WebCプロトコルの送信用データの作成をする
    ''' </summary>
    ''' <param name="objDevice">自機器情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function MakeSendDataAuthUpdate(ByVal objDevice As DataObjectEmPPh10.CDevice) As String
        ' Builds the full update text: the version and settings header from CreateAuthInfo, then
        ' the changed user rows, then the changed group rows.
        Dim i, usercount, idCnt, idUserCnt As Integer
        Dim insertVer As New StringBuilder("")
        Dim insertUSer As New StringBuilder("")
        Dim insertTrack As New StringBuilder("")
        usercount = 1

        ''Auth_Version　Auth_Setting　挿入
        insertVer.Append(CreateAuthInfo(objDevice.DeviceData))

        With objDevice.DeviceData.Authentication
            Dim objuser As DataObjectEmPPh10.Device.UserAuth.CUserInfoCollection = .UserCollection
            
            idUserCnt = 0

            ' Only users flagged Modified, Appended or Deleted are written. Unflagged users take no
            ' index, so the header still goes with the first row that is written.
            For i = 0 To objuser.Count - 1
                Select Case objuser(i).EditFlag
                    Case DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' The running index passed in decides the header, because the row built
                        ' with index 0 is prefixed by #Auth_User. Example: flags Unchanged,
                        ' Deleted, Appended give the Deleted user index 0 with the header and the
                        ' Appended user index 1 without it.
                        insertUSer.Append(GetUserUpdateInfo(objuser(i), idUserCnt))
                        idUserCnt += 1
                    Case DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Appended
                        insertUSer.Append(GetUserUpdateInfo(objuser(i), idUserCnt))
                        idUserCnt += 1
                    Case DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ' Deleted users go out as rows with blank name and password columns, built
                        ' by GetUserDeleteInfo.
                        insertUSer.Append(GetUserDeleteInfo(objuser(i), idUserCnt))
                        idUserCnt += 1
                End Select
            Next
        End With

        With objDevice.DeviceData.Authentication
            Dim objtrack As DataObjectEmPPh10.Device.UserAuth.CTrackInfoCollection = .TrackCollection
            
            idCnt = 0

            ' Groups follow the same rule as users. Only Modified, Appended and Deleted rows are sent,
            ' and idCnt counts only those rows.
            For i = 0 To objtrack.Count - 1
                Select Case objtrack(i).EditFlag
                    Case DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Example: groups flagged Modified, Unchanged, Appended produce two rows
                        ' with indexes 0 and 1, and only the first carries #Auth_Group.
                        insertTrack.Append(GetTrackUpdateInfo(objtrack(i), idCnt))
                        idCnt += 1
                    Case DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Appended
                        insertTrack.Append(GetTrackUpdateInfo(objtrack(i), idCnt))
                        idCnt += 1
                    Case DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Deleted
                        insertTrack.Append(GetTrackDeleteInfo(objtrack(i), idCnt))
                        idCnt += 1
                End Select
            Next

        End With

        ' A section is appended only if at least one row was built, so an unchanged collection
        ' adds nothing, while the Auth_Version and Auth_Setting header is always present.
        If idUserCnt > 0 Then insertVer.Append(insertUSer.ToString)
        If idCnt > 0 Then insertVer.Append(insertTrack.ToString)

        Return insertVer.ToString
    End Function
    ''' <summary>
    ''' Builds delete rows for every user and group in DeviceDataB02 whatever their edit flags, and
    ''' unlike the update text it adds no Auth_Version or Auth_Setting header.
    ''' </summary>
    Protected Function MakeSendDataAuthDelete(ByVal objDevice As DataObjectEmPPh10.CDevice) As String
        Dim i, usercount, idCnt, idUserCnt As Integer
        Dim insertVer As New StringBuilder("")
        Dim deleteUser As New StringBuilder("")
        Dim deleteTrack As New StringBuilder("")
        usercount = 0

        With objDevice.DeviceDataB02.Authentication
            Dim objuser As DataObjectEmPPh10.Device.UserAuth.CUserInfoCollection = .UserCollection
            
            idUserCnt = 0

            For i = 0 To objuser.Count - 1
                ' Every user gets a delete row, and the one at index 0 carries the #Auth_User
                ' header.
                deleteUser.Append(GetUserDeleteInfo(objuser(i), idUserCnt))
                idUserCnt += 1
            Next

        End With

        With objDevice.DeviceDataB02.Authentication
            Dim objtrack As DataObjectEmPPh10.Device.UserAuth.CTrackInfoCollection = .TrackCollection
            
            idCnt = 0


            For i = 0 To objtrack.Count - 1

                deleteTrack.Append(GetTrackDeleteInfo(objtrack(i), idCnt))
                idCnt += 1


            Next

        End With

        ' With both collections empty the result is an empty string.
        If idUserCnt > 0 Then insertVer.Append(deleteUser.ToString)
        If idCnt > 0 Then insertVer.Append(deleteTrack.ToString)

        Return insertVer.ToString
    End Function

    ''' <summary>
    ''' Builds the three header lines and the single settings row. The field order here is the
    ''' column order of the settings row, so inserting or moving a field shifts every later column.
    ''' </summary>
    Private Function CreateAuthInfo(ByVal objDeviceData As DataObjectEmPPh10.Device.CDeviceData) _
        As String
        Const DefDelimiter As String = vbTab
        Dim strInitValue As String = ""

        With objDeviceData.Authentication
            ' The version header and its fixed version line come first, then the settings header.
            strInitValue += "#Auth_Version" + vbCrLf
            strInitValue += "1.0.0" + vbCrLf
            strInitValue += "#Auth_Setting" + vbCrLf
            ' Every field is followed by a tab, including the last, and the row ends with the CRLF
            ' added on return.
            strInitValue += .AuthSetting.UserMode.DoUserSetting + DefDelimiter
            strInitValue += .AuthSetting.TrackMode.DoTrackSetting + DefDelimiter
            strInitValue += .AuthSetting.TrackMode.AuthType + DefDelimiter
            strInitValue += .AuthSetting.CommonMode.LimitAction + DefDelimiter
            strInitValue += .AuthSetting.UserMode.AssignedAuthUser + DefDelimiter
            strInitValue += .AuthSetting.TrackMode.WithUserAuthentication + DefDelimiter
            strInitValue += .AuthSetting.CommonMode.NoAuthPrintOn + DefDelimiter
            strInitValue += .AuthSetting.CommonMode.EnableScanNoAuth + DefDelimiter
            strInitValue += .AuthSetting.UserMode.AuthType + DefDelimiter
            strInitValue += .ServerSetting.ServerType + DefDelimiter
            strInitValue += .ServerSetting.NtlmDomain + DefDelimiter
            strInitValue += .ServerSetting.NdsTree + DefDelimiter
            strInitValue += .ServerSetting.NdsContext + DefDelimiter
            strInitValue += .ServerSetting.ActiveDirectory + DefDelimiter
            strInitValue += .ServerSetting.EnableCopy + DefDelimiter
            strInitValue += .ServerSetting.EnableScan + DefDelimiter
            strInitValue += .ServerSetting.EnableFaxSend + DefDelimiter
            strInitValue += .ServerSetting.EnableBox + DefDelimiter
            strInitValue += .ServerSetting.EnablePrint + DefDelimiter
            strInitValue += .ServerSetting.EnablePrintSend + DefDelimiter
            strInitValue += .AuthSetting.UserMode.ListOn + DefDelimiter
            strInitValue += .AuthSetting.CommonMode.PublicUser + DefDelimiter
            ' The nine public-user permissions close the row, in this order.
            With .AuthSetting.CommonMode.PublicUserSetting
                strInitValue += .EnableColorPrint + DefDelimiter
                strInitValue += .EnableBwPrint + DefDelimiter
                strInitValue += .EnableColorSend + DefDelimiter
                strInitValue += .EnableCopy + DefDelimiter
                strInitValue += .EnableScan + DefDelimiter
                strInitValue += .EnableFaxSend + DefDelimiter
                strInitValue += .EnableBox + DefDelimiter
                strInitValue += .EnablePrint + DefDelimiter
                strInitValue += .EnablePrintSend + DefDelimiter
            End With
        End With
        ' The final CRLF closes the settings row, so the next section header starts on its own
        ' line.
        Return (strInitValue + vbCrLf)
    End Function

    ''' <summary>
    ''' Builds one group row. intTrackCnt is the row's position among the rows being sent, and
    ''' position 0 also emits the #Auth_Group header line.
    ''' </summary>
    Private Function GetTrackUpdateInfo(ByVal objTrackInfo As DataObjectEmPPh10.Device.UserAuth.CTrackInfo, ByVal intTrackCnt As Integer) As String
        Const DefDelimiter As String = vbTab
        Dim strInitValue As String = ""

        If (intTrackCnt = 0) Then
            strInitValue += "#Auth_Group" & vbCrLf
        End If

        With objTrackInfo
            ' Column order: ID, name, password, group info, four function limits, then the limit
            ' flag, limit and counter for total, colour and black-and-white prints, and finally
            ' the counter-clear flag, each followed by a tab.
            strInitValue += .ID.ToString & DefDelimiter
            strInitValue += .Name & DefDelimiter
            strInitValue += .Password & DefDelimiter
            strInitValue += .TrackInfo & DefDelimiter
            strInitValue += .FunctionLimit.EnablePrint & DefDelimiter
            strInitValue += .FunctionLimit.EnableColorPrint & DefDelimiter
            strInitValue += .FunctionLimit.EnableBwPrint & DefDelimiter
            strInitValue += .FunctionLimit.EnableColorSend & DefDelimiter
            strInitValue += .TotalPrint.LimitOn & DefDelimiter
            strInitValue += .TotalPrint.Limit & DefDelimiter
            strInitValue += .TotalPrint.Counter & DefDelimiter
            strInitValue += .ColorPrint.LimitOn & DefDelimiter
            strInitValue += .ColorPrint.Limit & DefDelimiter
            strInitValue += .ColorPrint.Counter & DefDelimiter
            strInitValue += .BwPrint.LimitOn & DefDelimiter
            strInitValue += .BwPrint.Limit & DefDelimiter
            strInitValue += .BwPrint.Counter & DefDelimiter
            strInitValue += .ExecuteCounterClear & DefDelimiter
            strInitValue += vbCrLf
        End With
        Return strInitValue
    End Function
    ''' <summary>
    ''' Uses the same column layout as GetTrackUpdateInfo, with name and password left empty.
    ''' </summary>
    Private Function GetTrackDeleteInfo(ByVal objTrackInfo As DataObjectEmPPh10.Device.UserAuth.CTrackInfo, ByVal intTrackCnt As Integer) As String
        Const DefDelimiter As String = vbTab
        Dim strInitValue As String = ""

        If (intTrackCnt = 0) Then
            strInitValue += "#Auth_Group" & vbCrLf
        End If

        With objTrackInfo
            ' The three tabs close the ID column and two empty columns for name and password,
            ' keeping later columns aligned with the update row.
            strInitValue += .ID & DefDelimiter & DefDelimiter & DefDelimiter
            strInitValue += .TrackInfo & DefDelimiter
            strInitValue += .FunctionLimit.EnablePrint & DefDelimiter
            strInitValue += .FunctionLimit.EnableColorPrint & DefDelimiter
            strInitValue += .FunctionLimit.EnableBwPrint & DefDelimiter
            strInitValue += .FunctionLimit.EnableColorSend & DefDelimiter
            strInitValue += .TotalPrint.LimitOn & DefDelimiter
            strInitValue += .TotalPrint.Limit & DefDelimiter
            strInitValue += .TotalPrint.Counter & DefDelimiter
            strInitValue += .ColorPrint.LimitOn & DefDelimiter
            strInitValue += .ColorPrint.Limit & DefDelimiter
            strInitValue += .ColorPrint.Counter & DefDelimiter
            strInitValue += .BwPrint.LimitOn & DefDelimiter
            strInitValue += .BwPrint.Limit & DefDelimiter
            strInitValue += .BwPrint.Counter & DefDelimiter
            strInitValue += .ExecuteCounterClear & DefDelimiter
            strInitValue += vbCrLf
        End With
        Return strInitValue
    End Function

    ''' <summary>
    ''' Builds one user row, and index 0 also emits the #Auth_User header. Compared with the group
    ''' row it adds address, group ID and six more function permissions before the shared limit and
    ''' counter columns.
    ''' </summary>
    Private Function GetUserUpdateInfo(ByVal objUserInfo As DataObjectEmPPh10.Device.UserAuth.CUserInfo, ByVal intUserCnt As Integer) As String
        Const DefDelimiter As String = vbTab
        Dim strInitValue As String = ""

        If (intUserCnt = 0) Then
            strInitValue += "#Auth_User" & vbCrLf
        End If

        With objUserInfo
            strInitValue += .ID.ToString & DefDelimiter
            strInitValue += .Name & DefDelimiter
            strInitValue += .Password & DefDelimiter
            strInitValue += .Address & DefDelimiter
            strInitValue += .TrackID & DefDelimiter
            strInitValue += .FunctionLimit.EnableCopy & DefDelimiter
            strInitValue += .FunctionLimit.EnableScan & DefDelimiter
            strInitValue += .FunctionLimit.EnableFaxSend & DefDelimiter
            strInitValue += .FunctionLimit.EnableBox & DefDelimiter
            strInitValue += .FunctionLimit.EnablePrint & DefDelimiter
            strInitValue += .FunctionLimit.EnablePrintSend & DefDelimiter
            strInitValue += .FunctionLimit.EnableColorPrint & DefDelimiter
            strInitValue += .FunctionLimit.EnableBwPrint & DefDelimiter
            strInitValue += .FunctionLimit.EnableColorSend & DefDelimiter
            strInitValue += .TotalPrint.LimitOn & DefDelimiter
            strInitValue += .TotalPrint.Limit & DefDelimiter
            strInitValue += .TotalPrint.Counter & DefDelimiter
            strInitValue += .ColorPrint.LimitOn & DefDelimiter
            strInitValue += .ColorPrint.Limit & DefDelimiter
            strInitValue += .ColorPrint.Counter & DefDelimiter
            strInitValue += .BwPrint.LimitOn & DefDelimiter
            strInitValue += .BwPrint.Limit & DefDelimiter
            strInitValue += .BwPrint.Counter & DefDelimiter
            strInitValue += .ExecuteCounterClear & DefDelimiter
            strInitValue += vbCrLf
        End With
        Return strInitValue
    End Function

    ''' <summary>
    ''' Delete variant of the user row, with the same columns except that name and password are left
    ''' empty.
    ''' </summary>
    Private Function GetUserDeleteInfo(ByVal objUserInfo As DataObjectEmPPh10.Device.UserAuth.CUserInfo, ByVal intUserCnt As Integer) As String
        Const DefDelimiter As String = vbTab
        Dim strInitValue As String = ""

        If (intUserCnt = 0) Then
            strInitValue += "#Auth_User" & vbCrLf
        End If

        With objUserInfo
            ' ID is followed by two empty columns, so the address still falls in the fourth column
            ' as in the update row.
            strInitValue += .ID & DefDelimiter & DefDelimiter & DefDelimiter
            strInitValue += .Address & DefDelimiter
            strInitValue += .TrackID & DefDelimiter
            strInitValue += .FunctionLimit.EnableCopy & DefDelimiter
            strInitValue += .FunctionLimit.EnableScan & DefDelimiter
            strInitValue += .FunctionLimit.EnableFaxSend & DefDelimiter
            strInitValue += .FunctionLimit.EnableBox & DefDelimiter
            strInitValue += .FunctionLimit.EnablePrint & DefDelimiter
            strInitValue += .FunctionLimit.EnablePrintSend & DefDelimiter
            strInitValue += .FunctionLimit.EnableColorPrint & DefDelimiter
            strInitValue += .FunctionLimit.EnableBwPrint & DefDelimiter
            strInitValue += .FunctionLimit.EnableColorSend & DefDelimiter
            strInitValue += .TotalPrint.LimitOn & DefDelimiter
            strInitValue += .TotalPrint.Limit & DefDelimiter
            strInitValue += .TotalPrint.Counter & DefDelimiter
            strInitValue += .ColorPrint.LimitOn & DefDelimiter
            strInitValue += .ColorPrint.Limit & DefDelimiter
            strInitValue += .ColorPrint.Counter & DefDelimiter
            strInitValue += .BwPrint.LimitOn & DefDelimiter
            strInitValue += .BwPrint.Limit & DefDelimiter
            strInitValue += .BwPrint.Counter & DefDelimiter
            strInitValue += .ExecuteCounterClear & DefDelimiter
            strInitValue += vbCrLf
        End With
        Return strInitValue
    End Function

    ''' <summary>
    ''' WebConnectからログアウト
    ''' </summary>
    ''' <returns>ログアウト結果</returns>
    ''' <remarks></remarks>
    Protected Function Logout(ByVal strIPAddress As String, _
            ByVal blnSSL As Boolean) As Boolean

        Dim objEmerald As CEmerald
        Dim objReqLogout As New CRequestLogout()
        Dim objResLogout As New CResponse()

        With objReqLogout
            .IPAddress = strIPAddress
            .SSL = blnSSL
            ' Logout sends only the address and the SSL flag, with no password.
            .TimeOut = 10000
        End With

        objEmerald = New CEmerald()
        objResLogout = objEmerald.Execute(objReqLogout, 0)
        ' With no response the function reaches its end and returns the default False, after
        ' recording OtherError.
        If objResLogout Is Nothing Then
            myResult = EStatus.OtherError
        Else
            myResult = objResLogout.Status
            If (objResLogout.Status <> EStatus.NoError) Then
                Return False
            End If
            Return True
        End If
    End Function

    ''' <summary>
    ''' 機器のデータからデータオブジェクトにデータを格納
    ''' </summary>
    ''' <param name="strDeviceData">機器から読み込んだデータ</param>
    ''' <param name="objAuthentication">データをセットするデータオブジェクト</param>
    ''' <param name="strDeviceVersion">デバイスバージョン</param>
    ''' <returns>処理結果</returns>
    Protected Function CheckAndConvAuthData(ByVal strDeviceData As String, _
            ByVal objAuthentication As DataObjectEmPPh10.Device.CAuthentication, _
            ByRef strDeviceVersion As String) As Boolean

        ' Parsing is left wholly to Converter.CAuth.FileToDataObject. strDeviceVersion is passed
        ' on by reference, so any value it sets reaches the caller.
        Return Converter.CAuth.FileToDataObject(strDeviceData, objAuthentication, strDeviceVersion)
    End Function

    '' ここにAu^htデータの比較を
    Protected Function compAuthData(ByVal objDeviceDataA As DataObjectEmPPh10.Device.CDeviceData, _
                                    ByVal objDeviceDataB As DataObjectEmPPh10.Device.CDeviceData) As Boolean

        ' The comparison stops at the first mismatch, checking the authentication object, then the
        ' group collection, then the user collection; True means all three Equals calls agreed.
        If Not objDeviceDataA.Authentication.Equals(objDeviceDataB.Authentication) Then
            Return False
        End If

        If Not objDeviceDataA.Authentication.TrackCollection.Equals(objDeviceDataB.Authentication.TrackCollection) Then
            Return False
        End If

        If Not objDeviceDataA.Authentication.UserCollection.Equals(objDeviceDataB.Authentication.UserCollection) Then
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Closes the log and clears the field, so a second call does nothing. An exception from Close
    ''' is swallowed, and then the field stays set.
    ''' </summary>
    Public Sub Dispose()
        Try
            If Not myLogger Is Nothing Then
                myLogger.Close()
                myLogger = Nothing
            End If
        Catch ex As Exception

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' 機器のメモリにデータを書く
    ''' </summary>
    ''' <param name="objDevice">核機器情報</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Protected Function WriteAuthData(ByVal objDevice As DataObjectEmPPh10.CDevice) As Boolean
        ' Any exception during the write becomes a False result instead of propagating.
        Try
            ' Every call first waits 1.5 seconds through doTestSleep.
            doTestSleep()   '' デバッグ用

            '' ここにデータの書き込み
            Return WriteDummyData(objDevice)
        Catch ex As Exception
            Return False
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Replaces every Nothing element of a two-dimensional string array with an empty string in
    ''' place, leaving other elements as they are; UBound on dimensions 1 and 2 walks both ranks
    ''' fully.
    ''' </summary>
    Private Shared Sub NothigToString(ByVal aryData(,) As String)
        Dim iAryD1, iAryD2 As Integer
        For iAryD1 = 0 To UBound(aryData, 1)
            For iAryD2 = 0 To UBound(aryData, 2)
                If aryData(iAryD1, iAryD2) Is Nothing Then
                    aryData(iAryD1, iAryD2) = ""
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' テスト用のデータを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function testAuthData() As String
        ' Asks the user for a .txt file and returns its whole content read as UTF-8, and a
        ' cancelled dialog yields an empty string.
        Dim strFileName As String = ""

        Dim ofDialog As New OpenFileDialog()
        With ofDialog
            .Filter = "text|*.txt"
            If .ShowDialog() = DialogResult.OK Then
                strFileName = .FileName
            End If
            ' The dialog is disposed before the file is read, and only the chosen path is kept.
            .Dispose()
        End With

        If strFileName = "" Then
            Return ""
        End If

        Dim stm As StreamReader = New StreamReader(strFileName, System.Text.Encoding.UTF8)
        Dim strDeviceData As String = stm.ReadToEnd
        stm.Close()
        Return strDeviceData
    End Function

    ''' <summary>
    ''' メモリにダミーデータをかく
    ''' </summary>
    ''' <param name="objDevice">アドレス情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function WriteDummyData(ByVal objDevice As DataObjectEmPPh10.CDevice) As Boolean

    End Function
    Private Sub doTestSleep()
        Thread.Sleep(1500)
    End Sub

    ''' <summary>
    ''' 認証形式のデバイスコードを作成する
    ''' (ConvertAuthクラス もしくはConvertUser_Trackクラスの同名文字列を呼ぶこと)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateDeviceCode() As String
        ' Returns the same string as ABBR_FORMAT_VERSION_20.
        Return "@VER20%MODE1(ForBackup)"
    End Function

    ''' データ解析用のバージョン指定　要素変更が必要になった場合ここにバージョン文字列を追加する
    ''' ※ここの値が増えたらConvert名前空間のヘルパークラスにも増やすこと
    Protected Shared ABBR_FORMAT_VERSION_20 As String = "@VER20%MODE1(ForBackup)"
    ''' <summary>
    ''' These version tags are Shared and not ReadOnly, so a change made through any instance or
    ''' derived class applies to all of them.
    ''' </summary>
    Protected Shared ABBR_FORMAT_VERSION_21 As String = "@VER21%MODE1(ForBackup)"
    Protected Shared ABBR_FORMAT_VERSION_22 As String = "@VER22%MODE1(ForBackup)"

End Class
