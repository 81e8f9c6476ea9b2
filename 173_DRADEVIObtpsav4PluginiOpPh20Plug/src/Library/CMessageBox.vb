Namespace Library
    ''' <summary>
    ''' Show Dialog Message
    ''' </summary>
    Public Class CMessageBox
        ''' <summary>
        ''' The title comes from the constructor and is used for every box. The message, parent and
        ''' result fields are overwritten on each warning call, so they only ever hold the state of
        ''' the most recent one.
        ''' </summary>
        Private myMessageBoxTitle As String
        Private myLogFileName As String
        Private myMessage As String
        Private myTitle As String
        Private myDialogResult As Windows.Forms.DialogResult
        Private myParent As Windows.Forms.Form
        ''' <summary>
        ''' The delegate takes no parameters, so ShowMessageBoxWarning reads its message, owner and
        ''' log file name from the fields that are set just before Invoke.
        ''' </summary>
        Delegate Sub showMessageDelegate()

        ''' <summary>
        ''' DispWarningMsg with a parent form passes this log file name to the log dialog.
        ''' ShowErrorMsgEx replaces it, and the new name stays for later calls on the same instance.
        ''' </summary>
        Public Sub New(ByVal _MessageBoxTitle As String, ByVal _LogFile As String)
            myMessageBoxTitle = _MessageBoxTitle
            myLogFileName = _LogFile
        End Sub

        ''' <summary>
        ''' The log file name stays Nothing until ShowErrorMsgEx sets one. Until then, the log
        ''' dialog receives Nothing.
        ''' </summary>
        Public Sub New(ByVal _MessageBoxTitle As String)
            myMessageBoxTitle = _MessageBoxTitle
        End Sub

        ''' <summary>
        ''' The basic Yes/No messageBox is displayed. 
        ''' </summary>
        Private Function DispYesNoMsg(ByVal oParentForm As Windows.Forms.Form, ByVal sMessage As String) As Windows.Forms.DialogResult
            ' With no owner, MessageBox parents the box to the currently active window.
            If (oParentForm Is Nothing) Then
                Return System.Windows.Forms.MessageBox.Show(sMessage, myMessageBoxTitle, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
            Else
                Return System.Windows.Forms.MessageBox.Show(oParentForm, sMessage, myMessageBoxTitle, System.Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question)
            End If
        End Function


        ''' <summary>
        ''' The basic information messageBox is displayed. 
        ''' </summary>
        Private Function DispInfomationMsg(ByVal oParentForm As Windows.Forms.Form, ByVal sMessage As String) As Windows.Forms.DialogResult
            If (oParentForm Is Nothing) Then
                Return System.Windows.Forms.MessageBox.Show(sMessage, myMessageBoxTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Else
                Return System.Windows.Forms.MessageBox.Show(oParentForm, sMessage, myMessageBoxTitle, System.Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            End If
        End Function

        ''' <summary>
        ''' The Warning message is displayed in a dialog that can show the log
        ''' </summary>
        Private Function DispWarningMsg(ByVal oParentForm As Windows.Forms.Form, ByVal sMessage As String) As Windows.Forms.DialogResult
            ' The fields must be set before Invoke because the delegate carries no arguments.
            ' oParentForm must not be Nothing, and its handle must exist for Invoke to work.
            myMessage = sMessage
            myParent = oParentForm
            ' Invoke runs the dialog on the form's UI thread and blocks until it closes, so
            ' myDialogResult is already set on return.
            oParentForm.Invoke(New showMessageDelegate(AddressOf ShowMessageBoxWarning))
            Return myDialogResult
        End Function


        ''' <summary>
        ''' The basic Warning messageBox is displayed with Importance mark.
        ''' </summary>
        ''' <param name="sMessage">Message</param>
        Private Function DispWarningMsg(ByVal sMessage As String) As Windows.Forms.DialogResult
            ' This overload takes no owner and shows a plain exclamation box, not the log dialog.
            Return System.Windows.Forms.MessageBox.Show(sMessage, myMessageBoxTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End Function

        ''' <summary>
        ''' The basic Error messageBox is displayed.
        ''' </summary>
        ''' <param name="sMessage">Message</param>
        Private Function DispErrorMsg(ByVal sMessage As String) As Windows.Forms.DialogResult
            Return System.Windows.Forms.MessageBox.Show(sMessage, myMessageBoxTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Function

        ''' <summary>
        ''' The basic Error messageBox is displayed.
        ''' </summary>
        ''' <param name="sMessage">Message</param>
        Public Function ShowSystemErrorMsg(ByVal sMessage As String) As Windows.Forms.DialogResult
            Return Me.DispErrorMsg(sMessage)
        End Function

        ''' <summary>
        ''' Show Delete confirm
        ''' </summary>
        ''' <param name="sResource">Resource Key Value</param>
        Public Function ShowDeleteConfirmMsg(ByVal sResource As String) As Windows.Forms.DialogResult
            Return Me.DispYesNoMsg(Nothing, CResource.GetResource(sResource))
        End Function

        ''' <summary>
        ''' Show update confirm
        ''' </summary>
        ''' <param name="sResource">Resource Key Value</param>
        Public Function ShowUpdateConfirmMsg(ByVal sResource As String) As Windows.Forms.DialogResult
            Return Me.DispYesNoMsg(Nothing, CResource.GetResource(sResource))
        End Function

        ''' <summary>
        ''' Show confirm
        ''' </summary>
        ''' <param name="sResource">Resource Key Value</param>
        Public Function ShowConfirmMsg(ByVal sResource As String, ByVal iButton As MessageBoxButtons, Optional ByVal sDetail As String = "") As Windows.Forms.DialogResult
            ' sDetail is put in front of the resource text with no separator. For example, "Device
            ' 3: " and "Saved." give "Device 3: Saved.". Button sets other than OK and YesNo get
            ' the Information icon.
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(Nothing, sDetail & CResource.GetResource(sResource))
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(Nothing, sDetail & CResource.GetResource(sResource))
                Case Else
                    Return System.Windows.Forms.MessageBox.Show(sDetail & CResource.GetResource(sResource), myMessageBoxTitle, iButton, System.Windows.Forms.MessageBoxIcon.Information)
            End Select
        End Function
        ''' <summary>
        ''' Show confirm
        ''' </summary>
        ''' <param name="sMessage">message</param>
        Public Function ShowConfirmMsgJapanese(ByVal sMessage As String, ByVal iButton As MessageBoxButtons, Optional ByVal sDetail As String = "") As Windows.Forms.DialogResult
            ' This works like ShowConfirmMsg, but sMessage is shown as given, without any resource
            ' lookup.
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(Nothing, sDetail & sMessage)
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(Nothing, sDetail & sMessage)
                Case Else
                    Return System.Windows.Forms.MessageBox.Show(sDetail & sMessage, myMessageBoxTitle, iButton, System.Windows.Forms.MessageBoxIcon.Information)
            End Select
        End Function

        ''' <summary>
        ''' Show confirm
        ''' </summary>
        ''' <param name="sResource">Resource Key Value</param>
        Public Function ShowConfirmMsg(ByVal ParentForm As Windows.Forms.Form, ByVal sResource As String, ByVal iButton As MessageBoxButtons, Optional ByVal sDetail As String = "") As Windows.Forms.DialogResult
            ' This works like the parentless ShowConfirmMsg, but every branch owns the box by
            ' ParentForm.
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(ParentForm, sDetail & CResource.GetResource(sResource))
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(ParentForm, sDetail & CResource.GetResource(sResource))
                Case Else
                    Return System.Windows.Forms.MessageBox.Show(ParentForm, sDetail & CResource.GetResource(sResource), myMessageBoxTitle, iButton, System.Windows.Forms.MessageBoxIcon.Information)
            End Select
        End Function

        ''' <summary>
        ''' Show detail message
        ''' </summary>
        ''' <param name="sDetail">Detail message</param>
        Public Function ShowDetailMsg(ByVal ParentForm As Windows.Forms.Form, ByVal sDetail As String) As Windows.Forms.DialogResult
            Return DispInfomationMsg(ParentForm, sDetail)
        End Function

        ''' <summary>
        ''' Show Error Message
        ''' </summary>
        ''' <param name="sResource">Resource Key Value</param>
        ''' <param name="sDetail">Detail message shown before the resource text</param>
        Public Function ShowErrorMsg(ByVal sResource As String, Optional ByVal sDetail As String = "") As Windows.Forms.DialogResult
            ' With no parent, this shows a plain exclamation box, not the log dialog.
            Return DispWarningMsg(sDetail & CResource.GetResource(sResource))
        End Function

        ''' <summary>
        ''' Show Error Message
        ''' </summary>
        ''' <param name="sResource">Resource Key Value</param>
        ''' <param name="sDetail">Detail message shown before the resource text</param>
        Public Function ShowErrorMsg(ByVal oParentForm As Windows.Forms.Form, ByVal sResource As String, Optional ByVal sDetail As String = "") As Windows.Forms.DialogResult
            ' oParentForm must not be Nothing. The log dialog uses whatever log file name this
            ' instance currently holds, and the result is always OK.
            Return DispWarningMsg(oParentForm, sDetail & CResource.GetResource(sResource))
        End Function
        ''' <summary>
        ''' Show Error Message
        ''' </summary>
        ''' <param name="sMessage">Message</param>
        Public Function ShowErrorMsgJapanese(ByVal sMessage As String, Optional ByVal sDetail As String = "") As Windows.Forms.DialogResult
            Return DispWarningMsg(sDetail & sMessage)
        End Function

        ''' <summary>
        ''' Show Error Message
        ''' </summary>
        ''' <param name="sResource">Resource Key Value</param>
        ''' <param name="sCannotUseCharacters">gets a value indicating Detail message</param>
        Public Function ShowErrorMsgBackDetail(ByVal sResource As String, ByVal sCannotUseCharacters As String) As Windows.Forms.DialogResult
            ' This local hides the myMessage field, so building the text here leaves the
            ' warning-dialog state unchanged.
            Dim myMessage As String = ""
            myMessage &= CResource.GetResource(sResource)
            ' In Visual Basic, Nothing compares equal to "". So both Nothing and empty skip the
            ' extra line, and any other value goes on its own line after the resource text.
            If sCannotUseCharacters <> "" Then
                myMessage = myMessage & vbCrLf & sCannotUseCharacters
            End If
            Return DispWarningMsg(myMessage)
        End Function

        ''' <summary>
        ''' Show Exception
        ''' </summary>
        ''' <param name="objEx">Exception</param>
        Public Sub ShowExceptionErrorMsg(ByVal objEx As Exception)
            ' The exception text follows the resource text directly, then two line breaks.
            ShowSystemErrorMsg(CResource.GetResource("Message_ExitSystem") &
                               objEx.Message & vbCrLf & vbCrLf)
            ' Application.Exit asks the message loops to close and then returns, so code in the
            ' caller after this call still runs.
            Application.Exit()
        End Sub

        ''' <summary>
        '''  Show Confirm message followed by detail
        ''' </summary>
        ''' <param name="sResource">Resource Key Value</param>
        ''' <param name="sDetail">Detail message</param>
        Public Function ShowConfirmMsgBackDetail(ByVal sResource As String, ByVal sDetail As String) As Windows.Forms.DialogResult
            ' Here the detail goes after the resource text, the reverse of ShowConfirmMsg.
            Return DispInfomationMsg(Nothing, CResource.GetResource(sResource) & sDetail)
        End Function

        ''' <summary>
        '''  Show message with the given buttons
        ''' </summary>
        ''' <param name="sResource">Resource Key Value</param>
        ''' <param name="iButton">Buttons</param>
        Public Function ShowMsgWithProduct(ByVal sResource As String, Optional ByVal iButton As MessageBoxButtons = MessageBoxButtons.OK) As Windows.Forms.DialogResult
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(Nothing, CResource.GetResource(sResource))
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(Nothing, CResource.GetResource(sResource))
                Case Else
                    ' Button sets other than OK and YesNo are shown without an icon.
                    Return System.Windows.Forms.MessageBox.Show(CResource.GetResource(sResource), myMessageBoxTitle, iButton)
            End Select
        End Function

        ''' <summary>
        '''  Show Yes/No Message
        ''' </summary>
        ''' <param name="sResource">Resource Key Value</param>
        Public Function ShowYesNoMsg(ByVal sResource As String) As Windows.Forms.DialogResult
            Return DispYesNoMsg(Nothing, CResource.GetResource(sResource))
        End Function

        ''' <summary>
        '''  Show Yes/No Message
        ''' </summary>
        ''' <param name="sMessage">Message</param>
        Public Function ShowYesNoMsgNatural(ByVal sMessage As String) As Windows.Forms.DialogResult
            Return DispYesNoMsg(Nothing, sMessage)
        End Function

        ''' <summary>
        '''  Get Progress Message
        ''' </summary>
        Public Function GetProgressMsgSearchMFP() As String
            Dim strPGS As String
            strPGS = CResource.GetResource("Message_ChangingName")
            Return strPGS
        End Function

        ''' <summary>
        '''  Get Progress Message
        ''' </summary>
        ''' <param name="sResourceNo">Message No</param>
        ''' <param name="sIP">IP address</param>
        ''' <param name="sTrack">Track number</param>
        Public Function GetProgressMsgTrack(ByVal sResourceNo As String, ByVal sIP As String, ByVal sTrack As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sTrack)
        End Function

        ''' <summary>
        '''  Get Progress Message
        ''' </summary>
        ''' <param name="sResourceNo">Message No</param>
        ''' <param name="sIP">IP address</param>
        ''' <param name="sUser">User name</param>
        Public Function GetProgressMsgUser(ByVal sResourceNo As String, ByVal sIP As String, ByVal sUser As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sUser)
        End Function

        ''' <summary>
        '''  Get Progress Message
        ''' </summary>
        ''' <param name="sResourceNo">Message No</param>
        ''' <param name="sIP">IP address</param>
        ''' <param name="sAbbr">Abbreviate name</param>
        Public Function GetProgressMsgAbbr(ByVal sResourceNo As String, ByVal sIP As String, ByVal sAbbr As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sAbbr)
        End Function

        ''' <summary>
        '''  Get Progress Message
        ''' </summary>
        ''' <param name="sResourceNo">Message No</param>
        ''' <param name="sIP">IP address</param>
        ''' <param name="sGroup">Group code</param>
        Public Function GetProgressMsgGroup(ByVal sResourceNo As String, ByVal sIP As String, ByVal sGroup As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sGroup)
        End Function

        ''' <summary>
        '''  Get Progress Message
        ''' </summary>
        ''' <param name="sResourceNo">Message No</param>
        ''' <param name="sIP">IP address</param>
        ''' <param name="sGroupAbbr">Group name</param>
        Public Function GetProgressMsgGroupAbbr(ByVal sResourceNo As String, ByVal sIP As String, ByVal sGroupAbbr As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sGroupAbbr)
        End Function

        ''' <summary>
        '''  Get Progress Message
        ''' </summary>
        ''' <param name="sResourceNo">Message No</param>
        ''' <param name="sIP">IP address</param>
        ''' <param name="sTo">to</param>
        Public Function GetProgressMsgTo(ByVal sResourceNo As String, ByVal sIP As String, ByVal sTo As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sTo)
        End Function

        ''' <summary>
        ''' Get Progress Message with program name
        ''' </summary>
        Public Function GetProgressMsgProgram(ByVal sResourceNo As String, ByVal sIP As String, ByVal sProgram As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sProgram)
        End Function

        ''' <summary>
        ''' Get Progress Message with just IP address
        ''' </summary>
        Public Function GetProgressMsg(ByVal sResourceNo As String, Optional ByVal sIP As String = "") As String
            ' sIP defaults to "", which leaves {0} empty. A resource text that uses {1} throws
            ' FormatException, because only one argument is supplied.
            Return String.Format(CResource.GetResource(sResourceNo), sIP)
        End Function

        ''' <summary>
        '''  Get Result Message
        ''' </summary>
        ''' <param name="sResourceNo">Message No</param>
        Public Function GetResultMsg(ByVal sResourceNo As String) As String
            Return CResource.GetResource(sResourceNo)
        End Function

        ''' <summary>
        ''' Confirm Message
        ''' </summary>
        Public Function ShowConfirmMessage(ByVal sResourceNo As String, ByVal ParamArray args() As Object) As Boolean
            ' The args fill {0}, {1} and so on in order. Fewer args than the placeholders used
            ' throws FormatException.
            Dim msg As String = CResource.GetResource(sResourceNo)
            Dim message As String = String.Format(msg, args)
            ' show the Message Box
            If System.Windows.Forms.MessageBox.Show(message, myMessageBoxTitle, System.Windows.Forms.MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Show Cancel Button Message
        ''' </summary>
        ''' <param name="sResource">Resource Key Value</param>
        Public Function ShowCancelButtonMsg(ByVal sResource As String) As Windows.Forms.DialogResult

            ' Yes becomes Cancel and No becomes None. As a modal form's DialogResult, None keeps
            ' the form open and Cancel closes it.
            If Me.ShowYesNoMsg(sResource) = Windows.Forms.DialogResult.Yes Then
                Return Windows.Forms.DialogResult.Cancel
            Else
                Return Windows.Forms.DialogResult.None
            End If

        End Function

        ''' <summary>
        ''' Show Cancel Button Message
        ''' </summary>
        ''' <param name="sResource">Resource Key Value</param>
        ''' <param name="blnEdit">edit Model</param>
        Public Function ShowCancelButtonMsg(ByVal sResource As String, ByVal blnEdit As Boolean) As Windows.Forms.DialogResult
            ' When not editing, no question is asked and Cancel is returned at once.
            If blnEdit Then
                If Me.ShowYesNoMsg(sResource) = Windows.Forms.DialogResult.Yes Then
                    Return Windows.Forms.DialogResult.Cancel
                Else
                    Return Windows.Forms.DialogResult.None
                End If
            Else
                Return Windows.Forms.DialogResult.Cancel
            End If
        End Function

        ''' <summary>
        ''' Show Back Button Message
        ''' </summary>
        ''' <param name="sResource">Resource Key Value</param>
        Public Function ShowBackButtonMsg(ByVal sResource As String) As Windows.Forms.DialogResult
            ' Yes becomes No and No becomes None.
            If Me.ShowYesNoMsg(sResource) = Windows.Forms.DialogResult.Yes Then
                Return Windows.Forms.DialogResult.No
            Else
                Return Windows.Forms.DialogResult.None
            End If
        End Function

        ''' <summary>
        ''' Show Error Message in a dialog that can show the log file
        ''' </summary>
        Public Function ShowErrorMsgEx(ByVal ParentForm As System.Windows.Forms.Form, ByVal sResource As String, ByVal sFileName As String) As Windows.Forms.DialogResult
            ' Only the resource text is shown; no detail prefix is added.
            Return DispWarningMsgEx(ParentForm, CResource.GetResource(sResource), sFileName)
        End Function

        Private Function DispWarningMsgEx(ByVal ParentForm As System.Windows.Forms.Form,
                                          ByVal sMessage As String,
                                          ByVal sFileName As String
                                          ) As Windows.Forms.DialogResult
            ' These are set before Invoke for the parameterless delegate. myLogFileName keeps this
            ' value for later warning calls on this instance.
            myParent = ParentForm
            myMessage = sMessage
            myLogFileName = sFileName
            ' ParentForm must not be Nothing. The call blocks until the dialog is closed on the
            ' form's UI thread.
            ParentForm.Invoke(New showMessageDelegate(AddressOf ShowMessageBoxWarning))
            Return myDialogResult
        End Function

        ''' <summary>
        ''' This runs on the owner's UI thread through Invoke. The result is set to OK however the
        ''' dialog was closed.
        ''' </summary>
        Private Sub ShowMessageBoxWarning()
            Dim oFMsgBox As New GUI.Common.FMsgBoxWithLog(myMessageBoxTitle, myMessage, myLogFileName)
            oFMsgBox.ShowDialog(myParent)
            oFMsgBox.Dispose()
            myDialogResult = DialogResult.OK

        End Sub


    End Class
End Namespace
