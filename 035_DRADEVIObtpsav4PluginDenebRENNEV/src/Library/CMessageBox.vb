' Shows the plugin's message boxes and builds its progress texts, captioning every box with the
' title given to the constructor. Most public methods look a message up by ID through
' CResource.GetResource, may join it with caller text, and pass it to a private Disp helper. That
' helper picks the buttons and icon and calls MessageBox.Show, with or without an owner form. The
' warning overloads that take a form work differently: they store the message, parent and log file
' name in fields, then use Invoke to run ShowMessageBoxWarning on that form's thread, which shows
' FMsgBoxWithLog. The GetProgressMsg methods only format resource text and display nothing.
Option Strict On
Option Explicit On

Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Common


Namespace Library
    ''' <summary>
    ''' メッセージボックスクラス
    ''' </summary>
    Public Class CMessageBox

#Region " メンバー変数定義 "
        ' メッセージ ボックスのタイトル
        Private myMessageBoxTitle As String
        ''' <summary>
        ''' Log file name passed to FMsgBoxWithLog. The two-argument constructor sets it and each
        ''' ShowErrorMsgEx call replaces it, so later Invoke-path warnings on this instance reuse
        ''' the last name given.
        ''' </summary>
        Private myLogFileName As String
        ''' <summary>
        ''' myMessage, myParent and myDialogResult carry one pending warning from
        ''' DispWarningMsg(Form) or DispWarningMsgEx into ShowMessageBoxWarning, because the
        ''' delegate run on the form's thread takes no arguments. They hold only one message at a
        ''' time.
        ''' </summary>
        Private myMessage As String
        Private myTitle As String
        Private myDialogResult As DialogResult
        Private myParent As Form

#End Region

#Region " コンストラクタ "
        Public Sub New(ByVal _MessageBoxTitle As String, ByVal _LogFile As String)
            myMessageBoxTitle = _MessageBoxTitle
            myLogFileName = _LogFile
        End Sub

        ''' <summary>
        ''' Leaves myLogFileName as Nothing until ShowErrorMsgEx supplies one.
        ''' </summary>
        Public Sub New(ByVal _MessageBoxTitle As String)
            myMessageBoxTitle = _MessageBoxTitle
        End Sub
#End Region

#Region " メッセージ表示 "

        ''' <summary>
        ''' エラー メッセージ表示 (Yes, No)
        ''' </summary>
        ''' <param name="sMessage">エラー メッセージ</param>
        ''' <param name="oParentForm">親フォーム</param>
        Private Function DispYesNoMsg(ByVal oParentForm As Form, ByVal sMessage As String) As DialogResult

            ' With a parent form the box is shown with that form as its owner; with Nothing it has
            ' no owner.
            If oParentForm Is Nothing Then

                Return MessageBox.Show(sMessage, Me.myMessageBoxTitle, _
                                       MessageBoxButtons.YesNo, _
                                       MessageBoxIcon.Question)
            Else
                Return MessageBox.Show(oParentForm, sMessage, Me.myMessageBoxTitle, _
                                        MessageBoxButtons.YesNo, _
                                        MessageBoxIcon.Question)
            End If

        End Function

        ''' <summary>
        ''' 情報 メッセージ表示
        ''' </summary>
        ''' <param name="sMessage">エラー メッセージ</param>
        ''' <param name="oParentForm">親フォーム</param>
        Private Function DispInfomationMsg(ByVal oParentForm As Form, ByVal sMessage As String) As DialogResult

            If oParentForm Is Nothing Then
                Return MessageBox.Show(sMessage, Me.myMessageBoxTitle, _
                                       MessageBoxButtons.OK, _
                                       MessageBoxIcon.Information)
            Else
                Return MessageBox.Show(oParentForm, sMessage, Me.myMessageBoxTitle, _
                                       MessageBoxButtons.OK, _
                                       MessageBoxIcon.Information)
            End If

        End Function
#Region "Common Control Agent"
        ''' <summary>
        ''' 警告 メッセージ表示
        ''' </summary>
        ''' <param name="sMessage">エラー メッセージ</param>
        ''' <param name="oParentForm">親フォーム</param>
        Private Function DispWarningMsg(ByVal oParentForm As Form, ByVal sMessage As String) As DialogResult
            ' oParentForm must not be Nothing, because Invoke is called on it. Invoke runs
            ' ShowMessageBoxWarning on the thread that created the form's handle and waits for it
            ' to finish, so myDialogResult is already set when it is read here, and it is always
            ' OK.
            myMessage = sMessage
            myParent = oParentForm
            oParentForm.Invoke(New showMessageDelegate(AddressOf ShowMessageBoxWarning))
            Return myDialogResult
        End Function
