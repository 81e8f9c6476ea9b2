' Shows the program's message boxes under one caption and builds localized progress and result
' strings. The constructor fixes the caption, and every box uses it. Public methods look up text
' through Resource.GetResource by resource code and may join a detail string before or after it.
' They then hand the text to four private helpers that pick the buttons and icon. The Yes/No and
' information helpers show a box owned by the parent form when one is given, and an unowned box on
' Nothing. Several confirm methods turn the user's Yes/No answer into a different DialogResult for
' their callers.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.Localize
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.Check

Namespace Library.FormControl.Popup
Public Class DispMsgBox

#Region "メンバー変数"
    Private myMessageBoxTitle As String
#End Region


#Region "メソッド"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New(ByVal _MessageBoxTitle As String)
        myMessageBoxTitle = _MessageBoxTitle
    End Sub
    ''' <summary>
    ''' Yes No Message BOx
    ''' </summary>
    Private Function DispYesNoMsg(ByVal oParentForm As Form, ByVal sMessage As String) As DialogResult
        ' Passing the owner form makes the box modal to that form; Nothing falls back to the
        ' MessageBox.Show overload without an owner.
        If (oParentForm Is Nothing) Then
            Return MessageBox.Show(sMessage, myMessageBoxTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Else
            Return MessageBox.Show(oParentForm, sMessage, myMessageBoxTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        End If
    End Function

    ''' <summary>
    ''' Infomation Msg box
    ''' </summary>
    Private Function DispInfomationMsg(ByVal oParentForm As Form, ByVal sMessage As String) As DialogResult
        If (oParentForm Is Nothing) Then
            Return MessageBox.Show(sMessage, myMessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Return MessageBox.Show(oParentForm, sMessage, myMessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Function

    ''' <summary>
    ''' Warning Msg 
    ''' </summary>
    Private Function DispWarningMsg(ByVal sMessage As String) As DialogResult
        ' Unlike the Yes/No and information helpers, the warning and error helpers take no parent
        ' form, so these boxes are always shown without an owner.
        Return MessageBox.Show(sMessage, myMessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Function

    ''' <summary>
    ''' Error Msg
    ''' </summary>
    Private Function DispErrorMsg(ByVal sMessage As String) As DialogResult
        Return MessageBox.Show(sMessage, myMessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Function
    ''' <summary>
    ''' 表示Systeme Msg
    ''' </summary>
    Public Function ShowSystemErrorMsg(ByVal sMessage As String) As DialogResult
        ' Shows sMessage as given, with the error icon and an OK button; no resource lookup is
        ' made, so the caller passes finished text.
        Return DispErrorMsg(sMessage)
    End Function

    ''' <summary>
    ''' 表示Error
    ''' </summary>
    ''' <param name="IsWarning">Warning表示か</param>
    Public Function ShowErrorMsg(ByVal sResource As String, ByVal IsWarning As Boolean) As DialogResult
        ' This overload shows sResource itself as the text, with no resource lookup. It uses the
        ' warning icon when IsWarning is True and the error icon otherwise; compare
        ' ShowErrorMsg(String, String), which does look the code up.
        If IsWarning Then
            Return DispWarningMsg(sResource)
        Else
            Return DispErrorMsg(sResource)
        End If
        
    End Function

    ''' <summary>
    ''' Delete確認Msg表示
    ''' </summary>
    Public Function ShowDeleteConfirmMsg(ByVal sResource As String) As DialogResult

        ' Yes and No buttons are offered, so the caller can read a decline from the result.
        Return DispYesNoMsg(Nothing, Resource.GetResource(sResource))

    End Function


    ''' <summary>
    ''' Update確認Msg表示
    ''' </summary>
    Public Function ShowUpdateConfirmMsg(ByVal sResource As String) As DialogResult

        ' Same Yes/No question box as ShowDeleteConfirmMsg, differing only in the resource code
        ' the caller passes.
        Return DispYesNoMsg(Nothing, Resource.GetResource(sResource))

    End Function

    ''' <summary>
    ''' 表示Confirm Msg
    ''' </summary>
    Public Function ShowConfirmMsg(ByVal sResource As String, ByVal iButton As MessageBoxButtons, Optional ByVal sDetail As String = "") As DialogResult
        Dim dlgRet As DialogResult
        ' OK and YesNo reuse the helpers. Any other button set, e.g. OKCancel, is shown directly
        ' with the information icon and returns whichever of those buttons was pressed. sDetail
        ' goes before the resource text with no separator, so a detail of "PC01: " and a resource
        ' text "Done" give "PC01: Done".
        Select Case iButton
            Case MessageBoxButtons.OK
                dlgRet = DispInfomationMsg(Nothing, sDetail & Resource.GetResource(sResource))
            Case MessageBoxButtons.YesNo
                dlgRet = DispYesNoMsg(Nothing, sDetail & Resource.GetResource(sResource))
            Case Else
                dlgRet = MessageBox.Show(sDetail & Resource.GetResource(sResource), myMessageBoxTitle, iButton, MessageBoxIcon.Information)
        End Select
        Return dlgRet

    End Function

    ''' <summary>
    ''' 表示Confirm Msg with Parent
    ''' </summary>
    Public Function ShowConfirmMsg(ByVal ParentForm As Form, ByVal sResource As String, ByVal iButton As MessageBoxButtons, Optional ByVal sDetail As String = "") As DialogResult
        Dim dlgRet As DialogResult
        ' Same branching as the overload without a parent, but every branch, including the Else
        ' case, passes ParentForm as owner; Nothing gives an unowned box.
        Select Case iButton
            Case MessageBoxButtons.OK
                dlgRet = DispInfomationMsg(ParentForm, sDetail & Resource.GetResource(sResource))
            Case MessageBoxButtons.YesNo
                dlgRet = DispYesNoMsg(ParentForm, sDetail & Resource.GetResource(sResource))
            Case Else
                dlgRet = MessageBox.Show(ParentForm, sDetail & Resource.GetResource(sResource), myMessageBoxTitle, iButton, MessageBoxIcon.Information)
        End Select

        Return dlgRet

    End Function
    ''' <summary>
    ''' Confirm Fomr show Detail Infomationn
    ''' </summary>
    Public Function ShowDetailMsg(ByVal ParentForm As Form, ByVal sDetail As String) As DialogResult
        Dim dlgRet As DialogResult
            ' Shows sDetail verbatim with OK and the information icon; no resource lookup.
            dlgRet = DispInfomationMsg(ParentForm, sDetail)
        Return dlgRet

    End Function

    ''' <summary>
    ''' 表示Error MSg
    ''' </summary>
    Public Function ShowErrorMsg(ByVal sResource As String, Optional ByVal sDetail As String = "") As DialogResult
        ' This overload shows the warning (exclamation) icon, not the error icon, with sDetail
        ' placed before the resource text.
        Return DispWarningMsg(sDetail & Resource.GetResource(sResource))
    End Function

    ''' <summary>
    ''' 表示Error MSg
    ''' </summary>
    Public Function ShowErrorMsgBackDetail(ByVal sResource As String, ByVal sDetail As String) As DialogResult
        ' Mirror of ShowErrorMsg(String, String): the detail follows the resource text instead of
        ' preceding it.
        Return DispWarningMsg(Resource.GetResource(sResource) & sDetail)
    End Function

    ''' <summary>
    ''' 表示Exception Error Msg
    ''' </summary>
    Public Sub ShowExceptionErrorMsg(ByVal objEx As Exception)
        ' The resource text, the exception message and two line breaks are joined in that order
        ' and shown with the error icon. The program is asked to exit only after the user closes
        ' the box. Application.Exit returns to the caller, so code after this call still runs
        ' until the message loops end.
        ShowSystemErrorMsg(Resource.GetResource("Message_ExitSystem") + objEx.Message + vbCrLf & vbCrLf)
        Application.Exit()

    End Sub

    ''' <summary>
    ''' 表示Confirm MSg
    ''' </summary>
    Public Function ShowConfirmMsgBackDetail(ByVal sResource As String, ByVal sDetail As String) As DialogResult
        ' Information box with OK only; the detail is appended after the resource text.
        Return DispInfomationMsg(Nothing, Resource.GetResource(sResource) & sDetail)
    End Function

    ''' <summary>
    ''' Info Msg
    ''' </summary>
    Public Function ShowMsgWithProduct(ByVal sResource As String, Optional ByVal iButton As MessageBoxButtons = MessageBoxButtons.OK) As DialogResult
        Dim dlgRet As DialogResult
        ' Like ShowConfirmMsg without detail text, except that the Else case passes no icon.
        Select Case iButton
            Case MessageBoxButtons.OK
                dlgRet = DispInfomationMsg(Nothing, Resource.GetResource(sResource))
            Case MessageBoxButtons.YesNo
                dlgRet = DispYesNoMsg(Nothing, Resource.GetResource(sResource))
            Case Else
                dlgRet = MessageBox.Show(Resource.GetResource(sResource), myMessageBoxTitle, iButton)
        End Select
        Return dlgRet
    End Function

    ''' <summary>
    ''' Yes No Msg
    ''' </summary>
    Public Function ShowYesNoMsg(ByVal sResource As String) As DialogResult

        Return DispYesNoMsg(Nothing, Resource.GetResource(sResource))

    End Function

    ''' <summary>
    ''' 表示Progress MSg
    ''' </summary>
    ''' <returns>Progress MSg</returns>
    Public Function GetProgressMsgSearchMFP() As String

        Dim sMsg As String = Resource.GetResource("Message_ChangingName")

        Return sMsg

    End Function


    Public Function GetProgressMsgTrack(ByVal sResourceNo As String, ByVal sIP As String, ByVal sTrack As String) As String
        ' Each GetProgressMsg variant fills the looked-up template with {0} as the IP address and
        ' {1} as the second argument; they differ only in parameter names. String.Format throws if
        ' the template is Nothing or refers to an index above 1.
        Return CStr(String.Format(Resource.GetResource(sResourceNo), sIP, sTrack))
    End Function

    Public Function GetProgressMsgUser(ByVal sResourceNo As String, ByVal sIP As String, ByVal sUser As String) As String
        Return CStr(String.Format(Resource.GetResource(sResourceNo), sIP, sUser))
    End Function


    Public Function GetProgressMsgAbbr(ByVal sResourceNo As String, ByVal sIP As String, ByVal sAbbr As String) As String
        Return CStr(String.Format(Resource.GetResource(sResourceNo), sIP, sAbbr))
    End Function

    Public Function GetProgressMsgGroup(ByVal sResourceNo As String, ByVal sIP As String, ByVal sGroup As String) As String
        Return CStr(String.Format(Resource.GetResource(sResourceNo), sIP, sGroup))
    End Function

    Public Function GetProgressMsgGroupAbbr(ByVal sResourceNo As String, ByVal sIP As String, ByVal sGroupAbbr As String) As String
        Return CStr(String.Format(Resource.GetResource(sResourceNo), sIP, sGroupAbbr))
    End Function

    Public Function GetProgressMsgTo(ByVal sResourceNo As String, ByVal sIP As String, ByVal sTo As String) As String
        Return CStr(String.Format(Resource.GetResource(sResourceNo), sIP, sTo))
    End Function

    Public Function GetProgressMsgProgram(ByVal sResourceNo As String, ByVal sIP As String, ByVal sProgram As String) As String
        Return CStr(String.Format(Resource.GetResource(sResourceNo), sIP, sProgram))
    End Function

    Public Function GetProgressMsg(ByVal sResourceNo As String, Optional ByVal sIP As String = "") As String
        ' Only {0} is supplied. With the default empty sIP, a {0} in the template becomes nothing,
        ' and a template using {1} throws FormatException.
        Return CStr(String.Format(Resource.GetResource(sResourceNo), sIP))
    End Function

    Public Function GetResultMsg(ByVal sResourceNo As String) As String
        ' Plain lookup; a missing resource yields Nothing.
        Return CStr(Resource.GetResource(sResourceNo))
    End Function

    Public Function ShowConfirmMessage(ByVal sResourceNo As String, _
                                       ByVal ParamArray args() As Object) As Boolean
        Dim sFormat As String = Resource.GetResource(sResourceNo)

        ' args fill {0}, {1} and so on in order, e.g. template "{0} of {1}" with args 3 and 10
        ' gives "3 of 10".
        Dim sMsg As String = String.Format(sFormat, args)

        ' Shown without an owner form and without an icon.
        Dim DResult As DialogResult = MessageBox.Show(sMsg, myMessageBoxTitle, _
                                              MessageBoxButtons.OKCancel)


        ' OK and Cancel are shown; True is returned only for DialogResult.OK.
        If DResult = DialogResult.OK Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Function ShowCancelButtonMsg(ByVal sResource As String) As DialogResult

        Dim DResult As DialogResult

        ' Yes is turned into DialogResult.Cancel and No into DialogResult.None; the value is
        ' returned through the function name.
        DResult = ShowYesNoMsg(sResource)

        If DResult = DialogResult.Yes Then

            ShowCancelButtonMsg = DialogResult.Cancel

        Else

            ShowCancelButtonMsg = DialogResult.None


        End If
    End Function


    Public Function ShowCancelButtonMsg(ByVal sResource As String, ByVal blnEdit As Boolean) As DialogResult

        ' When blnEdit is False no question is asked and Cancel is returned at once; when True,
        ' the same Yes-to-Cancel, No-to-None mapping as the one-argument overload applies.
        Dim DResult As DialogResult

        'Modify 2010/11/17 ------------------------------------------- Start
        If blnEdit = True Then
            'Modify 2010/11/17 ------------------------------------------- End
            DResult = ShowYesNoMsg(sResource)

            If DResult = DialogResult.Yes Then

                ShowCancelButtonMsg = DialogResult.Cancel

            Else

                ShowCancelButtonMsg = DialogResult.None

            End If
            'Modify 2010/11/17 ------------------------------------------- Start
        Else
            ShowCancelButtonMsg = DialogResult.Cancel
        End If
        'Modify 2010/11/17 ------------------------------------------- End
    End Function

    Public Function ShowBackButtonMsg(ByVal sResource As String) As DialogResult

        Dim DResult As DialogResult

        DResult = ShowYesNoMsg(sResource)

        ' Yes becomes DialogResult.No, anything else DialogResult.None.
        If DResult = DialogResult.Yes Then

            ShowBackButtonMsg = DialogResult.No

        Else

            ShowBackButtonMsg = DialogResult.None


        End If
    End Function

#End Region

End Class
End Namespace
