' Stores options as independent properties: a delimiter string, item strings, and a password
' choice laid out like the one in CLdfSetting. It has no code-page settings and no logic.
' CSettingData holds one instance as its StructuredTextSetting.
Namespace Data.Info.Parameter
    Friend Class CStructuredTextSetting
        Friend Property Edit() As Boolean
            Get
                Return myEdit
            End Get
            Set(ByVal value As Boolean)
                myEdit = value
            End Set
        End Property

        ''' <summary>
        ''' TxtDelimiter is the only string here with a starting value; every other string field
        ''' begins as Nothing.
        ''' </summary>
        Friend Property TxtDelimiter() As String

            Get
                Return myTxtDelimiter
            End Get
            Set(ByVal value As String)
                myTxtDelimiter = value
            End Set
        End Property

        ''' <summary>
        ''' CmbItem011 and CmbItem012 are two separate strings, where CLdfSetting keeps a single
        ''' CmbItem01.
        ''' </summary>
        Friend Property CmbItem011() As String
            Get
                Return myCmbItem011
            End Get
            Set(ByVal value As String)
                myCmbItem011 = value
            End Set
        End Property

        Friend Property CmbItem012() As String
            Get
                Return myCmbItem012
            End Get
            Set(ByVal value As String)
                myCmbItem012 = value
            End Set
        End Property

        Friend Property ChkPassword() As Boolean
            Get
                Return myChkPassword
            End Get
            Set(ByVal value As Boolean)
                myChkPassword = value
            End Set
        End Property

        ''' <summary>
        ''' A fresh instance has RdoPasswordComboBox True, RdoPasswordTextBox False and ChkPassword
        ''' False. Setting one flag never changes another, so the caller must keep them consistent.
        ''' </summary>
        Friend Property RdoPasswordComboBox() As Boolean
            Get
                Return myRdoPasswordComboBox
            End Get
            Set(ByVal value As Boolean)
                myRdoPasswordComboBox = value
            End Set
        End Property

        Friend Property CmbPassword() As String
            Get
                Return myCmbPassword
            End Get
            Set(ByVal value As String)
                myCmbPassword = value
            End Set
        End Property

        Friend Property RdoPasswordTextBox() As Boolean
            Get
                Return myRdoPasswordTextBox
            End Get
            Set(ByVal value As Boolean)
                myRdoPasswordTextBox = value
            End Set
        End Property

        ''' <summary>
        ''' TxtPassWord and CmbPassword are both kept, so switching between the two RdoPassword
        ''' flags does not clear the other option's stored string.
        ''' </summary>
        Friend Property TxtPassWord() As String
            Get
                Return myTxtPassWord
            End Get
            Set(ByVal value As String)
                myTxtPassWord = value
            End Set
        End Property

        Friend Property CmbItem03() As String
            Get
                Return myCmbItem03
            End Get
            Set(ByVal value As String)
                myCmbItem03 = value
            End Set
        End Property

        Friend Property CmbItem04() As String
            Get
                Return myCmbItem04
            End Get
            Set(ByVal value As String)
                myCmbItem04 = value
            End Set
        End Property

        Private myEdit As Boolean
        ''' <summary>
        ''' The starting string is set once, at construction. A caller that later sets TxtDelimiter
        ''' to Nothing loses it, since nothing restores it.
        ''' </summary>
        Private myTxtDelimiter As String = "12"
        Private myCmbItem011 As String
        Private myCmbItem012 As String
        Private myChkPassword As Boolean = False
        Private myRdoPasswordComboBox As Boolean = True
        Private myCmbPassword As String

        Private myRdoPasswordTextBox As Boolean
        Private myTxtPassWord As String
        Private myCmbItem03 As String
        Private myCmbItem04 As String

    End Class

End Namespace
