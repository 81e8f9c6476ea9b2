Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Remote care proxy settings: two flags, server address, port text (default "8080"), user name
    ''' and password.
    ''' </summary>
    Public Class CRemoteCareProxy

#Region " Member "
        ''' <summary>
        ''' Both flags start as "Off", so a new instance reads IsEnable and IsReferToWebDav as
        ''' False.
        ''' </summary>
        Private myEnable As String = COMMON_OFF
        Private myReferToWebDav As String = COMMON_OFF
        Private myServerAddress As String = ""
        Private myPortNo As String = "8080"
        Private myUserName As String = ""
        Private myPassword As String = ""
#End Region

#Region " Const "
        ''' <summary>
        ''' These are private, so code that sets Enable or ReferToWebDav directly must use the same
        ''' "On"/"Off" spelling. "on" reads as False.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region


#Region " Property "
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property ReferToWebDav() As String
            Get
                Return myReferToWebDav
            End Get
            Set(ByVal value As String)
                myReferToWebDav = value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

#End Region

#Region " Public Method "


        ''' <summary>
        ''' All fields are strings, including Password, so the copy is complete and independent.
        ''' </summary>
        Public Function Copy() As CRemoteCareProxy

            Dim objInfo As New CRemoteCareProxy()
            With objInfo
                .Enable = Me.Enable
                .ReferToWebDav = Me.ReferToWebDav
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Exact text comparison of every field, Password included. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRemoteCareProxy) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.ReferToWebDav.Equals(.ReferToWebDav) Then
                    Return False
                End If
                If Not Me.ServerAddress.Equals(.ServerAddress) Then
                    Return False
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
                If Not Me.UserName.Equals(.UserName) Then
                    Return False
                End If
                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region " Property "
        ''' <summary>
        ''' Reading normalizes: a Nothing or empty Enable is stored as "Off" first, so a read can
        ''' change what Equals later sees. Only the exact text "On" is True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If String.IsNullOrEmpty(Me.Enable) Then Me.Enable = COMMON_OFF

                If Me.Enable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Enable = COMMON_ON
                Else
                    Me.Enable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same rule for ReferToWebDav: empty becomes "Off" on read, and only "On" gives True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsReferToWebDav() As Boolean
            Get
                If String.IsNullOrEmpty(Me.ReferToWebDav) Then Me.ReferToWebDav = COMMON_OFF

                If Me.ReferToWebDav.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.ReferToWebDav = COMMON_ON
                Else
                    Me.ReferToWebDav = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
