' Validates an Android panel network setting against its definition object and against two
' cross-field rules, and returns whether no errors were recorded. Valids first clears the shared
' Validater.ErrorLists. It then runs the inherited chkDefineItem on nine fields, calling
' setErrorItem with a field-specific constant for each one that fails. Next it checks
' PreferredBootMode against AddressBookCollaboration or RemoteKeyboard, and when a combination
' conflicts it builds a localized message through GetCombinationErrMsg before recording it. The
' Boolean result is read from the list count, so callers must read ErrorLists before another
' validator clears it.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check

Namespace Define.Valid.DevicePermanentSetting

    Public Class AndroidPanel

        Inherits DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check.CommonCheck

        Public Shared Function Valids(ByVal objCheckObject As DataObjectV67.Device.AdminSetting.Network.CAndroidPanel, _
                                      ByVal objDefObject As Objects.DevicePermanentSetting.CAndroidPanel) As Boolean
            ' Clearing first means the count tested at the end reflects only this call's checks,
            ' and a later Valids call on any of these validators clears the same list and discards
            ' these entries.
            Validater.ErrorLists.Clear()


            'String 名称取得
            Dim Item1 As String
            Dim Item2 As String
            Dim ItemName1 As String
            Dim ItemValue1 As String
            Dim ItemName2 As String
            Dim ItemValue2 As String
            Dim sErrorMessage As String
            'String 名称取得


            With objCheckObject

                'DisplayMethod
                If Not chkDefineItem(.DisplayMethod, objDefObject.DisplayMethod) Then
                    setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_DisplayMethod)
                End If


                'ConnectionTimeout
                If Not chkDefineItem(.ConnectionTimeout, objDefObject.ConnectionTimeout) Then
                    setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_ConnectionTimeout)
                End If


                'AllowConnection
                If Not chkDefineItem(.AllowConnection, objDefObject.AllowConnection) Then
                    setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_AllowConnection)
                End If


                '[Display Continuation check display]
                If Not chkDefineItem(.ContinuedOperationCheckDisplay, objDefObject.ContinuedOperationCheckDisplay) Then
                    setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_ContinuedOperationCheckDisplay)
                End If


                '[Remote keyboard]
                If Not chkDefineItem(.RemoteKeyboard, objDefObject.RemoteKeyboard) Then
                    setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_RemoteKeyboard)
                End If


                'ConnectConfirmationScreen
                If Not chkDefineItem(.ConnectConfirmationScreen, objDefObject.ConnectConfirmationScreen) Then
                    setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_ConnectConfirmationScreen)
                End If


                'AddressBookCollaboration
                If Not chkDefineItem(.AddressBookCollaboration, objDefObject.AddressBookCollaboration) Then
                    setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_AddressBookCollaboration)
                End If

                'ScanToAndroid
                If Not chkDefineItem(.ScanToAndroid, objDefObject.ScanToAndroid) Then
                    setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_ScanToAndroid)
                End If

                'PreferredBootMode
                If Not chkDefineItem(.PreferredBootMode, objDefObject.PreferredBootMode) Then
                    setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_PreferredBootMode)
                End If

                'チェックを行う
                '1. Address Book Linked Mode　中無効チェック
                Select Case .PreferredBootMode
                    Case "AddressBookLinkedMode"
                        ' Calling Equals on the literal keeps a Nothing AddressBookCollaboration
                        ' from throwing, because it simply compares unequal and no error is
                        ' recorded.
                        If "Off".Equals(.AddressBookCollaboration) Then
                            'エラーメッセージ取得
                            ItemName1 = Library.CResource.GetResource("ColumnName_PreferredBootMode", "", "")
                            ItemValue1 = Library.CResource.GetResource("PreferredBootMode_AddressBookLinkedMode", "", "")
                            ItemName2 = Library.CResource.GetResource("ColumnName_AddressBookCollaboration", "", "")
                            ItemValue2 = Library.CResource.GetResource("AddressBookCollaboration_Off", "", "")

                            ' The argument order fixes the message: the boot-mode column and value
                            ' come first, then the conflicting column and its Off value.
                            sErrorMessage = GetCombinationErrMsg(ItemName1, ItemValue1, ItemName2, ItemValue2)
                            setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_PreferredBootMode_AddressOff, sErrorMessage)
                        End If
                    Case "RemoteKeyboardOperationMode"
                        If "Off".Equals(.RemoteKeyboard) Then
                            'エラーメッセージ取得
                            Item1 = Library.CResource.GetResource("ColumnName_PreferredBootMode", "", "")
                            Item2 = Library.CResource.GetResource("PreferredBootMode_RemoteKeyboardOperationMode", "", "")

                            ItemName1 = Library.CResource.GetResource("ColumnName_RemoteKeyboard", "", "")
                            ItemValue1 = Library.CResource.GetResource("RemoteKeyboard_Off", "", "")

                            ' Here Item1 and Item2 hold the boot-mode name and value, and
                            ' ItemName1 and ItemValue1 hold the remote keyboard pair, so the
                            ' argument order matches the first branch.
                            sErrorMessage = GetCombinationErrMsg(Item1, Item2, ItemName1, ItemValue1)
                            setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_PreferredBootMode_RemoteKeyBoardOff, sErrorMessage)
                        End If
                    Case Else

                End Select

            End With


            ' The result comes only from the list count, so anything left by setErrorItem in
            ' either phase makes it False.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' Builds the combination error text by filling the DisableCombination_Sametime resource
        ''' format with two item names and their values, as placeholders {0} to {3}.
        ''' </summary>
        Private Shared Function GetCombinationErrMsg(ByVal sItemResource1 As String, _
                                                     ByVal sValureResource1 As String, _
                                                     ByVal sItemResource2 As String, _
                                                     ByVal sValureResource2 As String) As String
            Dim sErrorMessage As String = String.Empty

            ' Any exception, such as a FormatException from a format string with a placeholder
            ' above {3}, is swallowed and yields an empty message, so the caller still records the
            ' error item, only without text.
            Try
                Dim strFormat As String = Library.CResource.GetResource("DisableCombination_Sametime", "", "")

                sErrorMessage = String.Format(strFormat, sItemResource1, sValureResource1, sItemResource2, sValureResource2)
            Catch ex As Exception
                sErrorMessage = String.Empty
            End Try

            Return sErrorMessage

        End Function

    End Class

End Namespace
