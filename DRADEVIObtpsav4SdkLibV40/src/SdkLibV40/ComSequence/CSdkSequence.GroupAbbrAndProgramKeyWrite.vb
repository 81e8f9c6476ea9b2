Imports DRADEVIO.bt.psa.v4.Utility.Message.CAppReqSetPackageData
Imports DRADEVIO.OpenAPISDK.BaseLayer


#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Serivce
Imports DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Serivce
Imports DRADEVIO.bt.psa.v4.SdkLibV40.ComSequence
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
Namespace SdkLibV40.ComSequence
#End If
Partial Public MustInherit Class CSdkSequence

  ' --- Class Member Variables --- 

  'Log用

  ' 添付ファイルIDの自動採番用

  '進捗状況保持変数 

#Region "パッケージサンプル"

  ''' <summary>
  ''' パッケージによるグループ短縮書込みサンプル
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks>サンプルとしての実装であり、実際のシーケンスでは使用しない</remarks>
  Public Function WriteGroupAbbrByPackage() As Boolean

    ' An unsupported feature counts as nothing to do, so callers see success rather than failure.
    If isSupportGroupAbbr() = False Then
      Return True
    End If

    Dim execLimitCount As Integer = 0
    Dim executedErrCount As Integer = 0
    Dim timeoutMilliSecond As Integer = 1000
    Dim commandSucceed As Integer = 0
    Dim bCheckComplete As Boolean = True


    Dim pkg As New Utility.Message.CAppReqSetPackageData()
    Dim attachFileName As String = getAttachFileName("tmppkgg0")

    Try

      pkg.OperatorInfo.AuthKey = m_AuthKey
      pkg.LockKey = m_LockKey
      pkg.RequestItem = RequestItemEnum.GroupAbbr
      pkg.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.[On]
      pkg.ReportInfo.Address = m_MyAddress
      pkg.ReportInfo.PortNo = m_CurrentCallbackPort
      pkg.Operation = OperationEnum.Add
      pkg.FileFormat = FileFormatEnum.Csv
      pkg.StartFlag = StartFlagEnum.Off

      ' Every data package takes the next ID from the shared counter.
      m_FileID += 1
      pkg.FileID = m_FileID

      'このリクエストが終了することもあり得るので、添付ファイル作成前にシリアライズ
      Dim request As String = Utility.CXmlSerializeUtility.GetSerializedXml(pkg, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)
      Utility.CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFileName, m_targetDevice.DeviceData.Address.GroupAbbrCollection)

      myLogger.XmlLog("WriteGroupAbbrByPackage_In", request)

      Dim resp As String = m_Req.Request("AppReqSetPackageData", execLimitCount, timeoutMilliSecond, request, attachFileName, bCheckComplete)

      myLogger.XmlLog("WriteGroupAbbrByPackage_Out", resp)

      ' m_Response keeps the raw text of the last response, whether it was an ack or a fault.
      m_Response = resp

      If Utility.CMessageUtility.IsAck(resp, m_MessageNamespace) Then
        log("SetPackageData", True, GetMessageResource("GroupAbbr"))
      Else
        m_Fault = Utility.CMessageUtility.GetFault(resp, m_MessageNamespace)
        GetOpenApiError()

        log("SetPackageData", False, GetMessageResource("GroupAbbr"))
        Return False
      End If
      Return True


    Catch ex As Exception
      Return False


    Finally

      ' Runs on success, rejection and exception alike, so no temporary package file is left in
      ' the data folder.
      If System.IO.File.Exists(attachFileName) = True Then
        System.IO.File.Delete(attachFileName)
      End If

    End Try

  End Function

  Public Function WriteStartByPackage() As Boolean

    If isSupportGroupAbbr() = False Then
      Return True
    End If


    Dim execLimitCount As Integer = 0
    Dim executedErrCount As Integer = 0
    Dim timeoutMilliSecond As Integer = 1000
    Dim commandSucceed As Integer = 0
    Dim bCheckComplete As Boolean = True

    Dim pkg As New Utility.Message.CAppReqSetPackageData()
    Dim attachFileName As String = getAttachFileName("tmppkgs0")

    Try

      pkg.OperatorInfo.AuthKey = m_AuthKey
      pkg.LockKey = m_LockKey
      pkg.RequestItem = RequestItemEnum.GroupAbbr
      pkg.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.[On]
      pkg.ReportInfo.Address = m_MyAddress
      pkg.ReportInfo.PortNo = m_CurrentCallbackPort
      pkg.Operation = OperationEnum.Add
      pkg.FileFormat = FileFormatEnum.Csv
      pkg.StartFlag = StartFlagEnum.[On]
      ' FILEID_LAST (9999) is kept for this start request. The data packages take IDs from the
      ' incrementing m_FileID, which stay distinct from it only while below 9999.
      pkg.FileID = FILEID_LAST

      'このリクエストが終了することもあり得るので、添付ファイル作成前にシリアライズ
      Dim request As String = Utility.CXmlSerializeUtility.GetSerializedXml(pkg, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)
      ' The attached package is built from an empty collection. With StartFlag On, this request
      ' carries the start signal rather than entries.
      Utility.CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFileName, New MFP.Device.Address.CGroupAbbrCollection())

      myLogger.XmlLog("WriteStartByPackage_In", request)

      Dim resp As String = m_Req.Request("AppReqSetPackageData", execLimitCount, timeoutMilliSecond, request, attachFileName, bCheckComplete)

      myLogger.XmlLog("WriteStartByPackage_Out", resp)

      m_Response = resp

      If Utility.CMessageUtility.IsAck(resp, m_MessageNamespace) Then
        log("SetPackageDataStartWrite", True)
      Else
        m_Fault = Utility.CMessageUtility.GetFault(resp, m_MessageNamespace)
        GetOpenApiError()

        log("SetPackageDataStartWrite", False)
        Return False
      End If
      Return True

    Catch ex As Exception
      Return False

    Finally

      If System.IO.File.Exists(attachFileName) = True Then
        System.IO.File.Delete(attachFileName)
      End If

    End Try

  End Function

  ''' <summary>
  ''' パッケージによるプログラムキー書込みサンプル
  ''' </summary>
  ''' <param name="pgList"></param>
  ''' <returns></returns>
  ''' <remarks>サンプルとしての実装であり、実際のシーケンスでは使用しない</remarks>
  Public Function RegistProgramKey(ByVal pgList As MFP.Device.Address.CProgramKeyCollection) As Boolean

    If isSupportProgramKey() = False Then
      Return True
    End If

    Dim bAuto As Boolean = False
    Dim bOverWrite As Boolean = True
    Dim execLimitCount As Integer = 0
    Dim executedErrCount As Integer = 0
    Dim timeoutMilliSecond As Integer = 1000
    Dim commandSucceed As Integer = 0

    Dim pg As MFP.Device.Address.CProgramKey = Nothing
    Try

      For i As Integer = 0 To pgList.Count - 1
        pg = pgList.Item(i)


        executedErrCount += 1

        'アプリリクエストを設定
        Dim msg As String = Utility.CMessageUtility.GetProgramKeyMessage(pg, m_MessageNamespace)

        Dim request As String = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>",
                                              m_AuthKey,
                                              bAuto.ToString().ToLower(),
                                              bOverWrite.ToString().ToLower(),
                                              m_LockKey,
                                              msg)

        myLogger.XmlLog("RegistProgramKey_In", request)

        Dim resp As String = m_Req.Request("AppReqSetProgramKey", execLimitCount, timeoutMilliSecond, request)

        myLogger.XmlLog("RegistProgramKey_Out", resp)

        m_Response = resp

        If Utility.CMessageUtility.IsAck(resp, m_MessageNamespace) Then
          commandSucceed += 1
          log("RegistProgramKey", True, pg.Name)
        Else

          Try
            ' If GetFault throws, m_Fault is not reassigned and may still hold a fault from an
            ' earlier call. The swallowed exception lets the failure be logged and reported.
            m_Fault = Utility.CMessageUtility.GetFault(resp, m_MessageNamespace)
            GetOpenApiError()
          Catch execption As Exception

          End Try

          Dim faultMsg As String = ""
          If m_Fault IsNot Nothing Then
            faultMsg = m_Fault.detail.Result.ErrorDetails
          End If

          log("RegistProgramKey", False, pg.Name)
          ' Stops at the first rejected key. Keys earlier in the list have already been written to
          ' the device.
          Return False
        End If

      Next

      Return True

    Catch ex As Exception
      log("RegistProgramKey", False, "Exception")
      Return False
    Finally
      pg = Nothing
    End Try

  End Function

