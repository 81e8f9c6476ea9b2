' Two test sequences built on CSdkSequence, run against one device through the OpenApiSDKv3 calls
' that the base class exposes. Test1.Execute connects and logs in, reads the user and track
' counters, then reads group and program keys. It renames the first program key and registers the
' collection again. Under a device lock it then rewrites the permission and fax settings.
' TestExecute.Execute connects, reads the program keys and writes each one back through
' RegistProgramKey2. Both classes put everything they read into the shared m_targetDevice. Their
' readers fetch records in pages of 100 by offset, and the finally block always disconnects.
Imports DRADEVIO.bt.psa.v2.SdkLibV23.ComSequence
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Converter.CAddressConverter

Namespace Test
  ''' <summary>
  ''' A fixed write sequence: each read fills DeviceDataB02 on m_targetDevice, and each write copies
  ''' the edited part into DeviceData or hands over the collection. Every step that returns False
  ''' ends Execute early, so later steps run only if all earlier ones succeeded.
  ''' </summary>
  Public Class Test1
    Inherits CSdkSequence

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_LogFolder"></param>
    ''' <param name="_DataFolder"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
      MyBase.New(_LogFolder, _DataFolder)

      ' A fresh CDevice per instance; all Get calls in this class write into it and all Set/Regist
      ' calls read from it.
      m_targetDevice = New DataObjectV23.CDevice

    End Sub

    ''' <summary>
    ''' 実行
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">接続情報</param>
    ''' <remarks></remarks>
    Public Sub Execute(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)

      ' Any exception or early Exit Sub still reaches the Finally block, so the device lock is
      ' released and the connection closed on every path.
      Try
        ' デバイス接続
        If Me.Connect(_DeviceManagementInfo) Then
          ' The connection info is stored only after Connect succeeds, and Login and later calls
          ' use this stored copy rather than the argument.
          m_DeviceManagementInfo = _DeviceManagementInfo.Copy
        Else
          ' On a failed connect, the SDK error is fetched before leaving, so callers can read it
          ' from the inherited error properties.
          Me.GetLastOpenApiError()
          Exit Sub
        End If

        ' ログイン
        If Me.Login(m_DeviceManagementInfo) = False Then
          Exit Sub
        End If

        ''' ユーザーカウンター情報を取得
        Me.GetUserCounter()

        ''' トラックカウンター情報を取得
        Me.GetTrackCounter()

        '以下 グループを修正
        m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue = "100"
        ' グループ名一覧取得
        GetGroupAbbrAll()
        ' 短縮一覧取得
        m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue = "400"
        ' Relies on ProgramKeyConfiguration.MaxValue set just above, which GetProgramKeyAll2
        ' converts to the limit given to SetToProgramListFromSdk.
        GetProgramKeyAll2()

        ' 短縮を修正
        If m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count > 0 Then
          ' Only the first key is changed: its name becomes "1234" and it is flagged EDIT. An
          ' empty collection leaves every key untouched.
          Dim CurrentKey = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection(0)
          CurrentKey.Name = "1234"
          CurrentKey.EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.EDIT
        End If
        'フルに渡す場合(const_KEY_NOT_FACTORY_RESETがない状態）
        m_targetDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
        ' The whole collection is passed, not only the edited key. The Boolean result is ignored,
        ' so a failed registration does not stop the sequence.
        Me.RegistProgramKey(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection)

        ' デバイスロック操作モード開始
        If Me.EnterDeviceLock() = False Then
          ' Permission and fax settings are changed only while in device-lock mode; if entering
          ' fails, the sequence ends here.
          Exit Sub
        End If

        ' パーミッション情報を取得
        If Me.GetAuthPermanentSetting() = False Then
          Exit Sub
        End If
        ' パーミッション情報を設定
        m_targetDevice.DeviceData.Authentication.AuthSetting = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Copy
        ' The flag is held as a string, so it is set to the text "True" rather than a Boolean.
        m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ListOn = "True"
        If Me.SetAuthPermanentSetting(m_targetDevice) = False Then
          Exit Sub
        End If

        ' 電話FAX設定を取得
        If GetFaxSetting() = False Then
          Exit Sub
        End If
        ' 電話FAX設定を設定
        m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Copy
        ' Same pattern as the permission step: copy the fax settings read from the device, change
        ' one field, then write.
        m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.CircuitParameter.OuterTelephone.CallTime = "1"
        If Me.WriteFaxSetting() = False Then
          Exit Sub
        End If

      Catch ex As Exception
        ' 例外の場合は、そのまま抜ける
      Finally
        ' Runs on every exit path, including those that leave before EnterDeviceLock was reached.
        Me.ExitDeviceLock()
        ' デバイス切断
        Me.DisConnect()
      End Try

    End Sub


    ''' <summary>
    ''' ユーザーボックスを取得
    ''' Listで取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetUserBoxList2() As Boolean

      Dim SDKret As Integer
      Dim bret As Boolean
      Dim sdkerr As Integer
      Dim input As OpenApiSDKv3.Outer.Struct.cGetUserBoxListIPData
      Dim output As OpenApiSDKv3.Outer.Struct.cGetUserBoxListOPData = New OpenApiSDKv3.Outer.Struct.cGetUserBoxListOPData

      ' 取得可能な最大件数
      Dim estimatedArraySize = 100

      ' Search with no key, restricted to user-attribute, fixed-category boxes of any type.
      ' IndexRange stays at 1..1, and paging is done through OffsetRange.
      input = New OpenApiSDKv3.Outer.Struct.cGetUserBoxListIPData
      input.SearchKey.SearchKey = OpenApiSDKv3.Outer.Struct.eComSearchKey.SEARCHKEY_NON
      input.SearchKey.BoxAttribute.Attribute = OpenApiSDKv3.Outer.Struct.eComBoxAttribute.BOX_ATTRIBUTE_USER
      input.SearchKey.BoxAttribute.Category = OpenApiSDKv3.Outer.Struct.eComBoxCategory.BOX_CATEGORY_FIXED
      input.SearchKey.BoxAttribute.Type = OpenApiSDKv3.Outer.Struct.eComBoxType.BOX_TYPE_NON
      input.WellUse = False
      input.Range.Type = OpenApiSDKv3.Outer.Struct.eComObtainType.OBTAIN_TYPE_INDEX
      input.Range.IndexRange.Start = 1
      input.Range.IndexRange.End = 1

      bret = True
      Dim arr As New ArrayList

      ' At most 101 pages of 100 records, so up to 10,100 boxes; the loop normally ends earlier on
      ' a short page or an error.
      For i As Integer = 0 To 100 'ありえない数字を定義

        output = New OpenApiSDKv3.Outer.Struct.cGetUserBoxListOPData
        ' Offsets start at 1 and step by the page size: i=0 gives Start 1, i=1 gives Start 101,
        ' i=2 gives Start 201, each with Length 100.
        input.Range.OffsetRange.Start = estimatedArraySize * i + 1
        input.Range.OffsetRange.Length = estimatedArraySize

        myLogger.XmlLog("GetUserBoxList_In", CSdkSequence.XmlSerializeToString(input))
        ' m_sdk is cast to the concrete OpenApiSDKv3 type to reach Get_UserBox_List; success is
        ' judged by sdkerr, not by the returned SDKret.
        SDKret = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_UserBox_List(input, output, sdkerr)
        myLogger.XmlLog("GetUserBoxList_Out", CSdkSequence.XmlSerializeToString(output))
        If sdkerr = OpenApiSDKv3.Outer.sdkErrorStatus.SDK_ERR_OK Then
          ' Copies ArraySize entries, while the stop test below uses the array's Length. A page of
          ' 100 entries triggers another request, and the next page's shorter array ends the loop.
          For i2 As Integer = 0 To output.UserBoxList.ArraySize - 1
            arr.Add(output.UserBoxList.UserBoxInf(i2))
          Next
          If output.UserBoxList.UserBoxInf.Length < estimatedArraySize Then
            'これ以上はない
            Exit For
          End If
        Else
          ' Keeps the SDK error for callers and abandons all pages collected so far, since a False
          ' result skips the conversion below.
          LastSdkError = sdkerr
          bret = False
          Exit For
        End If

      Next

      If bret = False Then
        log("GetUserBoxList", False)
        Return False
      End If
      log("GetUserBoxList", True)

      ' Only after every page succeeded is the collected list converted into the device's user-box
      ' list.
      SetToUserBoxListFromSdk(arr, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

      Return True

    End Function
    ''' <summary>
    ''' Collects two kinds of keys into one list with the same paged request: program keys first,
    ''' then group keys. They are converted together at the end. The caller must set
    ''' ProgramKeyConfiguration.MaxValue beforehand, because it is parsed into the limit for the
    ''' conversion.
    ''' </summary>
    Protected Function GetProgramKeyAll2() As Boolean

      Dim sdkerr As Integer
      Dim bret As Boolean
      Dim input As OpenApiSDKv3.Outer.Struct.cGetProgramKeyIPData_KM
      Dim output As OpenApiSDKv3.Outer.Struct.cGetProgramKeyOPData_KM
      Dim SDKRet As Integer
      Dim arr As ArrayList
      ' 取得可能な最大件数
      Dim estimatedArraySize As Integer

      output = New OpenApiSDKv3.Outer.Struct.cGetProgramKeyOPData_KM
      estimatedArraySize = 100
      input = New OpenApiSDKv3.Outer.Struct.cGetProgramKeyIPData_KM
      ' Asks for backup data protected by BACKUP_PASSWORD, so the keys can be written back later
      ' together with their passwords.
      input.BackUp = True
      ' 短縮のバックアップパスワード
      input.BackUpPassword = BACKUP_PASSWORD
      input.GetKeyType = OpenApiSDKv3.Outer.Struct.eComProgramKeyType.CO_PRGKEY_TYPE_INDEX
      input.Range.Type = OpenApiSDKv3.Outer.Struct.eComObtainType.OBTAIN_TYPE_INDEX
      input.Range.IndexRange.Start = 1
      input.Range.IndexRange.End = 1
      input.Range.SpecifiedNo = 1

      bret = True
      arr = New ArrayList

      ' The same input object serves both passes; only SendGroup and the offsets change between
      ' them.
      input.SendGroup = OpenApiSDKv3.Outer.Struct.eComSendGroup.SEND_GROUP_PROGRAM_KEY
      For i As Integer = 0 To 100 'ありえない数字を定義

        output = New OpenApiSDKv3.Outer.Struct.cGetProgramKeyOPData_KM
        input.Range.OffsetRange.Start = estimatedArraySize * i + 1
        input.Range.OffsetRange.Length = estimatedArraySize

        myLogger.XmlLog("GetProgramKeyKM_In", CSdkSequence.XmlSerializeToString(input))
        SDKRet = m_sdk.Get_ProgramKey_KM(input, output, sdkerr)
        myLogger.XmlLog("GetProgramKeyKM_Out", CSdkSequence.XmlSerializeToString(output))
        If sdkerr = OpenApiSDKv3.Outer.sdkErrorStatus.SDK_ERR_OK Then
          For i2 As Integer = 0 To output.KeyList.ArraySize - 1
            arr.Add(output.KeyList.ProgramKey(i2))
          Next
          If output.KeyList.ProgramKey.Length < estimatedArraySize Then
            Exit For
          End If
        Else
          LastSdkError = sdkerr
          bret = False
          Exit For
        End If
      Next


      ' The second pass runs even if the first failed. bret is never reset to True, so any failure
      ' in either pass makes the method return False. LastSdkError holds whichever error came
      ' last. This pass writes no XML log.
      input.SendGroup = OpenApiSDKv3.Outer.Struct.eComSendGroup.SEND_GROUP_GROUP_KEY
      For i As Integer = 0 To 100 'ありえない数字を定義

        output = New OpenApiSDKv3.Outer.Struct.cGetProgramKeyOPData_KM
        input.Range.OffsetRange.Start = estimatedArraySize * i + 1
        input.Range.OffsetRange.Length = estimatedArraySize

        SDKRet = m_sdk.Get_ProgramKey_KM(input, output, sdkerr)
        If sdkerr = OpenApiSDKv3.Outer.sdkErrorStatus.SDK_ERR_OK Then
          For i2 As Integer = 0 To output.KeyList.ArraySize - 1
            arr.Add(output.KeyList.ProgramKey(i2))
          Next
          If output.KeyList.ProgramKey.Length < estimatedArraySize Then
            Exit For
          End If
        Else
          LastSdkError = sdkerr
          bret = False
          Exit For
        End If
      Next

      If bret = False Then
        log("Get_ProgramKey", False)
        Return False
      End If
      log("Get_ProgramKey", True)

      ' MaxValue is parsed as an integer, e.g. "400" gives 400, and SetToProgramListFromSdk
      ' receives it as the limit for filling ProgramKeyCollection from the combined list.
      SetToProgramListFromSdk(arr, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Convert.ToInt32(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue))

      Return True

    End Function


  End Class

  ''' <summary>
  ''' A shorter sequence that only connects, logs in and rewrites the program keys. It takes no
  ''' device lock, so its Finally block only disconnects.
  ''' </summary>
  Public Class TestExecute
    Inherits CSdkSequence

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_LogFolder"></param>
    ''' <param name="_DataFolder"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
      MyBase.New(_LogFolder, _DataFolder)

      m_targetDevice = New DataObjectV23.CDevice

    End Sub

    ''' <summary>
    ''' 実行
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">接続情報</param>
    ''' <remarks></remarks>
    Public Sub Execute(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)

      ' Same connect and login handling as Test1.Execute; any exception is swallowed and the
      ' connection is always closed.
      Try
        ' デバイス接続
        If Me.Connect(_DeviceManagementInfo) Then
          m_DeviceManagementInfo = _DeviceManagementInfo.Copy
        Else
          Me.GetLastOpenApiError()
          Exit Sub
        End If

        ' ログイン
        If Me.Login(m_DeviceManagementInfo) = False Then
          Exit Sub
        End If

        ' Reading must succeed in full, or nothing is written back.
        If GetProgramKeyAll2() = False Then
          Exit Sub
        End If

        ' Passes a copy of the collection, so the conversion in RegistProgramKey2 works on it
        ' rather than on the collection held by m_targetDevice. Its result is discarded.
        Call RegistProgramKey2(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Copy)


      Catch ex As Exception
        ' 例外の場合は、そのまま抜ける
      Finally
        ' デバイス切断
        Me.DisConnect()
      End Try

    End Sub


    ''' <summary>
    ''' ユーザーボックスを取得
    ''' Listで取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetUserBoxList2() As Boolean

      Dim SDKret As Integer
      Dim bret As Boolean
      Dim sdkerr As Integer
      Dim input As OpenApiSDKv3.Outer.Struct.cGetUserBoxListIPData
      Dim output As OpenApiSDKv3.Outer.Struct.cGetUserBoxListOPData = New OpenApiSDKv3.Outer.Struct.cGetUserBoxListOPData

      ' 取得可能な最大件数
      Dim estimatedArraySize = 100

      input = New OpenApiSDKv3.Outer.Struct.cGetUserBoxListIPData
      input.SearchKey.SearchKey = OpenApiSDKv3.Outer.Struct.eComSearchKey.SEARCHKEY_NON
      input.SearchKey.BoxAttribute.Attribute = OpenApiSDKv3.Outer.Struct.eComBoxAttribute.BOX_ATTRIBUTE_USER
      input.SearchKey.BoxAttribute.Category = OpenApiSDKv3.Outer.Struct.eComBoxCategory.BOX_CATEGORY_FIXED
      input.SearchKey.BoxAttribute.Type = OpenApiSDKv3.Outer.Struct.eComBoxType.BOX_TYPE_NON
      input.WellUse = False
      input.Range.Type = OpenApiSDKv3.Outer.Struct.eComObtainType.OBTAIN_TYPE_INDEX
      input.Range.IndexRange.Start = 1
      input.Range.IndexRange.End = 1

      bret = True
      Dim arr As New ArrayList

      ' Same paging as Test1: up to 101 requests, offsets 1, 101, 201 and so on, ending on a short
      ' page or the first SDK error.
      For i As Integer = 0 To 100 'ありえない数字を定義

        output = New OpenApiSDKv3.Outer.Struct.cGetUserBoxListOPData
        input.Range.OffsetRange.Start = estimatedArraySize * i + 1
        input.Range.OffsetRange.Length = estimatedArraySize

        myLogger.XmlLog("GetUserBoxList_In", CSdkSequence.XmlSerializeToString(input))
        SDKret = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_UserBox_List(input, output, sdkerr)
        myLogger.XmlLog("GetUserBoxList_Out", CSdkSequence.XmlSerializeToString(output))
        If sdkerr = OpenApiSDKv3.Outer.sdkErrorStatus.SDK_ERR_OK Then
          For i2 As Integer = 0 To output.UserBoxList.ArraySize - 1
            arr.Add(output.UserBoxList.UserBoxInf(i2))
          Next
          If output.UserBoxList.UserBoxInf.Length < estimatedArraySize Then
            'これ以上はない
            Exit For
          End If
        Else
          LastSdkError = sdkerr
          bret = False
          Exit For
        End If

      Next

      If bret = False Then
        log("GetUserBoxList", False)
        Return False
      End If
      log("GetUserBoxList", True)

      SetToUserBoxListFromSdk(arr, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

      Return True

    End Function


    ''' <summary>
    ''' Same two-pass read as in Test1, except that MaxValue is set here after reading. Callers
    ''' therefore need not prepare it, and any value they set is overwritten with "400".
    ''' </summary>
    Protected Function GetProgramKeyAll2() As Boolean

      Dim sdkerr As Integer
      Dim bret As Boolean
      Dim input As OpenApiSDKv3.Outer.Struct.cGetProgramKeyIPData_KM
      Dim output As OpenApiSDKv3.Outer.Struct.cGetProgramKeyOPData_KM
      Dim SDKRet As Integer
      Dim arr As ArrayList
      ' 取得可能な最大件数
      Dim estimatedArraySize As Integer

      output = New OpenApiSDKv3.Outer.Struct.cGetProgramKeyOPData_KM
      estimatedArraySize = 100
      input = New OpenApiSDKv3.Outer.Struct.cGetProgramKeyIPData_KM
      input.BackUp = True
      ' 短縮のバックアップパスワード
      input.BackUpPassword = BACKUP_PASSWORD
      input.GetKeyType = OpenApiSDKv3.Outer.Struct.eComProgramKeyType.CO_PRGKEY_TYPE_INDEX
      input.Range.Type = OpenApiSDKv3.Outer.Struct.eComObtainType.OBTAIN_TYPE_INDEX
      input.Range.IndexRange.Start = 1
      input.Range.IndexRange.End = 1
      input.Range.SpecifiedNo = 1

      bret = True
      arr = New ArrayList

      input.SendGroup = OpenApiSDKv3.Outer.Struct.eComSendGroup.SEND_GROUP_PROGRAM_KEY
      For i As Integer = 0 To 100 'ありえない数字を定義

        output = New OpenApiSDKv3.Outer.Struct.cGetProgramKeyOPData_KM
        input.Range.OffsetRange.Start = estimatedArraySize * i + 1
        input.Range.OffsetRange.Length = estimatedArraySize

        myLogger.XmlLog("GetProgramKeyKM_In", CSdkSequence.XmlSerializeToString(input))
        SDKRet = m_sdk.Get_ProgramKey_KM(input, output, sdkerr)
        myLogger.XmlLog("GetProgramKeyKM_Out", CSdkSequence.XmlSerializeToString(output))
        If sdkerr = OpenApiSDKv3.Outer.sdkErrorStatus.SDK_ERR_OK Then
          For i2 As Integer = 0 To output.KeyList.ArraySize - 1
            arr.Add(output.KeyList.ProgramKey(i2))
          Next
          If output.KeyList.ProgramKey.Length < estimatedArraySize Then
            Exit For
          End If
        Else
          LastSdkError = sdkerr
          bret = False
          Exit For
        End If
      Next


      ' Group keys are appended to the program keys already collected. A first-pass failure still
      ' lets this pass run, but the result stays False.
      input.SendGroup = OpenApiSDKv3.Outer.Struct.eComSendGroup.SEND_GROUP_GROUP_KEY
      For i As Integer = 0 To 100 'ありえない数字を定義

        output = New OpenApiSDKv3.Outer.Struct.cGetProgramKeyOPData_KM
        input.Range.OffsetRange.Start = estimatedArraySize * i + 1
        input.Range.OffsetRange.Length = estimatedArraySize

        SDKRet = m_sdk.Get_ProgramKey_KM(input, output, sdkerr)
        If sdkerr = OpenApiSDKv3.Outer.sdkErrorStatus.SDK_ERR_OK Then
          For i2 As Integer = 0 To output.KeyList.ArraySize - 1
            arr.Add(output.KeyList.ProgramKey(i2))
          Next
          If output.KeyList.ProgramKey.Length < estimatedArraySize Then
            Exit For
          End If
        Else
          LastSdkError = sdkerr
          bret = False
          Exit For
        End If
      Next

      If bret = False Then
        log("Get_ProgramKey", False)
        Return False
      End If
      log("Get_ProgramKey", True)

      m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue = "400"

      ' "400" is parsed as 400 and passed as the limit for filling ProgramKeyCollection.
      SetToProgramListFromSdk(arr, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Convert.ToInt32(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue))

      Return True

    End Function

    ''' <summary>
    ''' Convertの関数を事項
    ''' </summary>
    ''' <param name="_ProgramKeyList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function RegistProgramKey2(ByVal _ProgramKeyList As DataObjectV23.Device.Address.CProgramKeyCollection) As Boolean

      ' Registers keys one at a time and stops at the first failure. Keys registered before that
      ' failure stay written, and an empty list returns True without any SDK call.
      Dim bret As Boolean
      Dim SDKret As Integer
      Dim sdkerr As Integer
      Dim output As OpenApiSDKv3.Outer.Struct.cRegistProgramKeyOPData = New OpenApiSDKv3.Outer.Struct.cRegistProgramKeyOPData
      Dim input As OpenApiSDKv3.Outer.Struct.cRegistProgramKeyIPData

      ' 戻り値
      bret = True

      ' SDKコール
      input = New OpenApiSDKv3.Outer.Struct.cRegistProgramKeyIPData
      ' Automatic numbering is off and overwriting is on, so each key is written to the number it
      ' carries and replaces whatever the device holds there.
      input.CreateCondition.Auto = False
      input.CreateCondition.OverWrite = True
      input.KeyType = OpenApiSDKv3.Outer.Struct.eComProgramKeyType.CO_PRGKEY_TYPE_INDEX ' 指定番号モードで登録するために必要
      input.ProgramKey = New OpenApiSDKv3.Outer.Struct.cProgramKey
      input.RegistPassword = True    ' パスワードも一緒に登録する

      ' 登録
      For i As Integer = 0 To _ProgramKeyList.Count - 1

        ' The input object and its ProgramKey are reused for every key, so each iteration must
        ' overwrite all of their fields through SetToProgramKeyToSdk.
        output = New OpenApiSDKv3.Outer.Struct.cRegistProgramKeyOPData

        ' データ変換
        SetToProgramKeyToSdk(_ProgramKeyList.Item(i), input.ProgramKey)

        ' Only the key part of the request is logged, not the registration conditions around it.
        myLogger.XmlLog("RegistProgramKey_In", CSdkSequence.XmlSerializeToString(input.ProgramKey))

        SDKret = CType(m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Regist_ProgramKey(input, output, sdkerr)

        myLogger.XmlLog("RegistProgramKey_Out", CSdkSequence.XmlSerializeToString(output))

        ' Success is judged by sdkerr alone; SDKret is not checked.
        If sdkerr <> OpenApiSDKv3.Outer.sdkErrorStatus.SDK_ERR_OK Then

          LastSdkError = sdkerr
          ' エラー発生
          bret = False
          log("RegistProgramKey", False, _ProgramKeyList.Item(i).Name)
          ' Stops after logging the failing key's name, so later keys in the list are not
          ' attempted.
          Exit For

        End If

        log("RegistProgramKey", True, _ProgramKeyList.Item(i).Name)

      Next

      ' True only if every key in the list was registered without an SDK error.
      Return bret

    End Function

  End Class

End Namespace
