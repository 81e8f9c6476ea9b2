' Lets the user pick one stored user-setting template and turns it into user-info objects for the
' caller. On load the form reads the template file named by TemplateFileName. It rebuilds the
' newer-format template list from the older one when their counts differ, derives user info from
' the default template, and then fills the list view. OK derives the user info again, this time
' from the selected row, and the caller reads the results through UserInfo and UserInfoV50. Row n,
' older entry n and newer entry n are always read by the same index, so the two lists must stay
' parallel.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device

Namespace Wizard.user.editor
Public Class FSelectTemplate
    ''' <summary>
    ''' Must be set before the form loads, because loadTemplate reads the template file from this
    ''' path.
    ''' </summary>
    Public TemplateFileName As String
    ''' <summary>
    ''' Position given to the OK button by VisibleCancel when Cancel is shown.
    ''' </summary>
    Private OK_LOCATION As Point
    ''' <summary>
    ''' Position OK moves into when Cancel is hidden, so the lone button sits where Cancel would be.
    ''' </summary>
    Private CANCEL_LOCATION As Point
    ''' <summary>
    ''' Index of the last selected row; forceSelect restores it when a click or key leaves nothing
    ''' selected.
    ''' </summary>
    Private m_BeforeSelected As Int32
    ''' <summary>
    ''' canceボタン表示切り替え
    ''' </summary>
    Public Property VisibleCancel() As Boolean
        Get
            Return Me.btnCancel.Visible
        End Get
        Set(ByVal value As Boolean)
            ' When hidden, the two buttons swap places. OK then takes CANCEL_LOCATION, and the
            ' hidden Cancel button is parked at OK_LOCATION.
            Me.btnCancel.Visible = value

            If (value = True) Then
                ' 表示の場合は元の位置に描画
                Me.btnOK.Location = OK_LOCATION
                Me.btnCancel.Location = CANCEL_LOCATION
            Else
                ' 非表示の場合はキャンセルの位置にOKを描画
                Me.btnOK.Location = CANCEL_LOCATION
                Me.btnCancel.Location = OK_LOCATION
            End If
        End Set
    End Property
    ''' <summary>
    ''' {0} is filled with the application's folder under LocalApplicationData, so the option file
    ''' is read from its Systemdata subfolder.
    ''' </summary>
    Private Const APPOPTION_FILE_NAME As String = "{0}\Systemdata\AppOption.xml"
    ''' <summary>
    ''' Template as loaded and, if needed, upgraded by loadTemplate. doApplyTemplate reads both of
    ''' its lists by the selected row index.
    ''' </summary>
    Private m_Template As v2.Plugin.InterfaceDefine.Template.CTemplate
    ''' <summary>
    ''' User info in the V30B format. It is built from the default template on load and again from
    ''' the selected template on OK.
    ''' </summary>
    Private m_UserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo
    Private m_SortColumn As Integer
    Private m_ListViewControl As v2.Library.GUI.ListViewLibrary.CListViewControl

    Public Property UserInfo() As CUserInfo
        Get
            Return Me.m_UserInfo
        End Get
        Set(ByVal value As CUserInfo)
            Me.m_UserInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Returns False until loadTemplate has run, since m_Template is Nothing before then.
    ''' </summary>
    Public ReadOnly Property TemplateAutoApply() As Boolean
        Get
            If (Me.m_Template Is Nothing) = True Then
                Return False
            End If

            Return Me.m_Template.UserTemplateAutoApply
        End Get
    End Property

    Public Sub loadTemplate()
        ' テンプレート読み込み
        Me.m_Template = v2.Plugin.InterfaceDefine.Template.CTemplate.CreateInstance(TemplateFileName)
        ' The option file is passed into each older-to-newer AuthUserSetting conversion below.
        Dim appOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption = v2.Plugin.InterfaceDefine.AppOption.CAppOption.CreateInstance(String.Format(APPOPTION_FILE_NAME, Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\DRADEVIO\PSDA"))

        ' 新規時の処理
        If (Me.m_Template.UserTemplateListV50 Is Nothing) = True Then
            ' A template file without the newer list gets an empty one. The count check below then
            ' rebuilds it whenever the older list is not empty.
            Me.m_Template.UserTemplateListV50 = New v2.Plugin.InterfaceDefine.Template.CUserSettingTemplateCollectionV50
        End If

        ' Only counts are compared, so matching counts count as already in sync. For example,
        ' older 3 and newer 0 triggers a rebuild and a save, while 3 and 3 leaves the file
        ' untouched.
        If Not Me.m_Template.UserTemplateListV50.Count = Me.m_Template.UserTemplateList.Count Then
            Me.m_Template.UserTemplateListV50.Clear()

            Dim userSettingTemplateV50 As v2.Plugin.InterfaceDefine.Template.CUserSettingTemplateV50 = Nothing
            For Each userSettingTemplate As v2.Plugin.InterfaceDefine.Template.CUserSettingTemplate In Me.m_Template.UserTemplateList
                userSettingTemplateV50 = New v2.Plugin.InterfaceDefine.Template.CUserSettingTemplateV50

                ' The older setting is the source. The fresh newer template's own AuthUserSetting
                ' is the target that the converter fills, and it is written back afterwards.
                Dim AuthUserSettingV20 As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting = userSettingTemplate.Template.AuthUserSetting
                Dim AuthUserSettingV50 As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting = userSettingTemplateV50.Template.AuthUserSetting
                ' AuthUserSetting値による変換
                v4.DataConvertV50.UnityToUnity.V20toV50.UserAuth.CUser.ConvertAuthUserSetting(AuthUserSettingV20, AuthUserSettingV50, appOption)
                userSettingTemplateV50.Template.AuthUserSetting = AuthUserSettingV50

                ' Index, default flag, system flag and name are carried over unchanged, which
                ' keeps entry n of both lists describing the same template.
                userSettingTemplateV50.Index = userSettingTemplate.Index
                userSettingTemplateV50.IsDefault = userSettingTemplate.IsDefault
                userSettingTemplateV50.IsSystemTemplate = userSettingTemplate.IsSystemTemplate
                userSettingTemplateV50.TemplateName = userSettingTemplate.TemplateName
                ' A copy is stored, so the working object built in this pass is not the one held
                ' by the list.
                Me.m_Template.UserTemplateListV50.Add(userSettingTemplateV50.Copy())
            Next

            ' The upgrade is written back to the template file, so later loads find equal counts
            ' and skip the conversion.
            Me.m_Template.Save()
        End If

        ' getDefaultTemplate and V50TemplateAutoApply read this copy, which is taken after any
        ' upgrade and save.
        Me.m_TemplateV50 = Me.m_Template.Copy

        ' Must run after the copy above, because getDefaultTemplate reads the newer list from
        ' m_TemplateV50.
        getDefaultTemplate()
    End Sub
    Private Sub getDefaultTemplate()
        Dim userInfoV30 As New v3.DataObjectV30.Device.UserAuth.CUserInfo
        Dim userInfoCollectionV20 As New v2.DataObject.Device.UserAuth.CUserInfoCollection
        Dim userInfoV50 As New v4.DataObjectV50.Device.UserAuth.CUserInfo
        ' Only the first template flagged IsDefault is used. If none is flagged, m_UserInfo keeps
        ' whatever value it had, such as one set through UserInfo.
        For Each userInfo As v2.Plugin.InterfaceDefine.Template.CUserSettingTemplate In Me.m_Template.UserTemplateList
            If userInfo.IsDefault Then
                Dim userInfoV20 As v2.DataObject.Device.UserAuth.CUserInfo = userInfo.Template
                ' Conversion runs older format to V30 and then to V30B. Function limits that the
                ' older format lacks are all taken from its single IsEnableOther flag.
                userInfoV30 = v3.DataConvertV30.UnityToUnity.V20toV30.UserAuth.CUser.ConvertItem(userInfoV20, userInfoV30)
                Me.m_UserInfo = DataConvert.CUserConvert.v30ToV30B(userInfoV30)
                ' AuthUserSetting値による変換
                Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = userInfoV20.AuthUserSetting.FunctionLimit.IsEnableOther
                Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = userInfoV20.AuthUserSetting.FunctionLimit.IsEnableOther
                Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = userInfoV20.AuthUserSetting.FunctionLimit.IsEnableOther
                Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = userInfoV20.AuthUserSetting.FunctionLimit.IsEnableOther
                Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead = userInfoV20.AuthUserSetting.FunctionLimit.IsEnableOther
                Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = userInfoV20.AuthUserSetting.FunctionLimit.IsEnableOther
                Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableFileUpload = userInfoV20.AuthUserSetting.FunctionLimit.IsEnableOther
                Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableFileDownload = userInfoV20.AuthUserSetting.FunctionLimit.IsEnableOther
                Exit For
            End If
        Next
        ' V50の項目を反映
        userInfoV50 = Me.m_TemplateV50.UserTemplateListV50.Item(Me.m_TemplateV50.UserTemplateList.DefaultIndex).Template
        ' DefaultIndex is taken from the older list and used to index the newer list, which relies
        ' on the two lists being parallel. The copy keeps every V30B value, and only the
        ' function-limit fields below are overwritten with values from the newer template.
        Me.m_UserInfoV50 = Me.m_UserInfo.Copy()
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.EnableCopy2 = userInfoV50.AuthUserSetting.FunctionLimit.EnableCopy2
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.EnableFaxSend2 = userInfoV50.AuthUserSetting.FunctionLimit.EnableFaxSend2
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.EnablePrint2 = userInfoV50.AuthUserSetting.FunctionLimit.EnablePrint2
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.EnablePrintSend2 = userInfoV50.AuthUserSetting.FunctionLimit.EnablePrintSend2
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.EnableScan2 = userInfoV50.AuthUserSetting.FunctionLimit.EnableScan2
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.EnableAddressManualInput = userInfoV50.AuthUserSetting.FunctionLimit.EnableAddressManualInput
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = userInfoV50.AuthUserSetting.FunctionLimit.IsEnableScanToUsb

        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = userInfoV50.AuthUserSetting.FunctionLimit.IsEnableMobilePrint
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = userInfoV50.AuthUserSetting.FunctionLimit.IsEnableWebBrowser
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.IsEnableFileUpload = userInfoV50.AuthUserSetting.FunctionLimit.IsEnableFileUpload
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.IsEnableFileDownload = userInfoV50.AuthUserSetting.FunctionLimit.IsEnableFileDownload
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.IsEnableUsbRead = userInfoV50.AuthUserSetting.FunctionLimit.IsEnableUsbRead
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = userInfoV50.AuthUserSetting.FunctionLimit.IsEnableAuthDevice


    End Sub
    Private Sub updateList()

        ' Rows are collected first and then added in one AddRange, so the list view redraws once.
        Dim listViews As New ArrayList
        Dim vLow As Int32 = 0
        For vIndex As Integer = vLow To Me.m_Template.UserTemplateList.Count - 1
            Dim userTemplate As v2.Plugin.InterfaceDefine.Template.CUserSettingTemplate = Me.m_Template.UserTemplateList.Item(vIndex)
            ' Reads the newer list at the same index, which relies on loadTemplate having made
            ' both lists equal in length.
            Dim userTemplateV50 As v2.Plugin.InterfaceDefine.Template.CUserSettingTemplateV50 = Me.m_Template.UserTemplateListV50.Item(vIndex)
            Dim listViewItem As ListViewItem

            Dim index As Integer
            ' The first column shows the 1-based position, and a trailing asterisk marks the
            ' default. For example, a default template at index 0 shows as "1*" and the next one
            ' as "2".
            If userTemplate.IsDefault Then
                index = vIndex + 1
                listViewItem = New ListViewItem(CStr(index & "*"))
            Else
                index = vIndex + 1
                listViewItem = New ListViewItem(CStr(index))
            End If
            listViewItem.SubItems.Add(userTemplate.TemplateName)
            ' The print-enabled text appears twice, once from the older setting and once from the
            ' newer one, so the two formats can be compared side by side.
            listViewItem.SubItems.Add(CStringUtility.GetUserPrintEnabled(userTemplate.Template.AuthUserSetting))
            listViewItem.SubItems.Add(CStringUtility.GetUserPrintEnabled(userTemplateV50.Template.AuthUserSetting))

            ' The limit text is built from the older template's total, colour and black-and-white
            ' print limits.
            listViewItem.SubItems.Add(CStringUtility.GetLimitManage(userTemplate.Template.AuthUserSetting.TotalPrint, _
                        userTemplate.Template.AuthUserSetting.ColorPrint, userTemplate.Template.AuthUserSetting.BwPrint))

            listViews.Add(listViewItem)
        Next

        Dim items(listViews.Count - 1) As ListViewItem
        Dim loopLow As Integer = 0
        For loopCount As Integer = loopLow To listViews.Count - 1
            items(loopCount) = CType(listViews(loopCount), ListViewItem)
        Next

        Me.ltvTemplte.BeginUpdate()
        Me.ltvTemplte.Items.AddRange(items)
        ' All selection and focus is cleared before the first row is chosen, so exactly one row is
        ' selected after loading.
        For Each listViewItem As ListViewItem In Me.ltvTemplte.Items
            listViewItem.Selected = False
            listViewItem.Focused = False
        Next
        If Me.ltvTemplte.Items.Count > 0 Then
            Me.ltvTemplte.Items(0).Selected = True
            Me.ltvTemplte.Items(0).Focused = True
            Me.ltvTemplte.Items(0).EnsureVisible()
            ' Sets the starting point for forceSelect, so row 0 is restored if the user clicks
            ' away.
            m_BeforeSelected = 0
        End If
        Me.ltvTemplte.EndUpdate()
    End Sub

    ''' <summary>The template list's columns.</summary>
    Private Sub initList()
        ' Columns must exist before updateList adds rows with subitems.
        common.CTemplateListView.InitListView(ltvTemplte)
    End Sub

    Private Sub FSelectTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Common.CUtil.InitFormStyle(Me)

        ' 一括リソース処理
        Resource.CResourceUtility.SetResource(Me, Me.ToolTip1)

        ' Columns are set up first, then templates are loaded, then rows are built from the loaded
        ' templates, in that order.
        Me.initList()

        ' テンプレート読み込み
        Me.loadTemplate()

        ' リストアイテムの作成
        Me.updateList()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' テンプレートが未選択の場合
        If Me.ltvTemplte.SelectedIndices.Count = 0 Then
            ' No selection returns No instead of OK and leaves both user-info objects unchanged.
            Me.DialogResult = Windows.Forms.DialogResult.No
            Return
        End If

        ' The user info is rebuilt before DialogResult is set, so the caller reads values for the
        ' chosen row.
        Me.doApplyTemplate()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub doApplyTemplate()
        Dim userInfoV30 As New v3.DataObjectV30.Device.UserAuth.CUserInfo
        Dim userInfoCollectionV20 As New v2.DataObject.Device.UserAuth.CUserInfoCollection

        ' The selected row index is used directly as the template index. This holds because
        ' updateList adds rows in list order.
        Dim userInfo As v2.DataObject.Device.UserAuth.CUserInfo = Me.m_Template.UserTemplateList.Item(Me.ltvTemplte.SelectedIndices(0)).Template

        ' The same older-to-V30B conversion and IsEnableOther mapping as in getDefaultTemplate,
        ' applied to the selected template.
        userInfoV30 = v3.DataConvertV30.UnityToUnity.V20toV30.UserAuth.CUser.ConvertItem(userInfo, userInfoV30)
        Me.m_UserInfo = DataConvert.CUserConvert.v30ToV30B(userInfoV30)
        ' AuthUserSetting値による変換
        Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = userInfo.AuthUserSetting.FunctionLimit.IsEnableOther
        Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = userInfo.AuthUserSetting.FunctionLimit.IsEnableOther
        Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = userInfo.AuthUserSetting.FunctionLimit.IsEnableOther
        Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = userInfo.AuthUserSetting.FunctionLimit.IsEnableOther
        Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead = userInfo.AuthUserSetting.FunctionLimit.IsEnableOther
        Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = userInfo.AuthUserSetting.FunctionLimit.IsEnableOther
        Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableFileUpload = userInfo.AuthUserSetting.FunctionLimit.IsEnableOther
        Me.m_UserInfo.AuthUserSetting.FunctionLimit.IsEnableFileDownload = userInfo.AuthUserSetting.FunctionLimit.IsEnableOther


        ' V50の項目を反映
        Dim userInfoV50 As New v4.DataObjectV50.Device.UserAuth.CUserInfo
        ' Unlike getDefaultTemplate, this reads the newer entry from m_Template rather than from
        ' the m_TemplateV50 copy, at the selected row index.
        userInfoV50 = Me.m_Template.UserTemplateListV50.Item(Me.ltvTemplte.SelectedIndices(0)).Template
        ' The V30B copy keeps the converted values, and only the listed function limits are
        ' replaced with values from the newer template.
        Me.m_UserInfoV50 = Me.m_UserInfo.Copy()
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.EnableCopy2 = userInfoV50.AuthUserSetting.FunctionLimit.EnableCopy2
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.EnableFaxSend2 = userInfoV50.AuthUserSetting.FunctionLimit.EnableFaxSend2
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.EnablePrint2 = userInfoV50.AuthUserSetting.FunctionLimit.EnablePrint2
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.EnablePrintSend2 = userInfoV50.AuthUserSetting.FunctionLimit.EnablePrintSend2
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.EnableScan2 = userInfoV50.AuthUserSetting.FunctionLimit.EnableScan2
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.EnableAddressManualInput = userInfoV50.AuthUserSetting.FunctionLimit.EnableAddressManualInput
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = userInfoV50.AuthUserSetting.FunctionLimit.IsEnableScanToUsb

        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = userInfoV50.AuthUserSetting.FunctionLimit.IsEnableMobilePrint
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = userInfoV50.AuthUserSetting.FunctionLimit.IsEnableWebBrowser
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.IsEnableFileUpload = userInfoV50.AuthUserSetting.FunctionLimit.IsEnableFileUpload
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.IsEnableFileDownload = userInfoV50.AuthUserSetting.FunctionLimit.IsEnableFileDownload
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.IsEnableUsbRead = userInfoV50.AuthUserSetting.FunctionLimit.IsEnableUsbRead
        Me.m_UserInfoV50.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = userInfoV50.AuthUserSetting.FunctionLimit.IsEnableAuthDevice

    End Sub

    Private Sub ltvTemplte_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ltvTemplte.KeyUp
        Me.forceSelect()
    End Sub
    Private Sub ltvTemplte_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ltvTemplte.MouseUp
        Me.forceSelect()
    End Sub
    ''' <summary>
    ''' Runs after key and mouse releases so the list never stays without a selection. A release
    ''' that leaves no row selected reselects the remembered row. Any other release records the
    ''' first selected row.
    ''' </summary>
    Private Sub forceSelect()
        If Me.ltvTemplte.Items.Count = 0 Then
            Return
        End If
        If Me.ltvTemplte.SelectedIndices.Count = 0 Then
            ' A remembered index out of range falls back to row 0. For example, with 3 rows a
            ' stored 5 becomes 0.
            If (Me.m_BeforeSelected < 0) OrElse (Me.m_BeforeSelected > Me.ltvTemplte.Items.Count - 1) Then
                Me.m_BeforeSelected = 0
            End If
            Me.ltvTemplte.Items(Me.m_BeforeSelected).Selected = True
        Else
            Me.m_BeforeSelected = Me.ltvTemplte.SelectedIndices(0)
        End If
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens help using the namespace, navigator and keyword that HelpProvider1 holds for this
        ' form.
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpNavigator(Me), Me.HelpProvider1.GetHelpKeyword(Me))
    End Sub

    ''' <summary>
    ''' CUserInfo here resolves to the V30B type through the imports, so this value is a V30B object
    ''' whose newer function limits were copied from the newer template.
    ''' </summary>
    Public Property UserInfoV50() As CUserInfo
        Get
            Return Me.m_UserInfoV50
        End Get
        Set(ByVal value As CUserInfo)
            Me.m_UserInfoV50 = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the auto-apply flag from the copy taken after loading, and returns False before
    ''' loadTemplate runs.
    ''' </summary>
    Public ReadOnly Property V50TemplateAutoApply() As Boolean
        Get
            If (Me.m_TemplateV50 Is Nothing) = True Then
                Return False
            End If

            Return Me.m_TemplateV50.UserTemplateAutoApply
        End Get
    End Property
    Private m_TemplateV50 As v2.Plugin.InterfaceDefine.Template.CTemplate
    ''' <summary>
    ''' Set by getDefaultTemplate on load and by doApplyTemplate on OK. Each time it is a copy of
    ''' m_UserInfo with newer-format limit fields added.
    ''' </summary>
    Private m_UserInfoV50 As v3.DataObjectV30B.Device.UserAuth.CUserInfo
End Class
End Namespace