#End Region

#Region "プログラムキー・グループ短縮書込み"

  ''' <summary>
  '''　プログラムキー登録用のアプリリクエスト送信 　※指定モードのリストのみ
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function WriteProgramKeyForUpdate(ByVal pgList As MFP.Device.Address.CProgramKeyCollection) As Boolean

    If isSupportProgramKey() = False Then
      Return True
    End If

    Dim bAuto As Boolean = False
    Dim bOverWrite As Boolean = True
    Dim execLimitCount As Integer = 0
    Dim executedErrCount As Integer = 0
    Dim timeoutMilliSecond As Integer = 1000
    Dim commandSucceed As Integer = 0
    Dim pg As MFP.Device.Address.CProgramKey = Nothing
    Try

      '-------------------
      ' プログラムキー登録　送信
      '-------------------

      For i As Integer = 0 To pgList.Count - 1
        pg = pgList.Item(i)

        ' Only entries whose EditFlag is None are sent. Entries flagged otherwise are skipped
        ' here.
        If pg.EditFlag = CEnumDefine.EEditFlag.Registered Then

          executedErrCount += 1

          'アプリリクエストを設定
          Dim msg As String = Utility.CMessageUtility.GetProgramKeyMessage(pg, m_MessageNamespace)

          Dim request As String = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>",
                                                m_AuthKey,
                                                bAuto.ToString().ToLower(),
                                                bOverWrite.ToString().ToLower(),
                                                m_LockKey,
                                                msg)

          myLogger.XmlLog("WriteProgramKeyForUpdate_In", request)

          Dim resp As String = m_Req.Request("AppReqSetProgramKey", execLimitCount, timeoutMilliSecond, request)

          myLogger.XmlLog("WriteProgramKeyForUpdate_Out", resp)

          m_Response = resp

          If Utility.CMessageUtility.IsAck(resp, m_MessageNamespace) Then
            commandSucceed += 1
            log("RegistProgramKey", True, pg.Name)
          Else

            Try
              m_Fault = Utility.CMessageUtility.GetFault(resp, m_MessageNamespace)
              GetOpenApiError()
            Catch execption As Exception

            End Try

            Dim faultMsg As String = ""
            If m_Fault IsNot Nothing Then
              faultMsg = m_Fault.detail.Result.ErrorDetails
            End If

            ' A failed key is logged and the loop goes on to the next entry, so this method
            ' returns True even when some keys were rejected.
            log("RegistProgramKey", False, pg.Name)


          End If

        End If
      Next

      Return True

    Catch ex As Exception
      Return False
    Finally
      pg = Nothing
    End Try

  End Function

  Public Function WriteProgramKeyByPackage() As Boolean

    If isSupportProgramKey() = False Then
      Return True
    End If

    Dim execLimitCount As Integer = 0
    Dim executedErrCount As Integer = 0
    Dim timeoutMilliSecond As Integer = 1000
    Dim commandSucceed As Integer = 0
    Dim bCheckComplete As Boolean = True

    Dim pkg As New Utility.Message.CAppReqSetPackageData()
    Dim attachFileName As String = getAttachFileName("tmppkgp0")

    Try

      pkg.OperatorInfo.AuthKey = m_AuthKey
      pkg.LockKey = m_LockKey
      pkg.RequestItem = RequestItemEnum.ProgramKey
      pkg.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.[On]
      pkg.ReportInfo.Address = m_MyAddress
      pkg.ReportInfo.PortNo = m_CurrentCallbackPort
      pkg.Operation = OperationEnum.Add
      pkg.FileFormat = FileFormatEnum.Csv
      pkg.StartFlag = StartFlagEnum.Off

      m_FileID += 1
      pkg.FileID = m_FileID

      'このリクエストが終了することもあり得るので、添付ファイル作成前にシリアライズ
      Dim request As String = Utility.CXmlSerializeUtility.GetSerializedXml(pkg, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)
      Utility.CMessageUtility.MakeProgramPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFileName, m_targetDevice.DeviceData.Address.ProgramKeyCollection)

      myLogger.XmlLog("WriteProgramKeyByPackage_In", request)

      Dim resp As String = m_Req.Request("AppReqSetPackageData", execLimitCount, timeoutMilliSecond, request, attachFileName, bCheckComplete)

      myLogger.XmlLog("WriteProgramKeyByPackage_Out", resp)

      m_Response = resp

      If Utility.CMessageUtility.IsAck(resp, m_MessageNamespace) Then
        log("SetPackageData", True, GetMessageResource("ProgramKey"))
      Else
        m_Fault = Utility.CMessageUtility.GetFault(resp, m_MessageNamespace)
        GetOpenApiError()

        log("SetPackageData", False, GetMessageResource("ProgramKey"))
        Return False
      End If
      Return True


    Catch ex As Exception
      Return False


    Finally

      If System.IO.File.Exists(attachFileName) = True Then
        System.IO.File.Delete(attachFileName)
      End If

    End Try

  End Function

