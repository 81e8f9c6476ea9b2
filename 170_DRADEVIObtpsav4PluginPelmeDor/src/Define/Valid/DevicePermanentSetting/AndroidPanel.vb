' Checks an Android panel settings object from the device tab against an object holding the
' allowed values. Each failure is recorded through CommonCheck.setErrorItem into the shared
' Validater.ErrorLists. Valids first clears that list, runs one range check per setting with
' chkDefineItem, then runs two combination checks driven by PreferredBootMode, and returns False
' exactly when the list is non-empty afterwards. Range failures pass only an item constant, while
' combination failures also carry a message built by GetCombinationErrMsg from resource strings.
' Because each validator clears the shared list on entry, a caller must read the errors before
' calling another validator.
Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>
    ''' 装置タブ⇒アンドロイドパネル画面のチェック
    ''' </summary>
	''' <remarks></remarks>
    Public Class AndroidPanel
        Inherits DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Valid.Check.CommonCheck

        ''' <summary>
        ''' 項目チェック
        ''' </summary>
        ''' <param name="objCheckObject">対象dataObject</param>
        ''' <param name="objDefObject">許容範囲dataObject</param>
        ''' <returns>チェック結果</returns>
        ''' <remarks></remarks>
        Public Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CAndroidPanel, ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.DevicePermanentSetting.CAndroidPanel) As Boolean

            'error list clear
            Validater.ErrorLists.Clear()

            'チェックメソッド
            Dim sError1 As String
            ' The ten message variables are assigned only inside the combination branches: sError1
            ' to sError5 serve the address book case and sError6 to sError10 serve the remote
            ' keyboard case.
            Dim sError2 As String
            Dim sError3 As String
            Dim sError4 As String
            Dim sError5 As String
            Dim sError6 As String
            Dim sError7 As String
            Dim sError8 As String
            Dim sError9 As String
            Dim sError10 As String

            ' Inside this With block a leading dot reads the checked object, while each allowed
            ' set is named explicitly on objDefObject under the same property name.
            With objCheckObject

                'ディスプレイ表示方法
                If (chkDefineItem(.DisplayMethod, objDefObject.DisplayMethod) = False) Then
                    ' Each setting that fails its range check adds its own item constant, so
                    ' several errors can build up in one call.
                    CommonCheck.setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_DisplayMethod)
                End If
                ' コネクション・タイムアウト
                If (chkDefineItem(.ConnectionTimeout, objDefObject.ConnectionTimeout) = False) Then
                    CommonCheck.setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_ConnectionTimeout)
                End If
                '許可する接続
                If (chkDefineItem(.AllowConnection, objDefObject.AllowConnection) = False) Then
                    CommonCheck.setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_AllowConnection)
                End If
                '継続操作可能確認表示
                If (chkDefineItem(.ContinuedOperationCheckDisplay, objDefObject.ContinuedOperationCheckDisplay) = False) Then
                    CommonCheck.setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_ContinuedOperationCheckDisplay)
                End If
                'ソフトウェアキーボード操作
                If (chkDefineItem(.RemoteKeyboard, objDefObject.RemoteKeyboard) = False) Then
                    CommonCheck.setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_RemoteKeyboard)
                End If
                '接続確認画面表示
                If (chkDefineItem(.ConnectConfirmationScreen, objDefObject.ConnectConfirmationScreen) = False) Then
                    CommonCheck.setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_ConnectConfirmationScreen)
                End If
                'アドレス帳連携
                If (chkDefineItem(.AddressBookCollaboration, objDefObject.AddressBookCollaboration) = False) Then
                    CommonCheck.setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_AddressBookCollaboration)
                End If
                '本体からアンドロイドへスキャン
                If (chkDefineItem(.ScanToAndroid, objDefObject.ScanToAndroid) = False) Then
                    CommonCheck.setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_ScanToAndroid)
                End If
                '優先的に立ち上がる画面
                If (chkDefineItem(.PreferredBootMode, objDefObject.PreferredBootMode) = False) Then
                    CommonCheck.setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_PreferredBootMode)
                End If
                ' The combination checks run even when PreferredBootMode itself failed the range
                ' check, and a mode outside the two named cases adds nothing here. Example: mode
                ' "AddressBookLinkedMode" with AddressBookCollaboration "Off" adds
                ' AndroidPanel_PreferredBootMode_AddressOff, and Valids returns False.
                Select Case .PreferredBootMode
                    ' 優先的に立ち上がる画面 = アドレス帳連係モード の時の場合
                    Case "AddressBookLinkedMode"
                        ' Calling Equals on the literal means a Nothing AddressBookCollaboration
                        ' does not throw; Nothing compares unequal, so no combination error is
                        ' raised for it.
                        If "Off".Equals(.AddressBookCollaboration) Then
                            sError1 = Library.CResource.GetResource("ColumnName_PreferredBootMode", "", "")
                            sError2 = Library.CResource.GetResource("PreferredBootMode_AddressBookLinkedMode", "", "")
                            sError3 = Library.CResource.GetResource("ColumnName_AddressBookCollaboration", "", "")
                            sError4 = Library.CResource.GetResource("AddressBookCollaboration_Off", "", "")
                            ' The four resource strings are the two column names and the two
                            ' conflicting values, passed in the order the combined message
                            ' template fills them.
                            sError5 = GetCombinationErrMsg(sError1, sError2, sError3, sError4)
                            CommonCheck.setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_PreferredBootMode_AddressOff, sError5)
                        End If

                        ' 優先的に立ち上がる画面 = リモートキーボード操作モード の時の場合
                    Case "RemoteKeyboardOperationMode"
                        ' This follows the address book case: a remote keyboard set to "Off"
                        ' conflicts with booting into the remote keyboard operation mode.
                        If "Off".Equals(.RemoteKeyboard) Then
                            sError6 = Library.CResource.GetResource("ColumnName_PreferredBootMode", "", "")
                            sError7 = Library.CResource.GetResource("PreferredBootMode_RemoteKeyboardOperationMode", "", "")
                            sError8 = Library.CResource.GetResource("ColumnName_RemoteKeyboard", "", "")
                            sError9 = Library.CResource.GetResource("RemoteKeyboard_Off", "", "")
                            sError10 = GetCombinationErrMsg(sError6, sError7, sError8, sError9)
                            CommonCheck.setErrorItem(Constant.Fixed.ANDROIDPANEL.AndroidPanel_PreferredBootMode_RemoteKeyBoardOff, sError10)
                        End If

                End Select

            End With


            'エラーリストに値が含まれている場合
            If Validater.ErrorLists.Count > 0 Then
                ' Any entry, whether from a range check or a combination check, makes the whole
                ' panel invalid; the details stay in Validater.ErrorLists for the caller.
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' 注意メッセージ取得
        ''' </summary>
        ''' <param name="sItemResource1">項目１</param>
        ''' <param name="sValureResource1">値 項目１</param>
        ''' <param name="sItemResource2">項目２</param>
        ''' <param name="sValureResource2">値 項目２</param>
        ''' <returns>注意メッセージ</returns>
        ''' <remarks></remarks>
        Private Shared Function GetCombinationErrMsg(ByVal sItemResource1 As String, _
                                                     ByVal sValureResource1 As String, _
                                                     ByVal sItemResource2 As String, _
                                                     ByVal sValureResource2 As String) As String
            Dim sRes As String = String.Empty
            Try
                ' The DisableCombination_Sametime template is filled by position: item 1, value 1,
                ' item 2 and value 2 become placeholders 0 to 3.
                sRes = String.Format(Library.CResource.GetResource("DisableCombination_Sametime", "", ""), _
                                         sItemResource1, sValureResource1, sItemResource2, sValureResource2)
            Catch ex As Exception
                ' Any exception from loading or formatting the template yields an empty message,
                ' so the combination error is still recorded, only without text.
                sRes = String.Empty
            End Try

            Return sRes
        End Function
    End Class
End Namespace
