' Supplies display strings: a small table from message ID to text, the message-box title read from
' resources, and a label for each simple authentication mode.
Namespace Library
    Public Class CMessage

        Enum EMessageID
            DoDisplayMark
            DontDisplayMark
        End Enum

        ''' <summary>
        ''' The shared constructor fills this once before first use, and only DoDisplayMark is given
        ''' a text.
        ''' </summary>
        Private Shared m_MessageList As New Hashtable

        Shared Sub New()
            m_MessageList(EMessageID.DoDisplayMark) = CConst.LABEL_DEFAULT
        End Sub

        Public Shared Function GetMessage(ByVal _MessageID As EMessageID) As String
            ' An ID with no entry, such as DontDisplayMark, gives an empty string rather than an
            ' error.
            If m_MessageList.Contains(_MessageID) Then
                Return Convert.ToString(m_MessageList(_MessageID))
            End If
            Return ""
        End Function
        Public Shared Function GetMessageBoxTitle() As String
            Return CResourceUtility.GetResourceMessage("WizardTitle")
        End Function

        Public Shared Function GetAuthModeDisplayExpression(ByVal authSetting As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.CAuthSetting) As String
            ' Each of the five listed modes maps to its own label constant, and any other value
            ' falls to the error label.
            Select Case authSetting.SimpleAuthenticateMode
                Case v3.DataObjectV30B.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return CConst.LABEL_AUTHMODE_NONE
                Case v3.DataObjectV30B.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return CConst.LABEL_AUTHMODE_TRACKACCOUNT
                Case v3.DataObjectV30B.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return CConst.LABEL_AUTHMODE_TRACKPASSWORDONLY
                Case v3.DataObjectV30B.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return CConst.LABEL_AUTHMODE_USERONLY
                Case v3.DataObjectV30B.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return CConst.LABEL_AUTHMODE_USERANDTRACK
                Case Else
                    Return CConst.LABEL_AUTHMODE_ERROR
            End Select
        End Function

    End Class
End Namespace