#End Region
        ''' <summary>
        ''' 警告 メッセージ表示
        ''' </summary>
        ''' <param name="sMessage">エラー メッセージ</param>
        Private Function DispWarningMsg(ByVal sMessage As String) As DialogResult
            ' Exclamation icon with only an OK button and no owner form.
            Return MessageBox.Show(sMessage, Me.myMessageBoxTitle, _
                                   MessageBoxButtons.OK, _
                                   MessageBoxIcon.Exclamation)
        End Function
        ''' <summary>
        ''' エラー メッセージ表示
        ''' </summary>
        ''' <param name="sMessage">エラー メッセージ</param>
        Private Function DispErrorMsg(ByVal sMessage As String) As DialogResult
            ' Error icon with only an OK button and no owner form.
            Return MessageBox.Show(sMessage, Me.myMessageBoxTitle, _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Error)
        End Function
        ''' <summary>
        ''' エラーメッセージを表示する
        ''' </summary>
        ''' <returns>DialogResult Enum(System.Windows.Forms)</returns>
        ''' <remarks>
        ''' DispErrorMsg(sMessage As String)</remarks>
        Public Function ShowSystemErrorMsg(ByVal sMessage As String) As DialogResult
            Return DispErrorMsg(sMessage)
        End Function

        ''' <summary>
        ''' 削除メッセージを表示する
        ''' </summary>
        ''' <param name="sResource">リソースID CResource</param>
        ''' <returns>DialogResult Enum(System.Windows.Forms)</returns>
        Public Function ShowDeleteConfirmMsg(ByVal sResource As String) As DialogResult   'E00032

            ' Shows Yes and No buttons with a Question icon, so the caller can read a decline
            ' from the result.
            Return DispYesNoMsg(Nothing, CResource.GetResource(sResource))

        End Function

        ''' <summary>
        ''' 更新確認メッセージを表示する
        ''' </summary>
        ''' <param name="sResource">リソースID CResource</param>
        ''' <returns>DialogResult Enum(System.Windows.Forms)</returns>
        ''' <remarks>選択したデバイス情報を更新しますか?
        ''' </remarks>
        Public Function ShowUpdateConfirmMsg(ByVal sResource As String) As DialogResult

            ' Same as the delete message: Yes and No buttons, so the caller can check for Yes.
            Return DispYesNoMsg(Nothing, CResource.GetResource(sResource))

        End Function

        ''' <summary>
        ''' 情報、確認メッセージを表示する
        ''' </summary>
        ''' <param name="sResource">リソースID CResource</param>
        ''' <param name="iButton">MessageBox.Show</param>
        ''' <remarks>確認
        '''     'E000001=選択中のユーザが一覧から削除されます。よろしいですか?
        '''     'E000002=選択中の部門が一覧から削除されます。よろしいですか?
        '''     'I00001=登録時に問題が発生しました。詳細は、ログを参照してください。
        '''     'I00003=読込時に問題が発生しました。詳細は、ログを参照して下さい。
        '''     'I00005=設定情報の保存に失敗しました。詳細は、ログファイルを参照してください。
        ''' </remarks>
        Public Function ShowConfirmMsg(ByVal sResource As String, _
                                  ByVal iButton As MessageBoxButtons, Optional ByVal sDetail As String = "") As DialogResult
            ' sDetail goes before the resource text with no separator: detail "Unit1: " and text
            ' "Saved." display "Unit1: Saved.". OK goes to the information box and YesNo to the
            ' question box. Any other button set, such as OKCancel, is shown with an Information
            ' icon.
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(Nothing, sDetail + CResource.GetResource(sResource))
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(Nothing, sDetail + CResource.GetResource(sResource))
                Case Else
                    Return MessageBox.Show(sDetail + CResource.GetResource(sResource), _
                                        myMessageBoxTitle, _
                                        iButton, _
                                        MessageBoxIcon.Information)
            End Select
        End Function
        ''' <summary>
        ''' 情報、確認メッセージを表示する
        ''' </summary>
        ''' <param name="sMessage">メッセージ</param>
        ''' <param name="iButton">MessageBox.Show</param>
        Public Function ShowConfirmMsgJapanese(ByVal sMessage As String, _
                                  ByVal iButton As MessageBoxButtons, Optional ByVal sDetail As String = "") As DialogResult
            ' Same routing as ShowConfirmMsg, but sMessage is displayed as given, with no resource
            ' lookup.
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(Nothing, sDetail + sMessage)
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(Nothing, sDetail + sMessage)
                Case Else
                    Return MessageBox.Show(sDetail + sMessage, _
                                        myMessageBoxTitle, _
                                        iButton, _
                                        MessageBoxIcon.Information)
            End Select
        End Function

        ''' <summary>
        ''' 情報、確認メッセージを表示する
        ''' </summary>
        ''' <param name="sResource">リソースID CResource</param>
        ''' <param name="iButton">MessageBox.Show</param>
        ''' <remarks>確認
        '''     'E000001=選択中のユーザが一覧から削除されます。よろしいですか?
        '''     'E000002=選択中の部門が一覧から削除されます。よろしいですか?
        '''     'I00001=登録時に問題が発生しました。詳細は、ログを参照してください。
        '''     'I00003=読込時に問題が発生しました。詳細は、ログを参照して下さい。
        '''     'I00005=設定情報の保存に失敗しました。詳細は、ログファイルを参照してください。
        ''' </remarks>
        Public Function ShowConfirmMsg(ByVal ParentForm As Form, ByVal sResource As String, _
                                  ByVal iButton As MessageBoxButtons, Optional ByVal sDetail As String = "") As DialogResult
            ' Same routing as the ownerless overload, but every branch shows the box with
            ' ParentForm as its owner.
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(ParentForm, sDetail + CResource.GetResource(sResource))
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(ParentForm, sDetail + CResource.GetResource(sResource))
                Case Else
                    Return MessageBox.Show(ParentForm, sDetail + CResource.GetResource(sResource), _
                                        myMessageBoxTitle, _
                                        iButton, _
                                        MessageBoxIcon.Information)
            End Select
        End Function

        ''' <summary>
        ''' 情報メッセージを表示する(Detail Message）
        ''' </summary>
        ''' <param name="ParentForm">メッセージを表示するフォーム</param>
        ''' <param name="sDetail">メッセージ詳細　</param>
        ''' <returns>DialogResult Enum(System.Windows.Forms)</returns>
        ''' <remarks>
        '''  例：<br />
        '''  DispInfomationMsg(Me,"登録に失敗しました。入力内容を見直して下さい")
        ''' </remarks>
        Public Function ShowDetailMsg(ByVal ParentForm As Form, ByVal sDetail As String) As DialogResult
            ' sDetail is shown as given, with no resource lookup.
            Return DispInfomationMsg(ParentForm, sDetail)
        End Function

        ''' <summary>
        ''' 警告メッセージ表示　
        ''' </summary>
        ''' <param name="sResource">CResource管理のリソースID</param>
        ''' <param name="sDetail">任意メッセージ</param>
        ''' <returns>DialogResult Enum(System.Windows.Forms)</returns>
        ''' <remarks>
        '''  <list type="bullet">
        '''  <item>
        '''  <term>E000004</term>
        '''  <description>名前を入力して下さい</description>
        '''  </item>
        '''  </list>
        '''  Exampe <br />
        '''    ShowErrorMsg("Message_SelectRegistedProgram")
        ''' </remarks>
        Public Function ShowErrorMsg( _
            ByVal sResource As String, Optional ByVal sDetail As String = "") As DialogResult

            ' Goes through the ownerless Exclamation box, not FMsgBoxWithLog, so the result comes
            ' from the user's click on OK.
            Return DispWarningMsg(sDetail + CResource.GetResource(sResource))

        End Function

        ''' <summary>
        ''' 警告メッセージの表示
        ''' </summary>
        ''' <param name="sResourceId">変換するリソースID</param>
        ''' <param name="sResource">メッセージの後に付加する文字列</param>
        Public Function ShowErrorMsg(ByVal sResourceId As String, ByVal sResource As String, _
                                     ByVal oParentForm As Form) As DialogResult
            ' Shows the resource text, then one space, then sResource as given: "Cannot connect."
            ' and "Unit1" display "Cannot connect. Unit1".
            Return DispWarningMsg(CResource.GetResource(sResourceId) + " " + sResource)
        End Function
        ''' <summary>
        ''' show warning message and specify parent form
        ''' </summary>
        ''' <param name="sResource">resource ID of the message</param>
        ''' <returns>dialog result</returns>
        Public Function ShowErrorMsg(ByVal oParentForm As Form, ByVal sResource As String, Optional ByVal sDetail As String = "") As DialogResult
            ' Uses the Invoke path, so oParentForm must not be Nothing. The dialog is
            ' FMsgBoxWithLog with the current myLogFileName, and the result is always OK.
            Return DispWarningMsg(oParentForm, sDetail + CResource.GetResource(sResource))
        End Function
        ''' <summary>
        ''' エラーメッセージを表示する
        ''' </summary>
        ''' <param name="sMessage">エラーメッセージ</param>
        ''' <param name="sDetail">任意メッセージ</param>
        Public Function ShowErrorMsgJapanese( _
         ByVal sMessage As String, Optional ByVal sDetail As String = "") As DialogResult
            ' sDetail is put in front of sMessage, and no resource lookup is made.
            Return DispWarningMsg(sDetail + sMessage)
        End Function
        ''' <summary>
        ''' 警告メッセージの表示
        ''' </summary>
        ''' <param name="sResource">変換するリソースID</param>
        ''' <param name="sCannotUseCharacters">使用できない記号</param>
        ''' <remarks>
        ''' 引数2：   "" 以外の場合、表示される
        ''' </remarks>
        Public Function ShowErrorMsgBackDetail(ByVal sResource As String, ByVal sCannotUseCharacters As String) As DialogResult
            Dim sDetailMsg As String = ""
            sDetailMsg &= CResource.GetResource(sResource)
            ' With an empty string only the resource text is shown. Otherwise the characters
            ' follow on a new line, so text "Invalid name." and "\/:" give two lines.
            If sCannotUseCharacters <> "" Then
                sDetailMsg &= vbCrLf & sCannotUseCharacters
            End If
            Return DispWarningMsg(sDetailMsg)
        End Function

        Public Sub ShowExceptionErrorMsg(ByVal objEx As Exception)
            ' The text is the exit resource, then the exception message, then two line breaks. The
            ' box is modal, so Application.Exit runs only after the user closes it. Exit asks the
            ' message loops to end and then returns, so the caller's code after this call still
            ' runs.
            ShowSystemErrorMsg(CResource.GetResource("Message_ExitSystem") & objEx.Message & vbCrLf & vbCrLf)

            ' If System Error : Exit application >>> finish soft
            Application.Exit()
        End Sub

        ''' <summary>
        ''' 情報、確認メッセージを表示する(Detail Message）
        ''' </summary>
        ''' <param name="sDetail">メッセージ詳細　</param>
        ''' <returns>DialogResult Enum(System.Windows.Forms)</returns>
        Public Function ShowConfirmMsgBackDetail(ByVal sResource As String, ByVal sDetail As String) As DialogResult
            ' Unlike ShowConfirmMsg, sDetail is appended after the resource text rather than
            ' placed before it.
            Return DispInfomationMsg(Nothing, CResource.GetResource(sResource) + sDetail)
        End Function

        ''' <summary>
        ''' 情報、確認メッセージを表示
        ''' </summary>
        ''' <param name="sResource">Resource ID</param>
        ''' <param name="iButton">MessageBoxButtons</param>
        Public Function ShowMsgWithProduct(ByVal sResource As String, _
                                   Optional ByVal iButton As MessageBoxButtons = MessageBoxButtons.OK) As DialogResult

            ' Same routing as ShowConfirmMsg without a detail string, except that other button
            ' sets are shown with no icon.
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(Nothing, CResource.GetResource(sResource))
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(Nothing, CResource.GetResource(sResource))
                Case Else
                    Return MessageBox.Show(CResource.GetResource(sResource), Me.myMessageBoxTitle, iButton)
            End Select
        End Function

        ''' <summary>
        ''' 確認メッセージを表示する(Yes, No)
        ''' </summary>
        ''' <param name="sResource">CResource管理のリソースID</param>
        '''  <returns>DialogResult Enum(System.Windows.Forms)</returns>
        ''' <remarks>例：<br />
        '''  ShowYesNoMsg("Message_HasDataInputChanged") <br />
        '''</remarks>
        Public Function ShowYesNoMsg(ByVal sResource As String) As DialogResult

            ' Ownerless question box. ShowCancelButtonMsg and ShowBackButtonMsg also use it.
            Return DispYesNoMsg(Nothing, CResource.GetResource(sResource))

        End Function

        ''' <summary>
        '''  確認メッセージを表示する(Yes, No)
        ''' </summary>
        ''' <param name="sResource">CResource管理のリソースID</param>
        '''  <returns>DialogResult Enum(System.Windows.Forms)</returns>
        ''' <remarks>例：<br />
        '''  ShowYesNoMsgDefaultNo("Message_HasDataInputChanged") default button is Button2
        '''</remarks>
        Public Function ShowYesNoMsgDefaultNo(ByVal sResource As String) As DialogResult

            ' Unlike ShowYesNoMsg, this uses a Warning icon and makes No the default button, so
            ' pressing Enter answers No.
            Return MessageBox.Show(CResource.GetResource(sResource), Me.myMessageBoxTitle, _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

        End Function

        ''' <summary>
        ''' 確認メッセージを表示する(Yes, No)
        ''' </summary>
        ''' <param name="sMessage">エラー メッセージ</param>
        Public Function ShowYesNoMsgNatural(ByVal sMessage As String) As DialogResult
            Return DispYesNoMsg(Nothing, sMessage)
        End Function

        ''' <summary>
        ''' Search MFP progress message
        ''' </summary>
        Public Function GetProgressMsgSearchMFP() As String
            ' The text is returned as stored, with no placeholders filled.
            Return CResource.GetResource("Message_ChangingName")
        End Function

        ''' <summary>
        ''' The resource text is a format string: {0} receives sIP and {1} receives sTrack, so "{1}
        ''' on {0}" with "A" and "B" gives "B on A". For a missing resource GetResource returns
        ''' Nothing, and String.Format then throws ArgumentNullException.
        ''' </summary>
        Public Function GetProgressMsgTrack(ByVal sResourceNo As String, ByVal sIP As String, ByVal sTrack As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sTrack)
        End Function

        ''' <summary>
        ''' Same pattern as GetProgressMsgTrack. This method and the ones below it differ only in
        ''' which value fills {1}.
        ''' </summary>
        Public Function GetProgressMsgUser(ByVal sResourceNo As String, ByVal sIP As String, ByVal sUser As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sUser)
        End Function

        Public Function GetProgressMsgAbbr(ByVal sResourceNo As String, ByVal sIP As String, ByVal sAbbr As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sAbbr)
        End Function

        Public Function GetProgressMsgGroup(ByVal sResourceNo As String, ByVal sIP As String, ByVal sGroup As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sGroup)
        End Function

        Public Function GetProgressMsgGroupAbbr(ByVal sResourceNo As String, ByVal sIP As String, ByVal sGroupAbbr As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sGroupAbbr)
        End Function

        Public Function GetProgressMsgTo(ByVal sResourceNo As String, ByVal sIP As String, ByVal sTo As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sTo)
        End Function

        Public Function GetProgressMsgProgram(ByVal sResourceNo As String, ByVal sIP As String, ByVal sProgram As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sProgram)
        End Function

        ''' <summary>
        ''' Only {0} is supplied, so a resource text that also uses {1} makes String.Format throw
        ''' FormatException.
        ''' </summary>
        Public Function GetProgressMsg(ByVal sResourceNo As String, Optional ByVal sIP As String = "") As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP)
        End Function

        ''' <summary>
        ''' Returns the text without formatting, so any braces are left as they are.
        ''' </summary>
        Public Function GetResultMsg(ByVal sResourceNo As String) As String
            Return CResource.GetResource(sResourceNo)
        End Function

        Public Function ShowConfirmMessage(ByVal sResourceNo As String, _
                                           ByVal ParamArray args() As Object) As Boolean
            ' args fill {0}, {1} and so on in order. Fewer args than placeholders throws
            ' FormatException. The box has OK and Cancel buttons.
            If MessageBox.Show(String.Format(CResource.GetResource(sResourceNo), args), myMessageBoxTitle, _
                           MessageBoxButtons.OKCancel) = DialogResult.OK Then
                Return True
            Else
                ' Reached on Cancel and also when the box is closed without choosing OK.
                Return False
            End If
        End Function

        Public Function ShowCancelButtonMsg(ByVal sResource As String) As DialogResult

            ' A Yes answer becomes Cancel and any other answer becomes None, so the caller
            ' receives a form-style result rather than the Yes/No choice.
            If Me.ShowYesNoMsg(sResource) = DialogResult.Yes Then
                Return DialogResult.Cancel
            Else
                Return DialogResult.None
            End If

        End Function

        Public Function ShowCancelButtonMsg(ByVal sResource As String, ByVal blnEdit As Boolean) As DialogResult
            ' When blnEdit is False, no box is shown and Cancel is returned at once.
            If blnEdit Then
                If Me.ShowYesNoMsg(sResource) = DialogResult.Yes Then
                    Return DialogResult.Cancel
                Else
                    Return DialogResult.None
                End If
            Else
                Return DialogResult.Cancel
            End If

        End Function

        Public Function ShowBackButtonMsg(ByVal sResource As String) As DialogResult

            ' Yes becomes No here, not Cancel, so callers can tell a confirmed back step apart
            ' from a confirmed cancel.
            If Me.ShowYesNoMsg(sResource) = DialogResult.Yes Then
                Return DialogResult.No
            Else
                Return DialogResult.None
            End If

        End Function

        Public Function ShowErrorMsgEx(ByVal ParentForm As Form, ByVal sResource As String, ByVal sFileName As String) As DialogResult
            ' sFileName replaces the stored log file name, and that name stays in place for later
            ' Invoke-path warnings on this instance.
            Return DispWarningMsgEx(ParentForm, CResource.GetResource(sResource), sFileName)
        End Function

        Private Function DispWarningMsgEx(ByVal ParentForm As Form, ByVal sMessage As String, ByVal sFileName As String) As DialogResult
            ' The fields are set before Invoke because ShowMessageBoxWarning reads them on the
            ' form's thread. ParentForm must not be Nothing.
            myParent = ParentForm
            myMessage = sMessage
            myLogFileName = sFileName
            ParentForm.Invoke(New showMessageDelegate(AddressOf ShowMessageBoxWarning))
            Return myDialogResult
        End Function

        Public Function ShowFailedItemCountMsg(ByVal ParentForm As Form, ByVal nFailedAbbrCount As Integer) As DialogResult
            ' For a count of 3 the box shows the Part1 text, a blank line, the Part2 text followed
            ' by ": 3", a blank line, then the Part5 text. It is an information box, owned by
            ' ParentForm when one is given.
            Return DispInfomationMsg(ParentForm, CResource.GetResource("WriteFail_DuringJobExecute_ErrMsg_Part1") _
                                     + Environment.NewLine + Environment.NewLine + CResource.GetResource("WriteFail_DuringJobExecute_ErrMsg_Part2") _
                                     + ": " + nFailedAbbrCount.ToString() _
                                     + Environment.NewLine + Environment.NewLine + CResource.GetResource("WriteFail_DuringJobExecute_ErrMsg_Part5"))
        End Function

        Private Sub ShowMessageBoxWarning()
            ' Runs on the form's thread through Invoke. The dialog is disposed after it closes,
            ' and the result is set to OK however it was closed.
            Dim myForm As New FMsgBoxWithLog(Me.myMessageBoxTitle, myMessage, myLogFileName)
            myForm.ShowDialog(myParent)
            myForm.Dispose()
            Me.myDialogResult = DialogResult.OK
        End Sub
        ''' <summary>
        ''' Takes no parameters so it can wrap ShowMessageBoxWarning, which reads its inputs from
        ''' the fields.
        ''' </summary>
        Public Delegate Sub showMessageDelegate()
#End Region

    End Class
End Namespace
