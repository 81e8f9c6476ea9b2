' Groups the screen state in one holder: two import flags, the selected group send mode, and the
' user password/track, address book filter and track search settings. The three nested objects are
' created with New when the holder is built, so code can read their properties or call setDefault
' on them straight away. The setters replace whole objects by reference. Assigning Nothing is
' accepted, and any later member access through that property then throws.
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant.FFixed
Namespace Data.Info.Parameter

    Friend Class CSettingData

        Private myImportLimitSetting As Boolean
        Private myImportStartRow As Boolean
        ''' <summary>
        ''' Enum field; until set it holds the zero member of EAbbrSendMode.
        ''' </summary>
        Private myAbbrSendModeSelected As EAbbrSendMode
        Private myUserPasswordTrackSetting As New CUserPasswordTrackSetting
        Private mySearchAbbrUser As New CSearchAbbrUser
        ''' <summary>
        ''' Assigning a new CSearchTrack here replaces the old one entirely, including its Edit
        ''' flag; a freshly built one has Edit False, so the next setDefault call on it applies the
        ''' defaults.
        ''' </summary>
        Private mySearchTrack As New CSearchTrack

        Friend Property ImportLimitSetting() As Boolean
            Get
                Return myImportLimitSetting
            End Get
            Set(ByVal value As Boolean)
                myImportLimitSetting = value
            End Set
        End Property

        Friend Property ImportStartRow() As Boolean
            Get
                Return myImportStartRow
            End Get
            Set(ByVal value As Boolean)
                myImportStartRow = value
            End Set
        End Property

        Friend Property AbbrSendModeSelected() As EAbbrSendMode
            Get
                Return myAbbrSendModeSelected
            End Get
            Set(ByVal value As EAbbrSendMode)
                myAbbrSendModeSelected = value
            End Set
        End Property

        Friend Property UserPasswordTrackSetting() As CUserPasswordTrackSetting
            Get
                Return myUserPasswordTrackSetting
            End Get
            Set(ByVal value As CUserPasswordTrackSetting)
                myUserPasswordTrackSetting = value
            End Set
        End Property

        Friend Property SearchAbbrUser() As CSearchAbbrUser
            Get
                Return mySearchAbbrUser
            End Get
            Set(ByVal value As CSearchAbbrUser)
                mySearchAbbrUser = value
            End Set
        End Property

        Friend Property SearchTrack() As CSearchTrack
            Get
                Return mySearchTrack
            End Get
            Set(ByVal value As CSearchTrack)
                mySearchTrack = value
            End Set
        End Property

    End Class
End Namespace
