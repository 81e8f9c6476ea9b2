' Builds the rows of the IC card settings list on the user edit form. It first gathers the
' distinct card types offered by the displayed card-authentication devices, using GetAuthDataType
' to turn enabled card type names into the auth data type enum. It then works out, for each type,
' the card ID that the edited users share, using chkCardIdArray to reduce differing IDs to "-".
' Finally it writes one row per type with its registration status and ID, and restores the
' previous selection. The type list and the registered-ID list are built in step, so the same
' index refers to the same type in both. The method reads form state held in
' m_DispTargetDeviceList, m_EditUserList, m_AuthDeviceController, m_AppOption and
' m_SelectedICCardType.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports DRADEVIO.BulkMaintenanceMain.DataType
Imports DRADEVIO.bt.psa.v2.Core
Imports DRADEVIO.bt.psa.v2.Core.DataGrid
Imports DRADEVIO.bt.psa.v2.DataConvert.IO
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Preference
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AAPlugin
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Session
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl
Imports DRADEVIO.bt.psa.v2.GUI.TransactionScreen.Forms
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Wizard.user.editor
Partial Public Class FUserEdit
    Inherits System.Windows.Forms.Form

#Region "Private Variable"
    '編集対象のユーザー情報リスト
    '選択中のデバイスリスト
    '選択中のICカード種別
    '認証デバイス制御クラス
    '保持オプション
