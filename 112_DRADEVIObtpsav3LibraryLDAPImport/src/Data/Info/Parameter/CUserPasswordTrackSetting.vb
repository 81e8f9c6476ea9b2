' Holds the user password and track options: whether each one is used, whether its value comes
' from an attribute or from text, and the attribute names or text. setDefault holds the only
' logic. It resets every option except Edit when Edit is False and does nothing when Edit is True,
' so edits survive repeated calls. Only setDefault keeps the Boolean pairs consistent; the setters
' accept any combination.
Namespace Data.Info.Parameter
    Friend Class CUserPasswordTrackSetting
        ''' <summary>
        ''' Starts False, so the first setDefault call on a new instance always applies the
        ''' defaults.
        ''' </summary>
        Private myEdit As Boolean

        Private myPassword As Boolean
        Private myPasswordToAttribute As Boolean
        ''' <summary>
        ''' setDefault fills this with the CN attribute constant from LDAPSearchLib, so an attribute
        ''' name is present even while Password is False.
        ''' </summary>
        Private myPasswordToAttributeValue As String
        Private myPasswordToText As Boolean
        ''' <summary>
        ''' setDefault resets this to an empty string, not Nothing.
        ''' </summary>
        Private myPasswordToTextValue As String

        Private myTrack As Boolean
        Private myTrackToOU As Boolean
        Private myTrackToAttribute As Boolean
        Private myTrackToAttributeValue As String

        Friend Property Edit() As Boolean
            Get
                Return myEdit
            End Get
            Set(ByVal value As Boolean)
                myEdit = value
            End Set
        End Property

        Friend Property Password() As Boolean
            Get
                Return myPassword
            End Get
            Set(ByVal value As Boolean)
                myPassword = value
            End Set
        End Property

        Friend Property PasswordToAttribute() As Boolean
            Get
                Return myPasswordToAttribute
            End Get
            Set(ByVal value As Boolean)
                myPasswordToAttribute = value
            End Set
        End Property

        Friend Property PasswordToAttributeValue() As String
            Get
                Return myPasswordToAttributeValue
            End Get
            Set(ByVal value As String)
                myPasswordToAttributeValue = value
            End Set
        End Property

        Friend Property PasswordToText() As Boolean
            Get
                Return myPasswordToText
            End Get
            Set(ByVal value As Boolean)
                myPasswordToText = value
            End Set
        End Property

        Friend Property PasswordToTextValue() As String
            Get
                Return myPasswordToTextValue
            End Get
            Set(ByVal value As String)
                myPasswordToTextValue = value
            End Set
        End Property

        Friend Property Track() As Boolean
            Get
                Return myTrack
            End Get
            Set(ByVal value As Boolean)
                myTrack = value
            End Set
        End Property

        Friend Property TrackToOU() As Boolean
            Get
                Return myTrackToOU
            End Get
            Set(ByVal value As Boolean)
                myTrackToOU = value
            End Set
        End Property

        Friend Property TrackToAttribute() As Boolean
            Get
                Return myTrackToAttribute
            End Get
            Set(ByVal value As Boolean)
                myTrackToAttribute = value
            End Set
        End Property

        Friend Property TrackToAttributeValue() As String
            Get
                Return myTrackToAttributeValue
            End Get
            Set(ByVal value As String)
                myTrackToAttributeValue = value
            End Set
        End Property

        Friend Sub setDefault()
            ' Edit alone decides whether anything changes: for example, with Edit True and
            ' TrackToAttribute True, a call leaves TrackToAttribute True and TrackToAttributeValue
            ' unchanged.
            If Not Edit Then
                'メール登録項目を編集してない場合に初期化
                Password = False
                ' PasswordToAttribute True and PasswordToText False form the default pair, so
                ' exactly one password source is chosen after a reset.
                PasswordToAttribute = True
                PasswordToAttributeValue = DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Constant.Parameter.Attributes.CN
                PasswordToText = False
                PasswordToTextValue = ""
                Track = False
                ' TrackToOU True and TrackToAttribute False likewise leave exactly one track
                ' source chosen, with Track itself off.
                TrackToOU = True
                TrackToAttribute = False
                TrackToAttributeValue = DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Constant.Parameter.Attributes.OU
            End If
        End Sub
    End Class
End Namespace
