Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' [AdminSetting]Information class for ConnectApplication setting.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CConnectApplication

        ''' <summary>Field of "myPanel Connect".</summary>
        Private myMyPanelConnect As String = ""
        ''' <summary>Field of "myPanel Connect".</summary>
        Public Property MyPanelConnect() As String
            Get
                ' The string form is what goes to XML. IsMyPanelConnect below is a Boolean view of
                ' this same field.
                Return myMyPanelConnect
            End Get
            Set(ByVal value As String)
                myMyPanelConnect = value
            End Set
        End Property

        ''' <summary>Field of "Spool Connect".</summary>
        Private myMySpoolConnect As String = ""
        ''' <summary>Field of "Spool Connect".</summary>
        Public Property MySpoolConnect() As String
            Get
                Return myMySpoolConnect
            End Get
            Set(ByVal value As String)
                myMySpoolConnect = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Create the deep copy of this instance.
        ''' </summary>
        ''' <returns>The copy of this instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CConnectApplication
            Dim objNew As New CConnectApplication
            With objNew
                .MyPanelConnect = Me.MyPanelConnect
                .MySpoolConnect = Me.MySpoolConnect
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Determines whether the specified CConnectApplication is equal to this instance.
        ''' </summary>
        ''' <param name="objInfo">The object to compare.</param>
        ''' <returns>true if the specified object is equal to this instance; otherwise, false.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CConnectApplication) As Boolean
            ' Compares the raw strings with ordinal, case-sensitive String.Equals, so "on" and
            ' "On" differ here even though IsMyPanelConnect reads both as True. objInfo must not
            ' be Nothing, and neither may this instance's strings, or the call throws.
            With objInfo
                If Me.MyPanelConnect.Equals(.MyPanelConnect) = False Then Return False
                If Me.MySpoolConnect.Equals(.MySpoolConnect) = False Then Return False

                Return True
            End With
        End Function

        ' Constant value.
        Private Const COMMON_ON As String = "On"
        ''' <summary>
        ''' The setters below write exactly one of these two texts, so a value written through a
        ''' Boolean property reads back unchanged.
        ''' </summary>
        Private Const COMMON_OFF As String = "Off"

        ' Public property.
        ''' <summary>Field of "Enable MyPanel Connect" setting.</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMyPanelConnect() As Boolean
            Get
                ' Nothing or empty reads as False and the field is left untouched. Any other text
                ' except "On" in some letter case also reads as False, for example "Off" or "yes".
                If myMyPanelConnect Is Nothing OrElse myMyPanelConnect.Length = 0 Then Return False
                ' ToUpper on both sides makes the match case-insensitive, so "ON" and "on" both
                ' read as True.
                If myMyPanelConnect.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' XmlIgnore keeps this Boolean view out of the XML. Only MyPanelConnect is
                ' written, and this setter stores it as "On" or "Off".
                If Value Then
                    myMyPanelConnect = COMMON_ON
                Else
                    myMyPanelConnect = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>Field of "Enable Spool Connect" setting.</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMySpoolConnect() As Boolean
            Get
                ' Same rule as IsMyPanelConnect: Nothing, empty or any text other than "On" in
                ' some letter case reads as False.
                If myMySpoolConnect Is Nothing OrElse myMySpoolConnect.Length = 0 Then Return False
                If myMySpoolConnect.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myMySpoolConnect = COMMON_ON
                Else
                    myMySpoolConnect = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
