' Wraps WinForms MessageBox so every dialog carries the title given to the constructor, and turns
' resource keys into text through CResource.GetResource before showing it. Public Show* methods
' choose the text (resource key or literal message, with an optional detail) and route to private
' Disp* helpers, which pick the buttons and icon. Get* methods only build strings for progress and
' result messages. The warning path that takes a parent form works differently. It stores the
' message, parent and log file name in fields, then marshals ShowMessageBoxWarning onto the
' parent's UI thread with Invoke; that method reads the fields back and records the result in
' myDialogResult.
Option Strict On


Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Common

Namespace Library
    Public Class CMessageBox
        Private myMessageBoxTitle As String
        ''' <summary>
        ''' Log file name handed to FMsgBoxWithLog. It is set by the two-argument constructor or by
        ''' DispWarningMsgEx, and DispWarningMsg leaves it unchanged, so a later warning through a
        ''' parent form shows whatever name was stored last.
        ''' </summary>
        Private myLogFileName As String
        ''' <summary>
        ''' myMessage, myParent and myDialogResult carry data between the Disp*Warning methods and
        ''' ShowMessageBoxWarning, which runs through Invoke and so cannot receive parameters
        ''' through the parameterless showMessageDelegate.
        ''' </summary>
        Private myMessage As String
        Private myTitle As String
        Private myDialogResult As DialogResult
        Private myParent As Form

        Public Sub New(ByVal _MessageBoxTitle As String, ByVal _LogFile As String)
            myMessageBoxTitle = _MessageBoxTitle
            myLogFileName = _LogFile
        End Sub
        Public Sub New(ByVal _MessageBoxTitle As String)
            myMessageBoxTitle = _MessageBoxTitle
        End Sub

        ''' <summary>
        ''' Parameterless delegate used with Control.Invoke; because it takes no arguments, the
        ''' warning data has to travel through fields.
        ''' </summary>
        Public Delegate Sub showMessageDelegate()
        ''' <summary>
        ''' Yes/No question dialog with the Question icon. A Nothing parent uses the overload
        ''' without an owner window; otherwise oParentForm owns the dialog.
        ''' </summary>
        Private Function DispYesNoMsg(ByVal oParentForm As Form, ByVal sMessage As String) As DialogResult
            If oParentForm Is Nothing Then
                Return MessageBox.Show(sMessage, myMessageBoxTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Else
                Return MessageBox.Show(oParentForm, sMessage, myMessageBoxTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            End If

        End Function

        ''' <summary>
        ''' OK dialog with the Information icon, with or without an owner in the same way as
        ''' DispYesNoMsg.
        ''' </summary>
        Private Function DispInfomationMsg(ByVal oParentForm As Form, ByVal sMessage As String) As DialogResult
            If oParentForm Is Nothing Then
                Return MessageBox.Show(sMessage, myMessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Return MessageBox.Show(oParentForm, sMessage, myMessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Function

        ''' <summary>
        ''' Needs a non-null form, since it calls oParentForm.Invoke. Invoke blocks until
        ''' ShowMessageBoxWarning has returned on the form's UI thread, so myDialogResult is already
        ''' set when it is read; for the same reason the fields must be assigned before Invoke. The
        ''' result is always OK, because ShowMessageBoxWarning stores nothing else.
        ''' </summary>
        Private Function DispWarningMsg(ByVal oParentForm As Form, ByVal sMessage As String) As DialogResult
            myMessage = sMessage
            myParent = oParentForm
            oParentForm.Invoke(New showMessageDelegate(AddressOf ShowMessageBoxWarning))
            Return myDialogResult
        End Function

        ''' <summary>
        ''' Owner-less variant: a plain OK dialog with the exclamation icon, used by ShowErrorMsg,
        ''' ShowErrorMsgJapanese and ShowErrorMsgBackDetail.
        ''' </summary>
        Private Function DispWarningMsg(ByVal sMessage As String) As DialogResult
            Return MessageBox.Show(sMessage, myMessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Function

        ''' <summary>
        ''' The only helper that uses the Error icon; it is reached through ShowSystemErrorMsg.
        ''' </summary>
        Private Function DispErrorMsg(ByVal sMessage As String) As DialogResult
            Return MessageBox.Show(sMessage, myMessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Function

        Public Function ShowSystemErrorMsg(ByVal sMessage As String) As DialogResult
            Return DispErrorMsg(sMessage)
        End Function
        ''' <summary>
        ''' Delete and update confirmations produce the same owner-less Yes/No dialog; only the
        ''' resource key differs.
        ''' </summary>
        Public Function ShowDeleteConfirmMsg(ByVal sResource As String) As DialogResult
            Return DispYesNoMsg(Nothing, CResource.GetResource(sResource))
        End Function

        Public Function ShowUpdateConfirmMsg(ByVal sResource As String) As DialogResult
            Return DispYesNoMsg(Nothing, CResource.GetResource(sResource))
        End Function

        ''' <summary>
        ''' sDetail is placed before the resource text with no separator, so callers supply any line
        ''' break themselves. OK and YesNo reuse the helpers. Any other button set, such as
        ''' OKCancel, goes straight to MessageBox.Show with the Information icon.
        ''' </summary>
        Public Function ShowConfirmMsg(ByVal sResource As String, ByVal iButton As MessageBoxButtons, Optional ByVal sDetail As String = "") As DialogResult
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(Nothing, sDetail + CResource.GetResource(sResource))
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(Nothing, sDetail + CResource.GetResource(sResource))
                Case Else
                    Return MessageBox.Show(sDetail + CResource.GetResource(sResource), myMessageBoxTitle, iButton, MessageBoxIcon.Information)
            End Select
        End Function

        ''' <summary>
        ''' Same routing as ShowConfirmMsg, but sMessage is shown exactly as given, with no resource
        ''' lookup.
        ''' </summary>
        Public Function ShowConfirmMsgJapanese(ByVal sMessage As String, ByVal iButton As MessageBoxButtons, Optional ByVal sDetail As String = "") As DialogResult
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(Nothing, sDetail + sMessage)
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(Nothing, sDetail + sMessage)
                Case Else
                    Return MessageBox.Show(sDetail + sMessage, myMessageBoxTitle, iButton, MessageBoxIcon.Information)
            End Select
        End Function

        ''' <summary>
        ''' Owned variant of ShowConfirmMsg: every branch passes ParentForm as the owner of the
        ''' dialog.
        ''' </summary>
        Public Function ShowConfirmMsg(ByVal ParentForm As Form, ByVal sResource As String, ByVal iButton As MessageBoxButtons, Optional ByVal sDetail As String = "") As DialogResult
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(ParentForm, sDetail + CResource.GetResource(sResource))
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(ParentForm, sDetail + CResource.GetResource(sResource))
                Case Else
                    Return MessageBox.Show(ParentForm, sDetail + CResource.GetResource(sResource), myMessageBoxTitle, iButton, MessageBoxIcon.Information)
            End Select
        End Function

        Public Function ShowDetailMsg(ByVal ParentForm As Form, ByVal sDetail As String) As DialogResult
            Return DispInfomationMsg(ParentForm, sDetail)
        End Function

        ''' <summary>
        ''' Shows an owner-less OK dialog with the exclamation icon through DispWarningMsg; sDetail
        ''' comes before the resource text.
        ''' </summary>
        Public Function ShowErrorMsg(ByVal sResource As String, Optional ByVal sDetail As String = "") As DialogResult
            Return DispWarningMsg(sDetail + CResource.GetResource(sResource))
        End Function


        ''' <summary>
        ''' Takes the Invoke path, so the text appears in FMsgBoxWithLog together with the stored
        ''' log file name rather than in a MessageBox. oParentForm must not be Nothing.
        ''' </summary>
        Public Function ShowErrorMsg(ByVal oParentForm As Form, ByVal sResource As String, Optional ByVal sDetail As String = "") As DialogResult
            Return DispWarningMsg(oParentForm, sDetail + CResource.GetResource(sResource))
        End Function

        Public Function ShowErrorMsgJapanese(ByVal sMessage As String, Optional ByVal sDetail As String = "") As DialogResult
            Return DispWarningMsg(sDetail + sMessage)
        End Function

        ''' <summary>
        ''' Looks up the resource text, then adds a line break and sCannotUseCharacters only when
        ''' that string is non-empty. For example, "\/:" gives a second line holding those
        ''' characters, while "" leaves the text as one line.
        ''' </summary>
        Public Function ShowErrorMsgBackDetail(ByVal sResource As String, ByVal sCannotUseCharacters As String) As DialogResult
            Dim sErrorMessage As String = ""
            sErrorMessage += CResource.GetResource(sResource)
            If sCannotUseCharacters <> "" Then
                sErrorMessage = sErrorMessage & vbCrLf & sCannotUseCharacters
            End If

            Return DispWarningMsg(sErrorMessage)
        End Function

        ''' <summary>
        ''' Shows the Message_ExitSystem text followed by the exception message and two line breaks,
        ''' then calls Application.Exit. The dialog is modal, so the exit is requested only after
        ''' the user closes it.
        ''' </summary>
        Public Sub ShowExceptionErrorMsg(ByVal objEx As Exception)
            ShowSystemErrorMsg(CResource.GetResource("Message_ExitSystem") & objEx.Message & vbCrLf & vbCrLf)
            Application.Exit()
        End Sub

        ''' <summary>
        ''' Unlike the sDetail variants above, the detail is appended after the resource text here.
        ''' </summary>
        Public Function ShowConfirmMsgBackDetail(ByVal sResource As String, ByVal sDetail As String) As System.Windows.Forms.DialogResult
            Return DispInfomationMsg(Nothing, CResource.GetResource(sResource) & sDetail)
        End Function

        ''' <summary>
        ''' The Case Else branch calls MessageBox.Show without an icon, unlike ShowConfirmMsg, which
        ''' uses Information.
        ''' </summary>
        Public Function ShowMsgWithProduct(ByVal sResource As String, Optional ByVal iButton As MessageBoxButtons = MessageBoxButtons.OK) As DialogResult
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(Nothing, CResource.GetResource(sResource))
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(Nothing, CResource.GetResource(sResource))
                Case Else
                    Return MessageBox.Show(CResource.GetResource(sResource), myMessageBoxTitle, iButton)
            End Select
        End Function

        Public Function ShowYesNoMsg(ByVal sResource As String) As DialogResult
            Return DispYesNoMsg(Nothing, CResource.GetResource(sResource))
        End Function
        ''' <summary>
        ''' The text is shown as passed, without a resource lookup.
        ''' </summary>
        Public Function ShowYesNoMsgNatural(ByVal sMessage As String) As DialogResult
            Return DispYesNoMsg(Nothing, sMessage)
        End Function
        Public Function GetProgressMsgSearchMFP() As String
            Return CResource.GetResource("Message_ChangingName")
        End Function

        ''' <summary>
        ''' The resource text is a composite format string: {0} receives sIP and {1} the second
        ''' argument. For a template "{0} - {1}" with "hostA" and "T1", the result is "hostA - T1".
        ''' The other two-argument GetProgressMsg* methods below work the same way.
        ''' </summary>
        Public Function GetProgressMsgTrack(ByVal sResourceNo As String, ByVal sIP As String, ByVal sTrack As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sTrack)
        End Function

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
        ''' Only {0} is supplied, and sIP defaults to an empty string. A template that uses {1}
        ''' makes String.Format throw FormatException.
        ''' </summary>
        Public Function GetProgressMsg(ByVal sResourceNo As String, Optional ByVal sIP As String = "") As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP)
        End Function

        Public Function GetResultMsg(ByVal sResourceNo As String) As String
            Return CResource.GetResource(sResourceNo)
        End Function

        ''' <summary>
        ''' Formats the resource text with args, then shows an OK/Cancel dialog with no icon and no
        ''' owner. Only OK returns True; Cancel or closing the dialog gives False.
        ''' </summary>
        Public Function ShowConfirmMessage(ByVal sResourceNo As String, ByVal ParamArray args() As Object) As Boolean
            Dim sResult As String = CResource.GetResource(sResourceNo)
            Dim sMessage As String = String.Format(sResult, args)
            If MessageBox.Show(sMessage, myMessageBoxTitle, MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Yes maps to DialogResult.Cancel and any other answer to DialogResult.None.
        ''' </summary>
        Public Function ShowCancelButtonMsg(ByVal sResource As String) As DialogResult
            If ShowYesNoMsg(sResource) = Windows.Forms.DialogResult.Yes Then
                Return Windows.Forms.DialogResult.Cancel
            Else
                Return Windows.Forms.DialogResult.None
            End If
        End Function
        'PTQA#107 S
        Public Function ShowCancelButtonMsg(ByVal sResource As String, ByVal blnEdit As Boolean) As DialogResult
            ' With blnEdit True this behaves like the one-argument overload; with False no
            ' question is asked and Cancel is returned at once.
            If blnEdit = True Then
                If ShowYesNoMsg(sResource) = Windows.Forms.DialogResult.Yes Then
                    Return Windows.Forms.DialogResult.Cancel
                Else
                    Return Windows.Forms.DialogResult.None
                End If
            Else
                Return Windows.Forms.DialogResult.Cancel
            End If
        End Function
        'PTQA#107 E
        Public Function ShowBackButtonMsg(ByVal sResource As String) As DialogResult
            ' Yes maps to DialogResult.No, which differs from the Cancel that ShowCancelButtonMsg
            ' returns; any other answer gives None.
            If ShowYesNoMsg(sResource) = Windows.Forms.DialogResult.Yes Then
                Return Windows.Forms.DialogResult.No
            Else
                Return Windows.Forms.DialogResult.None
            End If
        End Function

        ''' <summary>
        ''' Looks up the resource text and shows it with sFileName as the log file; ParentForm must
        ''' not be Nothing.
        ''' </summary>
        Public Function ShowErrorMsgEx(ByVal ParentForm As Form, ByVal sResource As String, ByVal sFileName As String) As DialogResult
            Return DispWarningMsgEx(ParentForm, CResource.GetResource(sResource), sFileName)
        End Function

        ''' <summary>
        ''' Works like the owned DispWarningMsg but also overwrites myLogFileName, so later
        ''' DispWarningMsg calls through a form reuse this file name.
        ''' </summary>
        Private Function DispWarningMsgEx(ByVal ParentForm As Form, ByVal sMessage As String, ByVal sFileName As String) As DialogResult
            myParent = ParentForm
            myMessage = sMessage
            myLogFileName = sFileName
            ParentForm.Invoke(New showMessageDelegate(AddressOf ShowMessageBoxWarning))
            Return myDialogResult
        End Function

        ''' <summary>
        ''' Runs on the parent's UI thread through Invoke. ShowDialog blocks until FMsgBoxWithLog
        ''' closes, then the form is disposed and OK is stored whatever the user did, because the
        ''' dialog's own return value is not read.
        ''' </summary>
        Private Sub ShowMessageBoxWarning()
            Dim fw As FMsgBoxWithLog
            fw = New FMsgBoxWithLog(myMessageBoxTitle, myMessage, myLogFileName)
            fw.ShowDialog(myParent)
            fw.Dispose()
            myDialogResult = Windows.Forms.DialogResult.OK
        End Sub

    End Class
End Namespace
