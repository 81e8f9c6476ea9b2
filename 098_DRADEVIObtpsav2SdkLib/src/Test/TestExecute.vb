' Runs a shorter test pass: connect, log in, read all public program keys and register them back
' on the device. GetProgramKeyAll2 stores the keys in DeviceDataB02.Address.ProgramKeyCollection.
' RegistProgramKey2 receives a copy of that collection and writes each entry with overwrite on. No
' device lock is taken, and the Finally block always disconnects. GetUserBoxList2 reads user boxes
' in the same paged way into DeviceBox.UserBoxList.
Namespace Test
Public Class TestExecute
    Inherits ComSequence.CSdkSequence


    '生成方法１
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
        MyBase.New(_LogFolder, _DataFolder)
        ' Execute and the Get helpers store what they read in m_targetDevice, so it must exist
        ' before Execute runs.
        Me.m_targetDevice = New DataObject.CDevice
    End Sub


    '#1322 この部分だけ変更
    Public Sub Execute(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
        Try

            If Me.Connect(_DeviceManagementInfo) Then
                ' The copy is kept only when Connect succeeds, and Login below uses it.
                Me.m_DeviceManagementInfo = _DeviceManagementInfo.Copy
            Else
                ' On a failed connection the SDK error is fetched and the run ends, with
                ' DisConnect still called in Finally.
                Me.GetLastOpenApiError()
                Exit Sub
            End If
            '・ログイン
            If Not Me.Login(Me.m_DeviceManagementInfo) Then
                Exit Sub
            End If

            ' Registration is skipped when the read fails, so the device is not written from a
            ' list that was only partly read.
            If Not GetProgramKeyAll2() Then    '2018/05/22
                Exit Sub
            End If
            ' A Copy is passed so the registration loop works on its own collection; the result of
            ' RegistProgramKey2 is not checked.
            RegistProgramKey2(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Copy)   '2018/05/22



        Catch ex As Exception

        Finally
            ' Runs on every exit, including each early Exit Sub and exceptions that the empty
            ' Catch swallows.
            Me.DisConnect()
        End Try
    End Sub

    '#1322 新規作成
    '=====================================================================        
    '機能      ：ユーザーボックス情報取得         
    '機能説明  ：機器に格納されている全てのユーザーボックス情報を取得する
    '返り値    ：True:取得成功 False:取得失敗
    '相関データ：UserData Out
    '=====================================================================
    '#1682
    Protected Overloads Function GetUserBoxList2() As Boolean
        ' Reads all user boxes page by page and converts them into DeviceBox.UserBoxList; it
        ' returns False with LastSdkError set at the first SDK error.
        Dim SdkError As Integer
        Dim apiEnd As Boolean = True
        Dim iParam As New OpenApiSDKv3.Outer.Struct.cGetUserBoxListIPData
        Dim iRetryCount As Integer = 100
        Dim oParam As New OpenApiSDKv3.Outer.Struct.cGetUserBoxListOPData

        iParam.SearchKey.SearchKey = OpenApiSDKv3.Outer.Struct.eComSearchKey.SpecifiedAttribute
        iParam.SearchKey.BoxAttribute.Attribute = OpenApiSDKv3.Outer.Struct.eComBoxAttribute.Both
        iParam.SearchKey.BoxAttribute.Category = OpenApiSDKv3.Outer.Struct.eComBoxCategory.All
        iParam.SearchKey.BoxAttribute.Type = OpenApiSDKv3.Outer.Struct.eComBoxType.All

        iParam.WellUse = False

        iParam.Range.Type = OpenApiSDKv3.Outer.Struct.eComObtainType.SpecifiedIndex
        iParam.Range.IndexRange.Start = 1
        iParam.Range.IndexRange.End = 1

        '#45411'15/06/09
        Dim returnValue As Integer
        Dim i As Integer

        Dim tempUserBoxListArrayList As New ArrayList

        For ReGetCount As Integer = 0 To iRetryCount
            oParam = New OpenApiSDKv3.Outer.Struct.cGetUserBoxListOPData
            ' With 230 boxes the starts are 1, 101 and 201; the third page returns 30 entries,
            ' shorter than 100, and the loop ends. At most 101 pages are requested.
            iParam.Range.OffsetRange.Start = iRetryCount * ReGetCount + 1
            iParam.Range.OffsetRange.Length = iRetryCount
            myLogger.XmlLog("GetUserBoxList_In", ComSequence.CSdkSequence.XmlSerializeToString(iParam))
            returnValue = CType(Me.m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_UserBox_List(iParam, oParam, SdkError)
            myLogger.XmlLog("GetUserBoxList_Out", ComSequence.CSdkSequence.XmlSerializeToString(oParam))  'UserData_Out
            ' Only SdkError decides success; returnValue is not checked.
            If SdkError = OpenApiSDKv3.Outer.eConstant.OpenApiErrCode.e_ErrCode_Success Then
                For i = 0 To oParam.UserBoxList.ArraySize - 1
                    tempUserBoxListArrayList.Add(oParam.UserBoxList.UserBoxInf(i))
                Next
                If oParam.UserBoxList.UserBoxInf.Length < iRetryCount Then
                    Exit For
                End If
            Else
                Me.LastSdkError = SdkError
                apiEnd = False
                Exit For
            End If
        Next

        If Not apiEnd Then
            Me.log("GetUserBoxList", False)
            Return False
        End If

        Me.log("GetUserBoxList", True)

        ' Conversion runs only when every page succeeded.
        Converter.CAddressConverter.SetToUserBoxListFromSdk(tempUserBoxListArrayList, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)  '2018/09/27

        Return True
    End Function


#Region "ProgramKey"

    '#51668 '2018/03/26
    ''' <summary>
    ''' [SDK機能]プログラムキー登録
    ''' </summary>
    Protected Function RegistProgramKey2(ByVal _ProgramKeyList As DataObject.Device.Address.CProgramKeyCollection) As Boolean

        ' Becomes False at the first failed registration; an empty list gives True without any SDK
        ' call.
        Dim retvalue As Boolean = True
        Dim SdkError As Integer

        Dim rValue As Integer

        Dim oParam As New OpenApiSDKv3.Outer.Struct.cRegistProgramKeyOPData
        Dim iParam As New OpenApiSDKv3.Outer.Struct.cRegistProgramKeyIPData

        ' These conditions stay the same for every key; only iParam.ProgramKey is refilled for
        ' each entry.
        iParam.CreateCondition.Auto = False
        iParam.CreateCondition.OverWrite = True
        iParam.KeyType = OpenApiSDKv3.Outer.Struct.eComProgramKeyType.Public
        ' One cProgramKey instance is reused, and UpdateToProgramKeyToSdk refills it from each
        ' list entry before that entry's call.
        iParam.ProgramKey = New OpenApiSDKv3.Outer.Struct.cProgramKey
        iParam.RegistPassword = True

        Dim i As Integer
        For i = 0 To _ProgramKeyList.Count - 1 Step 1
            ' A fresh output object for each call keeps one key's reply out of the next log entry.
            oParam = New OpenApiSDKv3.Outer.Struct.cRegistProgramKeyOPData
            Converter.CAddressConverter.UpdateToProgramKeyToSdk(_ProgramKeyList(i), iParam.ProgramKey)
            myLogger.XmlLog("RegistProgramKey_In", ComSequence.CSdkSequence.XmlSerializeToString(iParam.ProgramKey))
            rValue = CType(Me.m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Regist_ProgramKey(iParam, oParam, SdkError)
            myLogger.XmlLog("RegistProgramKey_Out", ComSequence.CSdkSequence.XmlSerializeToString(oParam))


            ' Stops at the first failure, so later keys are not sent; LastSdkError is set and the
            ' log names the failed key.
            If SdkError <> OpenApiSDKv3.Outer.eConstant.OpenApiErrCode.e_ErrCode_Success Then
                Me.LastSdkError = SdkError
                retvalue = False
                Me.log("RegistProgramKey", False, _ProgramKeyList(i).Name)
                Exit For
            Else
                Me.log("RegistProgramKey", True, _ProgramKeyList(i).Name)
            End If
        Next
        Return (retvalue)
    End Function


    Protected Overloads Function GetProgramKeyAll2() As Boolean
        ' Reads public program keys for SendGroup Other and then IndividualKey, 100 per page,
        ' merges them into one list and converts it into ProgramKeyCollection with a limit of 400.
        Dim iParam As New OpenApiSDKv3.Outer.Struct.cGetProgramKeyIPData_KM
        Dim oParam As New OpenApiSDKv3.Outer.Struct.cGetProgramKeyOPData_KM
        Dim returnValue As Integer
        Dim apiEnd As Boolean = True
        Dim countOfOnce As Integer = 100
        Dim SdkError As Integer
        Dim i As Integer = 0
        Dim j As Integer

        ' The Do ... Loop While (False) body runs once and returns from inside.
        Do
            iParam.BackUp = True
            iParam.BackUpPassword = BACKUP_PASSWORD
            iParam.GetKeyType = OpenApiSDKv3.Outer.Struct.eComProgramKeyType.Public  '0:公開キー 1:個人キー
            iParam.Range.Type = OpenApiSDKv3.Outer.Struct.eComObtainType.SpecifiedIndex
            iParam.Range.IndexRange.Start = 1
            iParam.Range.IndexRange.End = 1
            iParam.Range.SpecifiedNo = 1  'workaround.

            apiEnd = True


            Dim tempProgramKeyArrayList As New ArrayList

            iParam.SendGroup = OpenApiSDKv3.Outer.Struct.eComSendGroup.Other

            For ReGetCount As Integer = 0 To countOfOnce

                oParam = New OpenApiSDKv3.Outer.Struct.cGetProgramKeyOPData_KM

                ' Offsets run 1, 101, 201 and so on; a page with fewer than 100 keys ends the
                ' pass.
                iParam.Range.OffsetRange.Start = countOfOnce * ReGetCount + 1
                iParam.Range.OffsetRange.Length = countOfOnce

                ' BackUpPassword is set to Nothing on logParam before serialization, so the XML
                ' log entry carries no password.
                Dim logParam As OpenApiSDKv3.Outer.Struct.cGetProgramKeyIPData_KM = iParam
                logParam.BackUpPassword = Nothing
                myLogger.XmlLog("GetProgramKeyKM_In", ComSequence.CSdkSequence.XmlSerializeToString(logParam))
                returnValue = Me.m_sdk.Get_ProgramKey_KM(iParam, oParam, SdkError)
                myLogger.XmlLog("GetProgramKeyKM_Out", ComSequence.CSdkSequence.XmlSerializeToString(oParam))

                If SdkError = OpenApiSDKv3.Outer.eConstant.OpenApiErrCode.e_ErrCode_Success Then
                    '#47357'15/11/19
                    For i = 0 To oParam.KeyList.ArraySize - 1
                        tempProgramKeyArrayList.Add(oParam.KeyList.ProgramKey(i))
                    Next
                    If oParam.KeyList.ProgramKey.Length < countOfOnce Then
                        Exit For
                    End If
                Else
                    Me.LastSdkError = SdkError
                    apiEnd = False
                    Exit For
                End If

            Next


            ' The second pass changes only SendGroup and the offsets and writes no XML log.
            iParam.SendGroup = OpenApiSDKv3.Outer.Struct.eComSendGroup.IndividualKey
            For ReGetCount As Integer = 0 To countOfOnce

                oParam = New OpenApiSDKv3.Outer.Struct.cGetProgramKeyOPData_KM

                iParam.Range.OffsetRange.Start = countOfOnce * ReGetCount + 1
                iParam.Range.OffsetRange.Length = countOfOnce

                returnValue = Me.m_sdk.Get_ProgramKey_KM(iParam, oParam, SdkError)

                If SdkError = OpenApiSDKv3.Outer.eConstant.OpenApiErrCode.e_ErrCode_Success Then
                    '#47357'15/11/19
                    For j = 0 To oParam.KeyList.ArraySize - 1
                        tempProgramKeyArrayList.Add(oParam.KeyList.ProgramKey(j))
                    Next
                    If oParam.KeyList.ProgramKey.Length < countOfOnce Then
                        Exit For
                    End If
                Else
                    Me.LastSdkError = SdkError
                    apiEnd = False
                    Exit For
                End If

            Next


            ' apiEnd is not reset between the passes, so an error in either pass returns False,
            ' with LastSdkError holding the last error.
            If Not apiEnd Then
                Me.log("Get_ProgramKey", False)
                Return (False)
            End If

            Me.log("Get_ProgramKey", True)


            ' Unlike the Test1 version, this method sets MaxValue itself, so Convert.ToInt32 on
            ' the next line always receives "400".
            Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue = "400"   '#47004 '2018/04/03
            Converter.CAddressConverter.SetToProgramListFromSdk(tempProgramKeyArrayList, Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, System.Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue))
            Return (True)

        Loop While (False)

    End Function

#End Region

End Class
End Namespace