#End Region
    ''' <summary>
    ''' UpdateICCardSettingList
    ''' </summary>
    Private Sub UpdateICCardSettingList()

        ' Holds the distinct card types found across the displayed devices, in the order first
        ' seen; this order becomes the row order of the list.
        Dim arrICType As New ArrayList                                                      'ICカード種別リスト
        ' Gets exactly one entry for each index of arrICType, because every branch of the Select
        ' Case below adds one, so arrRegCardID(cnt) is the ID shown for arrICType(cnt).
        Dim arrRegCardID As New ArrayList                                                   'カードID（表示用）リスト
        Dim item As ListViewItem                                                            'ICカード種別（一覧行）
        Dim RegisteredString As String
        Dim CardTypeList As New ArrayList
        Dim SelectedICCardType As DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = Nothing
        Dim RegisteredCardName As String = String.Empty
        ' Raw card type name of the extra card type, taken from a device whose primary
        ' AuthDataType is ExtraCardType; it stays empty when ExtraCardType only arrives through
        ' AuthDataType2 or the enabled list.
        Dim cardnameforidentification As String = String.Empty
        For Each CurrentDevice As DataObjectV30B.CDevice In Me.m_DispTargetDeviceList
            ' Only devices set to card authentication contribute, so a device list with no card
            ' devices leaves the list empty.
            If CurrentDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCard Then
                If CurrentDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType <> DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.error_ Then
                    If arrICType.Contains(CurrentDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType) = False Then
                        ' The name is read only when ExtraCardType is first added, so with several
                        ' such devices the first one's CardType is kept.
                        If CurrentDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType Then
                            cardnameforidentification = CurrentDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                        End If
                        arrICType.Add(CurrentDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType)
                    End If
                End If
                ' A device may report a second type; error_ in either slot means no type and is
                ' not listed.
                If CurrentDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType2 <> DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.error_ Then
                    If arrICType.Contains(CurrentDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType2) = False Then
                        arrICType.Add(CurrentDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType2)
                    End If
                End If


                ' With multi-type selection on, each enabled card type name is mapped to the enum,
                ' and names GetAuthDataType does not recognise come back as error_ and are
                ' dropped. For example, enabled names "Felica" and "Hid" add Felica and Hid if
                ' they are not already present.
                If CurrentDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.IsMultiCardTypeSelectEnable = True Then
                    SelectedICCardType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.error_
                    For Each enableCardTypeItem As CEnableCardType In CurrentDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                        SelectedICCardType = GetAuthDataType(enableCardTypeItem.CardType)
                        If SelectedICCardType <> DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.error_ Then
                            If arrICType.Contains(SelectedICCardType) = False Then
                                arrICType.Add(SelectedICCardType)
                            End If
                        End If
                    Next
                End If
            End If
        Next
        ' Copied before the name is turned into a display name below, so the extra card row can
        ' still carry the raw name in its Tag.
        RegisteredCardName = cardnameforidentification

        For cnt As Integer = 0 To (arrICType.Count - 1)
            ' For the current type, every non-empty ID the edited users hold is gathered; users
            ' with no ID of that type add nothing, so they are not counted as a mismatch.
            For Each CurrentUserInfo As CUserInfo In Me.m_EditUserList
                '登録済みICカード情報を取得する
                If CurrentUserInfo.UserAuthData.AuthDataFelica.Length > 0 AndAlso arrICType.Item(cnt).ToString.Equals(CCardTypeInfo.ECardType.Felica.ToString) Then
                    ' Each test compares the auth data type's name with the card type enum's name
                    ' as strings, so a stored ID is found only while both enums use the same
                    ' member name.
                    CardTypeList.Add(CurrentUserInfo.UserAuthData.AuthDataFelica)
                End If
                If CurrentUserInfo.UserAuthData.AuthDataMifare.Length > 0 AndAlso arrICType.Item(cnt).ToString.Equals(CCardTypeInfo.ECardType.Mifare.ToString) Then
                    CardTypeList.Add(CurrentUserInfo.UserAuthData.AuthDataMifare)
                End If
                If CurrentUserInfo.UserAuthData.AuthDataFcf.Length > 0 AndAlso arrICType.Item(cnt).ToString.Equals(CCardTypeInfo.ECardType.FcfGeneral.ToString) Then
                    CardTypeList.Add(CurrentUserInfo.UserAuthData.AuthDataFcf)
                End If
                If CurrentUserInfo.UserAuthData.AuthDataFcfCam.Length > 0 AndAlso arrICType.Item(cnt).ToString.Equals(CCardTypeInfo.ECardType.FcfCampus.ToString) Then
                    CardTypeList.Add(CurrentUserInfo.UserAuthData.AuthDataFcfCam)
                End If
                If CurrentUserInfo.UserAuthData.AuthDataSsfc.Length > 0 AndAlso arrICType.Item(cnt).ToString.Equals(CCardTypeInfo.ECardType.Ssfc.ToString) Then
                    CardTypeList.Add(CurrentUserInfo.UserAuthData.AuthDataSsfc)
                End If
                If CurrentUserInfo.UserAuthData.AuthDataHid.Length > 0 AndAlso arrICType.Item(cnt).ToString.Equals(CCardTypeInfo.ECardType.Hid.ToString) Then
                    CardTypeList.Add(CurrentUserInfo.UserAuthData.AuthDataHid)
                End If
                If CurrentUserInfo.UserAuthData.AuthDataHidiClass.Length > 0 AndAlso arrICType.Item(cnt).ToString.Equals(CCardTypeInfo.ECardType.HidiClass.ToString) Then
                    CardTypeList.Add(CurrentUserInfo.UserAuthData.AuthDataHidiClass)
                End If
                If CurrentUserInfo.UserAuthData.AuthDataFelicaPrivate.Length > 0 AndAlso arrICType.Item(cnt).ToString.Equals(CCardTypeInfo.ECardType.FelicaPrivate.ToString) Then
                    CardTypeList.Add(CurrentUserInfo.UserAuthData.AuthDataFelicaPrivate)
                End If
                If CurrentUserInfo.UserAuthData.AuthDataLegicPid.Length > 0 AndAlso arrICType.Item(cnt).ToString.Equals(CCardTypeInfo.ECardType.LegicPid.ToString) Then
                    CardTypeList.Add(CurrentUserInfo.UserAuthData.AuthDataLegicPid)
                End If
                If CurrentUserInfo.UserAuthData.AuthDataMifarePid.Length > 0 AndAlso arrICType.Item(cnt).ToString.Equals(CCardTypeInfo.ECardType.MifarePid.ToString) Then
                    CardTypeList.Add(CurrentUserInfo.UserAuthData.AuthDataMifarePid)
                End If
                If CurrentUserInfo.UserAuthData.AuthDataMultiple.Length > 0 AndAlso arrICType.Item(cnt).ToString.Equals(CCardTypeInfo.ECardType.Multiple.ToString) Then
                    CardTypeList.Add(CurrentUserInfo.UserAuthData.AuthDataMultiple)
                End If
                If CurrentUserInfo.UserAuthData.AuthDataAndroid.Length > 0 AndAlso arrICType.Item(cnt).ToString.Equals(CCardTypeInfo.ECardType.Android.ToString) Then
                    CardTypeList.Add(CurrentUserInfo.UserAuthData.AuthDataAndroid)
                End If
                ' The extra card type is matched by its literal name and reads AuthDataOther,
                ' whatever concrete extra card the device names.
                If CurrentUserInfo.UserAuthData.AuthDataOther.Length > 0 AndAlso arrICType.Item(cnt).ToString.Equals("ExtraCardType") Then
                    CardTypeList.Add(CurrentUserInfo.UserAuthData.AuthDataOther)
                End If
            Next

                ' Reduces the gathered IDs to one display value. No IDs gives an empty string, one
                ' ID is shown as is, and several go to chkCardIdArray. For example, two users
                ' holding "A1" and "A1" show "A1", while "A1" and "B2" show "-".
                Select Case CardTypeList.Count
                    Case 0  '個人情報が存在しない
                        arrRegCardID.Add("")
                    Case 1  'すべての個人情報一致
                        arrRegCardID.Add(CardTypeList(0))
                    Case Else 'すべての個人情報が一致しない
                      'ICカードID（表示用）が一致した個人情報を取得する

                        arrRegCardID.Add(chkCardIdArray(CardTypeList))
                End Select
            ' Emptied so the next type starts with no IDs carried over.
            CardTypeList.Clear()
        Next
        ' Replaces the raw extra card name with the plugin's display name when a device controller
        ' exists. The plugin ID comes from the app option, except that ExtraCardType_143 is looked
        ' up under the keyboard emulation plugin.
        If cardnameforidentification IsNot Nothing AndAlso cardnameforidentification.Length > 0 AndAlso Me.m_AuthDeviceController IsNot Nothing Then
            Me.m_AuthDeviceController.SelectedPluginID = Me.m_AppOption.PluginName
            If cardnameforidentification.Equals(CCardTypeInfo.ECardType.ExtraCardType_143.ToString) Then
                Me.m_AuthDeviceController.SelectedPluginID = "KeyBoardEmulation"

            End If
            ' With no plugin returned, the raw name is kept.
            Dim selectedPlugin As CAuthDevicePlugin = m_AuthDeviceController.GetSelectedPlugin
            Dim selectedCardType As New CCardTypeInfo.ECardType()
            If (selectedPlugin IsNot Nothing) Then
                Try
                    ' Enum.Parse throws for a name that is not an ECardType member, and the empty
                    ' Catch then leaves the raw name in place, as it does for any other failure in
                    ' the lookup.
                    selectedCardType = [Enum].Parse(GetType(CCardTypeInfo.ECardType), cardnameforidentification)
                    ' A missing or empty display name also keeps the raw name.
                    If m_AuthDeviceController.GetSelectedPlugin.GetCardInfo(selectedCardType).CardTypeInfo.DisplayCardName IsNot Nothing AndAlso m_AuthDeviceController.GetSelectedPlugin.GetCardInfo(selectedCardType).CardTypeInfo.DisplayCardName.Length > 0 Then
                        cardnameforidentification = m_AuthDeviceController.GetSelectedPlugin.GetCardInfo(selectedCardType).CardTypeInfo.DisplayCardName
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
        With (Me.lstICCardSetting)
            ' BeginUpdate and EndUpdate bracket the rebuild so the list is redrawn once rather
            ' than once per row.
            .BeginUpdate()
            .Items.Clear()
            .ListViewItemSorter = Nothing
            'リストを作成する
            For cnt As Integer = 0 To (arrICType.Count - 1)
                '項目を追加する
                If "OMNIKEY 5427CK (AU-205H)".Equals(Me.m_AuthDeviceController.SelectedPluginID) AndAlso cardnameforidentification = "ExtraCardType_143" Then
                    ' Applies when the selected plugin ID is this reader and the extra card name
                    ' is still the raw ExtraCardType_143; the row is then labelled as the Multiple
                    ' type. The test does not involve cnt, so it applies to each row while it
                    ' holds.
                    item = .Items.Add(GetDispCardType("Multiple"))
                    item.Tag = GetDispCardType("Multiple")

                ElseIf "EXTRACARDTYPE".Equals(arrICType(cnt).ToString.ToUpper()) Then
                    ' The extra card row shows the display name, or the raw name if conversion did
                    ' not happen, while its Tag keeps the raw name from RegisteredCardName.
                    item = .Items.Add(cardnameforidentification)
                    item.Tag = RegisteredCardName
                Else
                    ' Other types use the text GetDispCardType gives for the enum name, both as
                    ' the label and as the Tag.
                    item = .Items.Add(GetDispCardType(arrICType(cnt).ToString))
                    item.Tag = GetDispCardType(arrICType(cnt).ToString)
                End If
                '登録状態を追加する
                RegisteredString = GetRegistered(arrICType(cnt).ToString, arrRegCardID(cnt).ToString)
                ' The status column comes from GetRegistered, given the type name and the ID
                ' reduced above, which is empty, a single ID or "-".
                item.SubItems.Add(RegisteredString)
                'ICカード番号を追加する
                If arrICType(cnt).ToString.Equals("Hid") OrElse arrICType(cnt).ToString.Equals("HidIClass") Then
                    ' For Hid and HidIClass rows, the ID column shows a fixed mask instead of the
                    ' number when the status is entry, modify or "-". Continue For moves to the
                    ' next type once the mask is added, and other statuses show the ID.
                    If RegisteredString.Equals(CResourceUtility.getResource("EditStatus_ENTRY")) OrElse RegisteredString.Equals(CResourceUtility.getResource("EditStatus_MODIFY")) OrElse RegisteredString.Equals("-") Then
                        item.SubItems.Add("********")
                        Continue For
                    End If
                    item.SubItems.Add(arrRegCardID(cnt).ToString)
                ElseIf RegisteredString.Equals("-") Then
                    item.SubItems.Add("-")
                Else
                    item.SubItems.Add(arrRegCardID(cnt).ToString)
                End If

            Next
            .EndUpdate()
            ' Restores the selection after the rebuild. Each row whose label maps back through
            ' GetCardType to the stored selected type is selected, so more than one row can end up
            ' selected, and an empty stored type selects nothing.
            If Me.m_SelectedICCardType.Length > 0 Then
                For cnt As Integer = 0 To (Me.lstICCardSetting.Items.Count - 1)
                    If GetCardType(.Items.Item(cnt).SubItems(0).Text).Equals(Me.m_SelectedICCardType) = True Then
                        lstICCardSetting.Items(cnt).Selected = True
                    End If
                Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' Get Same AuthData from multiple authdata
    ''' </summary>
    Private Function chkCardIdArray(CardIdArray As ArrayList) As String

        ' Compares every pair of IDs and returns "-" at the first pair that differs; a full pass
        ' with no difference means all IDs are equal. At least one element is needed, because the
        ' final line reads index 0, and the caller only calls this with two or more.
        For i As Integer = 0 To CardIdArray.Count - 1 Step 1
            For j As Integer = 0 To CardIdArray.Count - 1 Step 1
                If Not CardIdArray(i).ToString.Equals(CardIdArray(j).ToString) Then
                    Return "-"
                End If
            Next
        Next

        ' All entries are equal, so the first one stands for them all.
        Return CardIdArray(0).ToString

    End Function

    ''' <summary>
    ''' getAuthDataType
    ''' </summary>
    ''' <param name="sInputCardType"></param>
    ''' <returns>AuthDataTypeEnum</returns>
    Private Function GetAuthDataType(ByVal sInputCardType As String) As DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
        Dim SelectedICCardType As DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
        ' Starts as error_, which is returned for any name that none of the tests below match.
        SelectedICCardType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.error_

        ' Each test compares upper-cased strings, so "felica", "FELICA" and "Felica" all map to
        ' Felica.
        If sInputCardType.ToUpper() = ("Felica").ToUpper() Then
            SelectedICCardType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica

        ElseIf sInputCardType.ToUpper() = ("Mifare").ToUpper() Then
            SelectedICCardType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare

        ElseIf sInputCardType.ToUpper() = ("Hid").ToUpper() Then
            SelectedICCardType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid

        ElseIf sInputCardType.ToUpper() = ("FcfGeneral").ToUpper() Then
            SelectedICCardType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral

        ElseIf sInputCardType.ToUpper() = ("FcfCampus").ToUpper() Then
            SelectedICCardType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus

        ElseIf sInputCardType.ToUpper() = ("Ssfc").ToUpper() Then
            SelectedICCardType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc

        ElseIf sInputCardType.ToUpper() = ("MifarePid").ToUpper() Then
            SelectedICCardType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid

        ElseIf sInputCardType.ToUpper() = ("LegicPid").ToUpper() Then
            SelectedICCardType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid

        ElseIf sInputCardType.ToUpper() = ("HidIClass").ToUpper() Then
            SelectedICCardType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass

        ElseIf sInputCardType.ToUpper() = ("FelicaPrivate").ToUpper() Then
            SelectedICCardType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate

        ElseIf sInputCardType.ToUpper() = ("Multiple").ToUpper() Then
            SelectedICCardType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple

        ElseIf sInputCardType.ToUpper() = ("Android").ToUpper() Then
            SelectedICCardType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android

        ElseIf sInputCardType.ToUpper().Contains(("ExtraCardType").ToUpper()) Then
            ' This test comes last and uses Contains rather than equality, so any name holding
            ' ExtraCardType, such as ExtraCardType_143, maps to the single ExtraCardType value,
            ' while exact names are matched by the tests above first.
            SelectedICCardType = DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
        End If


        Return SelectedICCardType

    End Function


End Class
End Namespace
