' Validates the user-edit form's input before saving and captures biometric and FeliCa data for
' the users being edited. doCheck walks the form's controls recursively and runs the validator's
' per-field rules on tagged controls. It then applies user name, password, card-ID and
' duplicate-name rules that depend on which API version flags are set, and the first failure shows
' a message, focuses the field and returns False. The bio-read handlers load a plugin form by
' reflection, exchange data with it through a Hashtable in showJoumonForm, and copy the captured
' templates into the CUserInfo entries of m_EditUserList that an EnableAuthDevice bit or a Modify
' flag selects. The FeliCa handler does the same with a card-reader dialog, and each handler ends
' with updateButtonEnable.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.CommandExecuter
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.ConversionTable.DataName
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.ConversionTable.User
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.DataCheck.Fixed
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.Parameter


Namespace Wizard.user.editor
  Partial Public Class FUserEdit
    Inherits System.Windows.Forms.Form

#Region "Controls"

#End Region

#Region "Fields"


#End Region

#Region "Constants"

    '20140131 項番227 FUserEntryからコピー
    '20140131 項番227 FUserEntryからコピー END

    Private Const RESX_STRINGv4 As String = "([\x20-\x21]|[\x23-\x7e]|[\u00A1-\u00AC]|[\u00AE-\u00FF])*"
    ''' <summary>
    ''' Both patterns are passed to chkLatin as the allowed-character set for passwords: v4 under
    ''' the V4/Citrine flag and v5 under the V5 flag. Each is one character class repeated with *,
    ''' and every range of the v4 pattern is covered by v5, which adds further ranges.
    ''' </summary>
    Private Const RESX_STRINGv5 As String = "([\x20-\x21]|[\x23-\x7e]|[\xA1-\xFF]|[\u00A1-\u00FF]|[\u0100-\u0107]|[\u010C-\u0113]|[\u0116-\u011B]|[\u011E-\u011F]|[\u0122-\u0123]|[\u0128-\u012B]|[\u012E-\u0131]|[\u0136-\u013E]|[\u0141-\u0148]|[\u014A-\u014D]|[\u0150-\u0151]|[\u0154-\u015B]|[\u015E-\u016B]|[\u016E-\u0173]|[\u0179-\u017E]|[\u02C7]|[\u02D8-\u02D9]|[\u02DB]|[\u02DD]|[\u037A]|[\u0384-\u0386]|[\u0388-\u038A]|[\u038C]|[\u038E-\u03CE]|[\u0401-\u045F]|[\u2015]|[\u2018-\u2019]|[\u20AC]|[\u20AF]|[\u2116])*"

#End Region

#Region "Public Fields"

#End Region

#Region "Input Check Fucntions"
    ''' <summary>
    ''' 入力チェック
    ''' </summary>
    ''' <param name="targetControls">チェック対象となるコントロールファイル</param>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    Private Function doCheck(ByVal targetControls As Control.ControlCollection) As Boolean

      ''------共通項目属性ギー
      Dim myerrKey As ERR_STATUS
      ' myerrKey and myerrMsg are filled by the validator calls on failure and then handed to
      ' ShowValidateError; myerrMsg is reset again before the password checks.
      Dim myerrMsg As String = ""
      '文字制限のため
      Dim myIsOpenAPIV3 As Boolean = Me.myIsOpenAPIV3
      ' The three version flags are read once into locals. Each block below tests one flag on its
      ' own, so if more than one is True, every matching rule set applies.
      Dim myIsOpenAPIV4andCitrine As Boolean = Me.myIsOpenAPIV4andCitrine
      Dim myIsOpenAPIV5 As Boolean = Me.myIsOpenAPIV5

      For Each myctl As Control In targetControls

        ' Only controls that have a Tag, are enabled, and whose Tag string is a key in
        ' m_ValidateObject.KeyList get the per-field check; disabled controls are skipped.
        If myctl.Tag IsNot Nothing Then
          If myctl.Enabled Then
            Dim controlName As String = Convert.ToString(myctl.Tag)
            If m_ValidateObject.KeyList.Contains(controlName) Then
              ' The first failing control ends the whole validation; its error key and message
              ' come back through the ByRef arguments.
              If m_ValidateObject.DoCheck(controlName, myctl.Text, myerrKey, myerrMsg) = False Then
                CResourceUtility.ShowValidateError(myerrKey, myerrMsg)
                myctl.Focus()
                Return False
              End If
            End If
          End If
        End If

        ' The recursive call runs this entire function for the child collection, including the
        ' form-level checks below, so those also run at every nesting level; a False from any
        ' level stops the outer loop.
        If doCheck(myctl.Controls) = False Then
          Return False

        End If
      Next


      'ユーザー名のチェック
      If Me.txtUserName.Text IsNot Nothing Then
        ' Uppercasing both sides makes the reserved-name test case-insensitive, so "admin",
        ' "Admin" and "ADMIN" are all rejected. An empty name falls to Case Else and skips the
        ' length checks.
        Select Case Me.txtUserName.Text.ToUpper
          Case "Public".ToUpper, "BoxAdmin".ToUpper, "Admin".ToUpper
            CResourceUtility.ShowValidateError(ERR_STATUS.USER_NAME_WORD, "")
            Me.txtUserName.Focus()
            Return False
          Case Else
            If Not String.IsNullOrEmpty(Me.txtUserName.Text) Then
              ''20140131 項番227
              Dim parentControl As String = Convert.ToString(Me.txtUserName.Tag)
              If myIsOpenAPIV3 Then
                '半角
                If Me.txtUserName.Text.Length > 64 Then
                  CResourceUtility.ShowValidateError(ERR_STATUS.MaxLength, "")
                  Me.txtUserName.Focus()
                  Return False
                End If
              End If
              ' For V4/Citrine and for V5, AndAlso requires both limits: chkMaxLengthUTF8 with 192
              ' and at most 64 characters. A 70-character name fails on the character count
              ' whatever the UTF-8 check returns; V3 has only the 64-character cap.
              If myIsOpenAPIV4andCitrine Then
                'UTF8
                If Not (m_ValidateObject.chkMaxLengthUTF8(Me.txtUserName.Text, 192) AndAlso Me.txtUserName.Text.Length <= 64) Then
                  CResourceUtility.ShowValidateError(ERR_STATUS.MaxLength, "")
                  Me.txtUserName.Focus()
                  Return False
                End If
              End If
              If myIsOpenAPIV5 Then
                'Unicode
                '20161102 item 1904 start UTF-8の同仕様統一
                If Not (m_ValidateObject.chkMaxLengthUTF8(Me.txtUserName.Text, 192) AndAlso Me.txtUserName.Text.Length <= 64) Then
                  '20161102 item 1904 end
                  CResourceUtility.ShowValidateError(ERR_STATUS.MaxLength, "")
                  Me.txtUserName.Focus()
                  Return False
                End If
              End If
            End If
        End Select
      End If

      'パスワードのチェック
      If Me.txtPassword.Enabled AndAlso Me.txtPassword.Text IsNot Nothing Then
        ' The agreement check runs against m_DispTargetDeviceList whenever the box is enabled,
        ' even for an empty password and even when IsShow is already True.
        If Me.IsPasswordAgreement Then
          If m_ValidateObject.PasswordAgreementOk(Me.txtPassword.Text, m_DispTargetDeviceList) = False Then
            MessageBox.Show(CResourceUtility.getResource("ValidateError_Password_Agreement"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtPassword.Focus()
            Return False
          End If
        End If
        ' Format and length checks run only for a non-empty password while IsShow is False. IsShow
        ' is set True once they pass, so later calls to doCheck, including the recursive ones,
        ' skip them while it stays True.
        If Me.txtPassword.Text.Length > 0 AndAlso Me.IsShow = False Then
          Dim parentControl As String = Convert.ToString(Me.txtPassword.Tag)
          myerrMsg = ""
          Dim ret As Boolean
          ' V3 uses RESX_STRING with a plain 64-character cap, V4/Citrine uses RESX_STRINGv4 with
          ' the same cap, and V5 uses RESX_STRINGv5 with the same 192/64 pair as the user name.
          If myIsOpenAPIV3 Then
            ''半角のチェック
            ret = m_ValidateObject.chkLatin(Me.txtPassword.Text, parentControl, myerrKey, myerrMsg, RESX_STRING)
            If Not ret Then
              CResourceUtility.ShowValidateError(myerrKey, myerrMsg)
              Me.txtPassword.Focus()
              Return False
            End If
            If Me.txtPassword.Text.Length > 64 Then
              CResourceUtility.ShowValidateError(ERR_STATUS.MaxLength, "")
              Me.txtPassword.Focus()
              Return False
            End If
          End If
          If myIsOpenAPIV4andCitrine Then
            'UTF8
            ret = m_ValidateObject.chkLatin(Me.txtPassword.Text, parentControl, myerrKey, myerrMsg, RESX_STRINGv4)
            If Not ret Then
              CResourceUtility.ShowValidateError(myerrKey, myerrMsg)
              Me.txtPassword.Focus()
              Return False
            End If
            If Me.txtPassword.Text.Length > 64 Then
              CResourceUtility.ShowValidateError(ERR_STATUS.MaxLength, "")
              Me.txtPassword.Focus()
              Return False
            End If
          End If
          If myIsOpenAPIV5 Then
            'Unicode
            ret = m_ValidateObject.chkLatin(Me.txtPassword.Text, parentControl, myerrKey, myerrMsg, RESX_STRINGv5)
            If Not ret Then
              CResourceUtility.ShowValidateError(myerrKey, myerrMsg)
              Me.txtPassword.Focus()
              Return False
            End If
            '20161102 item 1904 start UTF-8の同仕様統一
            If Not (m_ValidateObject.chkMaxLengthUTF8(Me.txtPassword.Text, 192) AndAlso Me.txtPassword.Text.Length <= 64) Then
              '20161102 item 1904 end
              CResourceUtility.ShowValidateError(ERR_STATUS.MaxLength, "")
              Me.txtPassword.Focus()
              Return False
            End If
          End If
          Me.IsShow = True
        End If
      End If
      Dim SetControlValue As Integer
      ' SetControlValue is 1 only for an enabled, editable box. In the test that follows, Integer
      ' And Boolean turns Checked into -1 or 0: 1 And -1 = 1 runs the checks, while 0 And -1 or 1
      ' And 0 = 0 skips them.
      If Me.txtFelicaCardID.Enabled = False OrElse Me.txtFelicaCardID.ReadOnly = True Then
        SetControlValue = 0
      Else
        SetControlValue = 1
      End If
      'フェリカカードIDが入力されている場合はチェックを行う
      If (SetControlValue And Me.rdoFelicaInput.Checked) Then
        ' The text must pass CStringUtility.checkLength with 16, then isHex on its uppercased
        ' form. On failure, the tab at m_FelicaTabIndex is selected first so the focused box is on
        ' the page being shown.
        Dim myFelicaCardIDLen As Integer = 16
        If CStringUtility.checkLength(Me.txtFelicaCardID.Text, myFelicaCardIDLen) = False Then
          MessageBox.Show(CResourceUtility.getResource("ValidateError_Format"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
          Me.tabUserData.SelectedIndex = m_FelicaTabIndex
          Me.txtFelicaCardID.Focus()
          Return False
        End If
        If CStringUtility.isHex(Me.txtFelicaCardID.Text.ToUpper) = False Then
          MessageBox.Show(CResourceUtility.getResource("ValidateError_NotHex"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
          Me.tabUserData.SelectedIndex = m_FelicaTabIndex
          Me.txtFelicaCardID.Focus()
          Return False
        End If
      End If


      If Me.txtMIFARECardID.Enabled = False OrElse Me.txtMIFARECardID.ReadOnly = True Then
        SetControlValue = 0
      Else
        SetControlValue = 1
      End If
      'MIFAREカードIDが入力されている場合はチェックを行う
      If (SetControlValue And Me.rdoMifareInput.Checked) Then
        ' These are the same two checks for MIFARE, with length 8 and m_MifareTabIndex.
        ' SetControlValue was recomputed from this box's own state just above.
        Dim myMIFAREIDLen As Integer = 8
        If CStringUtility.checkLength(Me.txtMIFARECardID.Text, myMIFAREIDLen) = False Then
          MessageBox.Show(CResourceUtility.getResource("ValidateError_Format"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
          Me.tabUserData.SelectedIndex = m_MifareTabIndex
          Me.txtMIFARECardID.Focus()
          Return False
        End If
        If CStringUtility.isHex(Me.txtMIFARECardID.Text.ToUpper) = False Then
          MessageBox.Show(CResourceUtility.getResource("ValidateError_NotHex"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
          Me.tabUserData.SelectedIndex = m_MifareTabIndex
          Me.txtMIFARECardID.Focus()
          Return False
        End If
      End If


      Dim exUserName As String = Me.txtUserName.Text
      ' This check runs last, so a reserved or overlong name is reported as such rather than as a
      ' duplicate. It is skipped when m_KeyList is Nothing.
      If Me.m_KeyList IsNot Nothing AndAlso Me.m_KeyList.Contains(exUserName) Then
        MessageBox.Show(CResourceUtility.getResource("ValidateError_Duplicate"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Me.txtUserName.Focus()
        Return False
      End If

      Return True

    End Function

    ''' <summary>
    ''' doCheck uses m_ValidateObject without a Nothing check, so this must be called before
    ''' validation runs.
    ''' </summary>
    Public Sub SetValidateObject(ByVal oValidator As DataCheck.CValidator)
      m_ValidateObject = oValidator
    End Sub

#End Region

#Region "Click Events"

    Private Sub btnBioRead101_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBioRead101_Acs.Click
      ' The Hashtable carries the request to showJoumonForm and its answer back; only entries of
      ' m_StoredTemplateList that are neither Nothing nor empty are sent as TemplateList.
      Dim ht As New Hashtable()
      Dim cmpList As New Specialized.StringCollection()

      '登録されているテンプレートを生体認証プラグインに渡す
      For i As Integer = 0 To m_StoredTemplateList.Count - 1
        Dim strTemp As String = m_StoredTemplateList.Item(i)
        If (strTemp IsNot Nothing) AndAlso (Not "".Equals(strTemp)) Then
          cmpList.Add(strTemp)
        End If
      Next

      ht.Item("UserName") = Me.txtUserName.Text
      ht.Item("TemplateList") = cmpList
      ht.Item("Result") = False
      ht.Item("CpuType") = 0
      ht.Item("IV") = ""

      ' showJoumonForm returns False when the plugin cannot be loaded or the dialog is not closed
      ' with OK. In that case no user changes and only updateButtonEnable runs.
      If showJoumonForm(LoadJoumonForm(), ht) Then
        Me.lblBioStatus101.Text = CResourceUtility.getResource("EditStatus_MODIFY")
        Me.btnDeleteBio101.Enabled = True

        Dim res As Hashtable = ht

        ' The Result read here is the True that showJoumonForm stored just before it returned
        ' True.
        Dim myResult As Boolean = Convert.ToBoolean(res.Item("Result"))

        If myResult = True Then
          For Each ui As CUserInfo In m_EditUserList
            Dim myEnableAuthDevice As Integer = ui.EnableAuthDevice
            ' The bit with value 1 selects this reader. For example, 5 (binary 101) And 1 = 1
            ' updates the user, while 6 And 1 = 0 updates it only if its EditFlag is already
            ' Modify.
            If (myEnableAuthDevice And 1) = 1 OrElse ui.EditFlag = EEditFlag.Modify Then
              ui.UserAuthData.EditFlag = EEditFlag.Modify
              ui.UserAuthData.BioEditFlag = EEditFlag.Modify   '共通プロパティ分新たに加える。
              ui.UserAuthData.DeviceAuthMethod = "BiometricAuth"
              'テンプレートを保存する
              ui.UserAuthData.AuthDataBio = Convert.ToString(res.Item("UserTemplate"))
              ' The generic AuthData carries it too, as the card reads carry their IDs: the wizard's
              ' change check compares that one, so a finger enrolled again is written.
              ui.UserAuthData.AuthData = ui.UserAuthData.AuthDataBio
              ui.UserAuthData.AuthDataBioMatch = Convert.ToString(res.Item("MatchingTemplate"))
              ui.UserAuthData.BiometricAuthDeviceType = "Au101"
              ' The user's own EditFlag stays Modify and otherwise becomes Unchanged; the change
              ' itself is marked on UserAuthData.
              If ui.EditFlag = EEditFlag.Modify Then
                ui.EditFlag = EEditFlag.Modify
              Else
                ui.EditFlag = EEditFlag.Unchanged
              End If
            End If
          Next
          ' This is set once after the loop, from the same captured template written to the users.
          EnableBioData = Convert.ToString(res.Item("UserTemplate"))
        End If
      End If
      updateButtonEnable()
    End Sub

    Private Sub btnBioRead102_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBioRead102_Acs.Click
      Dim ht As New Hashtable()
      Dim cmpList As New Specialized.StringCollection()

      '登録されているテンプレートを生体認証プラグインに渡す
      For i As Integer = 0 To m_StoredTemplateList.Count - 1
        Dim strTemp As String = m_StoredTemplateList.Item(i)
        If (strTemp IsNot Nothing) AndAlso (Not "".Equals(strTemp)) Then
          cmpList.Add(strTemp)
        End If
      Next

      ht.Item("UserName") = Me.txtUserName.Text
      ht.Item("TemplateList") = cmpList
      ht.Item("Result") = False
      ht.Item("CpuType") = 0
      ht.Item("IV") = ""

      If showJoumonForm(LoadJoumonForm2(), ht) Then
        Me.lblBioStatus102.Text = CResourceUtility.getResource("EditStatus_MODIFY")
        Me.btnDeleteBio102.Enabled = True

        Dim res As Hashtable = ht

        Dim myResult As Boolean = Convert.ToBoolean(res.Item("Result"))

        If myResult = True Then
          For Each ui As CUserInfo In m_EditUserList
            '交換対象
            Dim myEnableAuthDevice As Integer = ui.EnableAuthDevice
            ' The bit with value 2 selects this reader: 6 And 2 = 2 updates the user, while 5 And
            ' 2 = 0 does not unless its EditFlag is Modify. This handler sets
            ' UserAuthData.EditFlag and BioEditFlag2 to Unchanged and leaves AuthData as it was.
            If (myEnableAuthDevice And 2) = 2 OrElse ui.EditFlag = EEditFlag.Modify Then
              ui.UserAuthData.EditFlag = EEditFlag.Unchanged
              ui.UserAuthData.DeviceAuthMethod = "BiometricAuth"

              ui.UserAuthData.BioEditFlag2 = EEditFlag.Unchanged
              'テンプレートを保存する
              ui.UserAuthData.AuthDataBio2 = Convert.ToString(res.Item("UserTemplate"))
              ui.UserAuthData.AuthDataBioMatch2 = Convert.ToString(res.Item("MatchingTemplate"))
              ui.UserAuthData.BiometricAuthDeviceType = "Au102"

              If ui.EditFlag = EEditFlag.Modify Then
                ui.EditFlag = EEditFlag.Modify
              Else
                ui.EditFlag = EEditFlag.Unchanged
              End If
            End If
            ' This is assigned inside the loop, so it gets the same template on each pass and
            ' keeps its previous value when m_EditUserList is empty.
            EnableBio2Data = Convert.ToString(res.Item("UserTemplate"))
          Next
        End If
      End If
      updateButtonEnable()
    End Sub
    ''' <summary>
    ''' 生体プラグインを読み込み画面を生成する
    ''' </summary>
    ''' <returns>画面のインスタンス</returns>
    ''' <remarks></remarks>
    Private Function LoadJoumonForm() As Bt.Library.UserAuth.BiometricPlugin.IJoumonForm

      ' The first public, non-abstract class with a base type whose name ends in JoumonMainForm is
      ' created through its public parameterless constructor. Any failure is caught and gives
      ' Nothing, whether a missing file, a type-load error, or an instance that DirectCast cannot
      ' turn into IJoumonForm. showJoumonForm treats Nothing as no plugin.
      Dim asm As Reflection.Assembly = Nothing
      Try
        asm = Reflection.Assembly.LoadFrom(getDLLPath)
        Dim types As Type() = asm.GetTypes
        For Each t As Type In types
          If t.IsClass AndAlso _
             t.IsPublic AndAlso _
             (t.IsAbstract = False) AndAlso _
             t.BaseType IsNot Nothing AndAlso _
             t.Name.EndsWith("JoumonMainForm") Then
            Return DirectCast(asm.CreateInstance(t.FullName), Bt.Library.UserAuth.BiometricPlugin.IJoumonForm)
          End If
        Next
        Return Nothing
      Catch ex As Exception
        Return Nothing
      Finally
        ' Clearing asm drops only the local reference; an assembly loaded with LoadFrom stays
        ' loaded in the application domain.
        asm = Nothing
      End Try

    End Function
    Private Function LoadJoumonForm2() As Bt.Library.UserAuth.BiometricPlugin.IJoumonForm

      Dim asm As Reflection.Assembly = Nothing
      Try
        ' getDLLPath2 builds the same path as getDLLPath, so both bio buttons load the same plugin
        ' assembly and differ only in which fields they write.
        asm = Reflection.Assembly.LoadFrom(getDLLPath2)
        Dim types As Type() = asm.GetTypes
        For Each t As Type In types
          If t.IsClass AndAlso _
             t.IsPublic AndAlso _
             (t.IsAbstract = False) AndAlso _
             t.BaseType IsNot Nothing AndAlso _
             t.Name.EndsWith("JoumonMainForm") Then
            Return DirectCast(asm.CreateInstance(t.FullName), Bt.Library.UserAuth.BiometricPlugin.IJoumonForm)
          End If
        Next
        Return Nothing
      Catch ex As Exception
        Return Nothing
      Finally
        asm = Nothing
      End Try

    End Function

    ''' <summary>
    ''' Shows the enrolment dialog that LoadJoumonForm gave (Nothing: not installed) for the user
    ''' name and registered templates of ht and, after OK, puts the templates it captured into ht
    ''' under the names the edit reads (UserTemplate, MatchingTemplate, Result). The dialog is
    ''' disposed once it has closed.
    ''' </summary>
    Private Function showJoumonForm(ByVal dialog As Bt.Library.UserAuth.BiometricPlugin.IJoumonForm, ByVal ht As Hashtable) As Boolean
      If dialog Is Nothing Then Return False
      ' The dialog must implement IDisposable, because DirectCast throws InvalidCastException
      ' otherwise and nothing here catches it. Using disposes the dialog on every return path,
      ' including cancel.
      Using DirectCast(dialog, IDisposable)
        dialog.UserName = Convert.ToString(ht.Item("UserName"))
        dialog.StoredTemplateList = DirectCast(ht.Item("TemplateList"), Specialized.StringCollection)
        If dialog.ShowDialog(Me) <> DialogResult.OK Then Return False
        ' The click handlers read back these three keys after a True return.
        ht.Item("UserTemplate") = dialog.CapturedStoreTemplate
        ht.Item("MatchingTemplate") = dialog.CapturedMatchTemplate
        ht.Item("Result") = True
        Return True
      End Using
    End Function

    Private Function getDLLPath() As String
      ' The path is built from Application.StartupPath with no existence check; a missing file
      ' makes LoadFrom throw, and the loader catches that.
      Dim asmfilename As String = Application.StartupPath & "\plugins\PSDA\runtime\BiometricPluginForBulkMaintenance.dll"
      Return asmfilename
    End Function
    Private Function getDLLPath2() As String
      Dim asmfilename As String = Application.StartupPath & "\plugins\PSDA\runtime\BiometricPluginForBulkMaintenance.dll"
      Return asmfilename
    End Function

    ''' <summary>
    ''' フェリカカード読み取りに成功したら、選択されているユーザーのフェリカに登録を行う
    ''' その後フェリカカードIDのテキストボックスに値を転記する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFelicaRead_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFelicaRead_Acs.Click
      Dim myICCardForm As Bt.Library.UserAuth.CICCardPlugin = New Bt.Library.UserAuth.CICCardPlugin()
      Dim targetControls As Specialized.StringCollection = New Specialized.StringCollection()
      myICCardForm.CardType = "Felica"
      myICCardForm.WithTypeA = False
      ' Any exception from the reader dialog is caught here and a message is shown. The finally block
      ' and updateButtonEnable still run.
      Try
        ' The dialog's result decides success. A false result shows the read-error message and
        ' changes no user.
        If myICCardForm.ShowDialog(Me) Then
          ' はい
          '   選択されているユーザーのフェリカカードIDリストに対して、インポートした値を追加
          For Each ui As CUserInfo In m_EditUserList
            ' The bit with value 4 selects FeliCa: 12 And 4 = 4 updates the user, while 8 And 4 =
            ' 0 does so only if its EditFlag is Modify. The card ID goes into AuthDataFelica with
            ' AuthDataType Felica, and both auth-data edit flags are set to Unchanged.
            If ((ui.EnableAuthDevice And 4) = 4) OrElse (ui.EditFlag = EEditFlag.Modify) Then
              If ui.EditFlag = EEditFlag.Modify Then
                ui.EditFlag = EEditFlag.Modify
              Else
                ui.EditFlag = EEditFlag.Unchanged
              End If
              ui.UserAuthData.EditFlag = EEditFlag.Unchanged
              ui.UserAuthData.FelicaEditFlag = EEditFlag.Unchanged
              ui.UserAuthData.AuthDataFelica = (myICCardForm.CardID)
              ui.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Felica
            End If
          Next
          EnableFelicaData = (myICCardForm.CardID)
          Me.lblFeliCaStatus.Text = CResourceUtility.getResource("EditStatus_MODIFY")
          ' The text box gets the same ID. doCheck validates that text only when the box is
          ' editable and manual input is selected.
          Me.txtFelicaCardID.Text = myICCardForm.CardID
        Else
          '    いいえ
          '     リストは更新しない
          MessageBox.Show(CResourceUtility.getResource("Message_ReadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
      Catch ex As Exception
        MessageBox.Show(CResourceUtility.getResource("Message_ReadError") & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Finally
        myICCardForm = Nothing
        ' Called in Finally, so it runs after a successful read, a failed read and an exception
        ' alike.
        arithmeticExceptionAvoid()
      End Try
      updateButtonEnable()
    End Sub
#End Region

  End Class
End Namespace
