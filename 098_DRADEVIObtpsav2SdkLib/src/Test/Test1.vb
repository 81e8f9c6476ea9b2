' Runs a fixed test pass against one device through the SDK sequence base class. It connects and
' logs in, reads counters, group abbreviations and program keys, renames the first program key and
' registers the list. It then takes the device lock and rewrites one authentication flag and one
' fax setting. Reads land in DeviceDataB02 of m_targetDevice, and each write first copies the read
' block into DeviceData before changing one value. The Finally block releases the lock and
' disconnects however the run ends.
Namespace Test
Public Class Test1
    Inherits ComSequence.CSdkSequence
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
        MyBase.New(_LogFolder, _DataFolder)
        ' Execute and the Get helpers store what they read in m_targetDevice, so it must exist
        ' before Execute runs.
        Me.m_targetDevice = New DataObject.CDevice
    End Sub
    Public Sub Execute(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
        Try
            If Me.Connect(_DeviceManagementInfo) Then
                ' The copy is kept only when Connect succeeds, and Login below uses this copy, not
                ' the caller's object.
                Me.m_DeviceManagementInfo = _DeviceManagementInfo.Copy

            Else
                ' On a failed connection the SDK error is fetched and the run ends; Finally still
                ' calls ExitDeviceLock and DisConnect.
                Me.GetLastOpenApiError()
                Exit Sub
            End If
            '・ログイン
            If Not Me.Login(Me.m_DeviceManagementInfo) Then
                Exit Sub
            End If

            ' The results of these reads are not checked, so a failure here does not stop the run.
            Me.GetUserCounter()

            Me.GetTrackCounter()

            Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue = "100"
            Me.GetGroupAbbrAll()


            ' GetProgramKeyAll2 passes this string through Convert.ToInt32 as the key limit, so it
            ' must be set to an integer string before the call.
            Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue = "400"
            Me.GetProgramKeyAll2()
            ' The guard keeps an empty collection from being indexed when the device has no keys
            ' or the read failed; the result of GetProgramKeyAll2 is not checked.
            If Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count > 0 Then
                Dim TestProgramKey As DataObject.Device.Address.CProgramKey = Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection(0)
                TestProgramKey.Name = "1234"
                ' Only the first key is changed, and its edit flag records the change.
                TestProgramKey.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Modify
            End If

            Me.m_targetDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy

            ' Registration runs before the device lock is taken below, and its result is not
            ' checked.
            Me.RegistProgramKey(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection)


            '・デバイスロック
            If Not Me.EnterDeviceLock() Then
                Exit Sub
            End If

            '#47460'15/12/07 自動更新
            If Not Me.GetAuthPermanentSetting Then
                Exit Sub
            End If
            ' The authentication settings read into DeviceDataB02 are copied into DeviceData and
            ' ListOn is switched on, then the whole device is passed to SetAuthPermanentSetting.
            Me.m_targetDevice.DeviceData.Authentication.AuthSetting = Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Copy
            Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ListOn = "True"
            If Not Me.SetAuthPermanentSetting(Me.m_targetDevice) Then
                Exit Sub
            End If

            If Not Me.GetFaxSetting() Then
                Exit Sub
            End If
            ' The fax permanent settings follow the same read, copy, change and write steps, with
            ' CallTime as the one field changed.
            Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Copy
            Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.CircuitParameter.OuterTelephone.CallTime = "1"
            If Not Me.WriteFaxSetting() Then
                Exit Sub
            End If


        Catch ex As Exception
        Finally
            '・デバイスロック解除
            Me.ExitDeviceLock()

            ' The empty Catch ends the run quietly on any exception; this cleanup runs on every
            ' exit path, including each early Exit Sub.
            Me.DisConnect()
        End Try
    End Sub


    '#1682
    Protected Overloads Function GetUserBoxList2() As Boolean
        ' Reads every user box of any attribute, category and type in pages of iRetryCount
        ' entries, then converts them into DeviceBox.UserBoxList; it returns False with
        ' LastSdkError set at the first SDK error.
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
            ' Pages start at 1, 101, 201 and so on; with 230 boxes the third page returns 30
            ' entries and ends the loop. ReGetCount runs from 0 to 100, so at most 101 pages are
            ' requested.
            iParam.Range.OffsetRange.Start = iRetryCount * ReGetCount + 1
            iParam.Range.OffsetRange.Length = iRetryCount
            myLogger.XmlLog("GetUserBoxList_In", ComSequence.CSdkSequence.XmlSerializeToString(iParam))
            returnValue = CType(Me.m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Get_UserBox_List(iParam, oParam, SdkError)
            myLogger.XmlLog("GetUserBoxList_Out", ComSequence.CSdkSequence.XmlSerializeToString(oParam))  'UserData_Out
            ' Success is judged by SdkError alone; returnValue is not checked.
            If SdkError = OpenApiSDKv3.Outer.eConstant.OpenApiErrCode.e_ErrCode_Success Then
                For i = 0 To oParam.UserBoxList.ArraySize - 1
                    tempUserBoxListArrayList.Add(oParam.UserBoxList.UserBoxInf(i))
                Next
                ' A page shorter than the requested length means the list is exhausted.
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

        ' Conversion runs only after every page succeeds, so a failed read leaves UserBoxList
        ' untouched.
        Converter.CAddressConverter.SetToUserBoxListFromSdk(tempUserBoxListArrayList, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)  '2018/09/27

        Return True
    End Function


#Region "ProgramKey"
    Protected Overloads Function GetProgramKeyAll2() As Boolean
        ' Reads public program keys in two passes, SendGroup Other and then IndividualKey, each
        ' paged 100 at a time. It merges both passes into one list and converts it into
        ' ProgramKeyCollection, capped by ProgramKeyConfiguration.MaxValue.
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

                ' Offsets run 1, 101, 201 and so on; a page holding fewer than 100 keys ends the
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


            ' The second pass reuses iParam with only SendGroup and the offsets changed, and it
            ' writes no XML log.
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


            ' apiEnd is not reset between the passes, so an error in either pass makes the method
            ' return False, with LastSdkError holding the last error.
            If Not apiEnd Then
                Me.log("Get_ProgramKey", False)
                Return (False)
            End If

            Me.log("Get_ProgramKey", True)

            ' Convert.ToInt32 needs MaxValue to hold an integer string; Execute sets it to 400
            ' before calling.
            Converter.CAddressConverter.SetToProgramListFromSdk(tempProgramKeyArrayList, Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, System.Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue))
            Return (True)

        Loop While (False)

    End Function

#End Region

End Class
End Namespace