#End Region


#Region "ファクス転送・TSI登録"

  ''' <summary>
  ''' ユーザーボックスリストを取得し、ModelのDeviceBox情報を設定する
  ''' </summary>
  ''' <returns>Boolean</returns>
  ''' <remarks></remarks>
  Public Function GetUserBoxList() As Boolean

    If isSupportBox() = False Then
      Return True
    End If

    Dim execLimitCount As Integer = 0
    Dim timeoutMilliSecond As Integer = 1000
    Dim searchMax As Integer = 100
    Try

      '初期化
      m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Clear()

      Dim res As Integer
      Dim i As Integer
      ' Pages of 100 start at offsets 1, 101, ... 901, so at most 1000 boxes are read. When the
      ' last page holds exactly 100, one more request is sent and returns fewer.
      For i = 1 To 10

        ' --- アプリリクエスト「ユーザーボックスリスト要求」を作成 --- 
        Dim request As String = String.Format("<AppReqGetUserBoxList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BoxListCondition><SearchKey>None</SearchKey><WellUse>false</WellUse><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>AllAttribute</Attribute></BoxAttribute><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></BoxListCondition></AppReqGetUserBoxList>",
                                        m_AuthKey,
                                        ((i - 1) * searchMax + 1),
                                        searchMax
                                        )

        myLogger.XmlLog("GetUserBoxList_In", request)

        Dim resp As String = m_Req.Request("AppReqGetUserBoxList", execLimitCount, timeoutMilliSecond, request)

        myLogger.XmlLog("GetUserBoxList_Out", resp)

        m_Response = resp

        ' --- レスポンスで正常応答を返してきた時の処理 --- 
        If Utility.CMessageUtility.IsAck(resp, m_MessageNamespace) Then
          ' --- 応答メッセージから装置情報を復元し、Modelに設定 --- 
          res = Utility.CMessageUtility.SetBoxList(resp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

          '件数が最大数を割っていたら、終了
          If res < searchMax Then
            Exit For
          End If


        Else
          ' --- エラーメッセージからFault情報を復元し、シーケンスに設定 --- 
          m_Fault = Utility.CMessageUtility.GetFault(resp, m_MessageNamespace)
          ' --- Faultの情報をModelに設定 --- 
          GetOpenApiError()


          log("GetUserBoxList", False)

          Return False
        End If
      Next
      log("GetUserBoxList", True)

      Return True

    Catch ex As Exception
      log("GetUserBoxList", False)
      Return False
    End Try

  End Function

  Public Function CreatePublicBoxForAbbr(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean

    If isSupportAbbr() = False Then
      Return True
    End If

    If isSupportBox() = False Then
      Return True
    End If

    Dim execLimitCount As Integer = 0
    Dim timeoutMilliSecond As Integer = 1000
    Dim bCreate As Boolean = True
    Dim bBox As Boolean = False
    Try

      ' Reset here so that, through ByRef, the caller gets the count created by this call,
      ' including when it returns False.
      executedCount = 0


      'この関数実行前に真のユーザーボックスがある場合には、そのID等を添付ファイル内の数字列と置き換え済みであること
      'この関数実行後にBoxIDが記述されているユーザボックスが存在する。
      'TSIデータ取得のシーケンスでBoxID指定のユーザボックスは、Abbr内の数字列をBoxIDで置き換えてから設定に反映している。

      '自局 短縮宛先データのユーザボックスをすべてさがす。
      Dim abbr As MFP.Device.Address.CAbbr
      For i As Integer = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1
        abbr = m_targetDevice.DeviceData.Address.AbbrCollection.Item(i)
        'ユーザーボックス指定がないければ次へ
        If abbr.EditFlag <> CEnumDefine.EEditFlag.Appended OrElse (Not abbr.IsSendModeTypeBox()) Then
          Continue For
        End If

        '進捗
        m_ProgressValue += dProgressValue
        RaiseProgressEvent(m_ProgressValue)

        Dim request As String = String.Format(CMessageDefine.CMessage_AppReqCreateUserBox3,
                                              m_AuthKey,
                                              m_LockKey,
                                              Utility.CMessageUtility.ToSafeHtml(abbr.SendConfiguration.AddressInfo.BoxMode.Name),
                                              CDefinitionMessage.CDefinitionForBox.CreatePublicBoxDescription
                                              )

        myLogger.XmlLog("CreatePublicBoxForAbbr_In", request)

        Dim resp As String = m_Req.Request("AppReqCreateUserBox", execLimitCount, timeoutMilliSecond, request)

        myLogger.XmlLog("CreatePublicBoxForAbbr_Out", resp)

        'レスポンス内容をチェック
        m_Response = resp

        If Utility.CMessageUtility.IsAck(resp, m_MessageNamespace) Then
          executedCount += 1
          '生成されたBoxIDを短縮宛先に設定
          Dim sBoxID As String = Utility.CMessageUtility.ExtractBoxID(resp, m_MessageNamespace)
          ' The BoxID returned by the device is written back into the entry, so later steps see
          ' the created box.
          abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = sBoxID
          log("CreatePublicBox", True, abbr.SendConfiguration.AddressInfo.BoxMode.Name)
        Else

          Try
            m_Fault = Utility.CMessageUtility.GetFault(resp, m_MessageNamespace)
            GetOpenApiError()
          Catch execption As Exception

          End Try

          Dim faultMsg As String = ""
          If m_Fault IsNot Nothing Then
            faultMsg = m_Fault.detail.Result.ErrorDetails
          End If

          log("CreatePublicBox", False, abbr.SendConfiguration.AddressInfo.BoxMode.Name)

          ' Stops at the first failure. executedCount then holds the number of boxes already
          ' created, and their BoxIDs are already set on their entries.
          Return False
        End If

        '20件ごとにスリープを入れる
        If i Mod 20 = 0 Then
          System.Threading.Thread.Sleep(500)
        End If
      Next

      Return True

    Catch ex As Exception
      log("CreatePublicBox", False, "Exception")
      Return False
    End Try

  End Function

  ''' <summary>
  ''' 短縮宛先設定のTSI、ファクス転送設定を短縮宛先にラベリングする
  ''' </summary>
  ''' <returns>Boolean</returns>
  ''' <remarks></remarks>
  Public Function UpdateAbbrTsiForwardLinkInfo() As Boolean

    Try

      '登録予定なものをチェックする

      '1. TSIが登録された短縮宛先にチェックをつける
      Dim tsi As MFP.Device.AdminSetting.Permanent.CTsi = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi


      '2. ファクス転送機能が登録された短縮宛先にチェックをつける
      Dim forwarding As MFP.Device.AdminSetting.Permanent.Parameter.CForwarding = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Forwarding


      '主に短縮宛先の更新目的だけど、起こっている動作的にこのメソッドにした
      Dim abbr As MFP.Device.Address.CAbbr
      ' This walks DeviceDataB02.Address, not the DeviceData.Address collection used for box
      ' creation. Flags are only ever set to True here, so a flag set earlier is never cleared.
      For Each abbr In m_targetDevice.DeviceDataB02.Address.AbbrCollection

        '修正された短縮宛先に対してチェックをつける
        If abbr.EditFlag = CEnumDefine.EEditFlag.Modified Then
          If tsi.IsLinkedToAbbr(abbr.AbbrNo) Then
            abbr.IsLinkedToTsi = True
          End If
          If forwarding.IsLinkedToAbbr(abbr.AbbrNo) Then
            abbr.IsLinkedToForward = True
          End If
        End If

      Next


      Return True

    Catch ex As Exception
      Return False
    End Try

  End Function

