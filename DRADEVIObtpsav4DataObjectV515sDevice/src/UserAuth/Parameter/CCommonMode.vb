' Holds mode-wide authentication settings: the action taken at a limit, flags for unauthenticated
' printing and pull scan, and two logout settings. The flags are stored as text for XML and
' converted by Boolean accessors on each read and write. The logout display flag uses "On" and
' "Off" rather than Boolean text. Equals compares the flags through those accessors, so equivalent
' spellings match.
Option Strict Off
Option Explicit On
Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType(TypeName:="CommonMode")> _
    Public Class CCommonMode

        ''' <summary>
        ''' LogoutDisplaySetting starts as "", which IsLogoutDisplaySetting reads as off, the same
        ''' as "Off".
        ''' </summary>
        Public Sub New()
            Me.myLimitAction = LimitAction_Passing
            Me.myNoAuthPrintOn = False.ToString
            Me.myNoAuthPullScanOn = False.ToString
            Me.myLogOutSetting = ""
            Me.myLogoutDisplaySetting = ""
        End Sub

        Public Function Copy() As CCommonMode
            Copy = New CCommonMode
            With Copy
                .LimitAction = Me.LimitAction
                .NoAuthPrintOn = Me.NoAuthPrintOn
                .NoAuthPullScanOn = Me.NoAuthPullScanOn
                .LogOutSetting = Me.LogOutSetting
                .LogoutDisplaySetting = Me.LogoutDisplaySetting
            End With
        End Function

        ''' <summary>
        ''' Example: NoAuthPrintOn "True" on one side and "true" on the other become the same
        ''' Boolean and match. LogoutDisplaySetting "" matches "Off" since both read as False.
        ''' LimitAction and LogOutSetting compare exactly and case-sensitively. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonMode) As Boolean
            With objInfo
                Equals = False
                If Me.LimitAction.Equals(.LimitAction) = False Then Exit Function
                ' Both values go through CType, so a flag string that cannot convert raises an
                ' exception here rather than returning False.
                If Me.IsNoAuthPrintOn.Equals(.IsNoAuthPrintOn) = False Then Exit Function
                If Me.IsNoAuthPullScanOn.Equals(.IsNoAuthPullScanOn) = False Then Exit Function
                If Me.LogOutSetting.Equals(.LogOutSetting) = False Then Exit Function
                If Me.IsLogoutDisplaySetting.Equals(.IsLogoutDisplaySetting) = False Then Exit Function
            End With
            Return True
        End Function
        ''' <summary>
        ''' The two values defined for LimitAction. The constructor starts at Passing, and the
        ''' setter accepts any text.
        ''' </summary>
        Public Const LimitAction_Passing As String = "Passing"
        Public Const LimitAction_NoPassing As String = "NoPassing"

        ''' <summary>
        ''' Set/Get Value LimitAction
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LimitAction() As String
            Get
                Return Me.myLimitAction
            End Get
            Set(ByVal Value As String)
                Me.myLimitAction = Value
            End Set
        End Property
        Private myLimitAction As String
        ''' <summary>
        ''' Set/Get Value NoAuthPrintOn
        ''' </summary>
        ''' <remarks></remarks>
        Public Property NoAuthPrintOn() As String
            Get
                Return Me.myNoAuthPrintOn
            End Get
            Set(ByVal Value As String)
                Me.myNoAuthPrintOn = Value
            End Set
        End Property
        Private myNoAuthPrintOn As String
        ''' <summary>
        ''' Set/Get Value NoAuthPullScanOn
        ''' </summary>
        ''' <remarks></remarks>
        Public Property NoAuthPullScanOn() As String
            Get
                Return Me.myNoAuthPullScanOn
            End Get
            Set(ByVal Value As String)
                Me.myNoAuthPullScanOn = Value
            End Set
        End Property
        Private myNoAuthPullScanOn As String
        ''' <summary>
        ''' Set/Get Value LogOutSetting
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LogOutSetting() As String
            Get
                Return Me.myLogOutSetting
            End Get
            Set(ByVal Value As String)
                Me.myLogOutSetting = Value
            End Set
        End Property
        Private myLogOutSetting As String
        ''' <summary>
        ''' Set/Get Value LogoutDisplaySetting
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LogoutDisplaySetting() As String
            Get
                Return Me.myLogoutDisplaySetting
            End Get
            Set(ByVal Value As String)
                Me.myLogoutDisplaySetting = Value
            End Set
        End Property
        Private myLogoutDisplaySetting As String

        ''' <summary>
        ''' Accessor of NoAuthPrintOn.
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsNoAuthPrintOn() As Boolean
            Get
                ' CType accepts "True" or "False" in any case, and also numeric text; anything
                ' else raises an InvalidCastException.
                Return CType(Me.myNoAuthPrintOn, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Option Strict Off stores the Boolean as "True" or "False".
                Me.myNoAuthPrintOn = Value
            End Set
        End Property
        ''' <summary>
        ''' Accessor of NoAuthPullScanOn.
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsNoAuthPullScanOn() As Boolean
            Get
                ' Converted the same way as IsNoAuthPrintOn, so the same text is accepted and
                ' rejected.
                Return CType(Me.myNoAuthPullScanOn, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myNoAuthPullScanOn = Value
            End Set
        End Property

        ''' <summary>
        ''' The only values IsLogoutDisplaySetting writes.
        ''' </summary>
        Public Const LogoutDisplaySetting_On As String = "On"
        Public Const LogoutDisplaySetting_Off As String = "Off"
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLogoutDisplaySetting() As Boolean
            Get
                ' Exact, case-sensitive match: only "On" is True, while "on", "Off" and "" are
                ' False. A Nothing value raises a NullReferenceException.
                If Me.myLogoutDisplaySetting.Equals(LogoutDisplaySetting_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' After any set, the field holds one of the two constants instead of the
                ' constructor's "".
                If Value Then
                    Me.myLogoutDisplaySetting = LogoutDisplaySetting_On
                Else
                    Me.myLogoutDisplaySetting = LogoutDisplaySetting_Off
                End If
            End Set
        End Property

    End Class
End Namespace