#End Region


  ''' <summary>
  ''' Returns True only when all four hold: simple authentication is in privileged mode, track mode
  ''' is without user authentication, the device supports auth-device settings, and printer job
  ''' store mode is on.
  ''' </summary>
  Protected Function IsConflictPrinterJobModeAndTrackMode() As Boolean

    If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuth Then
      Return False
    End If

    If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication = True Then
      Return False
    End If

    If isSupportAuthDevice() = False Then
      Return False
    End If

    Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode

  End Function

  Private Function getAttachFileName(ByVal coreName As String) As String
    ' The name combines the data folder, core name, host address with dots turned into
    ' underscores, and a random number. For example, core "tmppkgg0" with host "a.b.c" gives
    ' "tmppkgg0_a_b_c_<n>.txt".
    Return String.Format(m_DataFolder & "\{0}_{1}_{2}.txt", coreName, m_DeviceManagementInfo.HostAddress.Replace(".", "_"), m_rnd.Next())
  End Function

#Region "オープン、クローズ"

  ''' <summary>
  ''' 新規接続　アプリケーションリクエストを作成して実行する
  ''' </summary>
  ''' <param name="_DeviceManagementInfo"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Protected Function Connect(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

    ' The version is fetched before the request object is initialised. m_LastErrorApi names
    ' whichever step failed.
    If GetOpenApiVersionByHttp() = False Then
      m_LastErrorApi = "GetOpenApiVersionByHttp"
      Return False
    End If

    If InitAppReq() = False Then
      m_LastErrorApi = "InitAppReq"
      Return False
    End If

    ' The port goes into SslPort or Port depending on m_Ssl, and SSLOn is set to match.
    If m_Ssl Then
      m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
      m_DeviceManagementInfo.OpenApiInfo.SslPort = m_Port
    Else
      m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
      m_DeviceManagementInfo.OpenApiInfo.Port = m_Port
    End If

    ' --- アプリリクエスト「新規接続」を作成 --- 
    Dim requestFormat As String = "<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>"
    Dim request As String = String.Format(requestFormat,
                                          System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password),
                                          60)
    Dim execLimitCount As Integer = 0
    Dim timeoutMilliSecond As Integer = 0

    Try
      'ログにはパスワードを出力しない
      myLogger.XmlLog("Connect_In", String.Format(requestFormat, "********", 60))

      'Connectの場合は過去のAuthKeyを使わないため、ここでAuthkey情報を確実なものとする
      m_AuthKey = ""

      Dim resp As String = m_Req.Request("AppReqConfirmConnect", execLimitCount, timeoutMilliSecond, request)

      m_Response = resp

      myLogger.XmlLog("Connect_Out", m_Response)


      ' --- レスポンスで正常応答を返してきた時の処理 --- 
      If Utility.CMessageUtility.IsAck(resp, m_MessageNamespace) Then
      Else
        ' --- エラーメッセージからFault情報を復元し、シーケンスに設定 --- 
        m_Fault = Utility.CMessageUtility.GetFault(resp, m_MessageNamespace)
        ' --- Faultの情報をModelに設定 --- 
        GetOpenApiError()

        Return False
      End If
      Return True

    Catch e As Exception
      Return False
    End Try


  End Function

  ''' <summary>
  ''' 切断　アプリケーション・リクエスト切断を作成して実行する
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Protected Function DisConnect() As Boolean

    ' --- アプリリクエスト作成（切断リクエスト） --- 
    Dim request As String = String.Format("<AppReqDisconnect><OperatorInfo><AuthKey>{0}</AuthKey><UserType>Admin</UserType><Password>{1}</Password></OperatorInfo></AppReqDisconnect>",
                                          m_AuthKey,
                                          System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password))
    Dim execLimitCount As Integer = 0
    Dim timeoutMilliSecond As Integer = 0

    Try
      'Connectの場合は過去のAuthKeyを使わない
      m_AuthKey = ""
      Dim resp As String = m_Req.Request("AppReqDisconnect", execLimitCount, timeoutMilliSecond, request)

      m_Response = resp

      ' --- レスポンスで正常応答を返してきた時の処理 --- 
      If Utility.CMessageUtility.IsAck(resp, m_MessageNamespace) Then
      Else
        ' --- エラーメッセージからFault情報を復元し、シーケンスに設定 --- 
        m_Fault = Utility.CMessageUtility.GetFault(resp, m_MessageNamespace)
        ' --- Faultの情報をModelに設定 --- 
        GetOpenApiError()
        Return False
      End If
      Return True

    Catch e As Exception
      Return False
    End Try

  End Function
#End Region
End Class
End Namespace
