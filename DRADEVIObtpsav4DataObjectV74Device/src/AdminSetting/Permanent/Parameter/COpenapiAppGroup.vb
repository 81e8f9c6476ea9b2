Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>This class contains information if openapi application group registration.</summary>
    Public Class COpenapiAppGroup

#Region "Constant"
        ''' <summary>ON</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>OFF</summary>
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Member"
        ''' <summary>Index</summary>
        Private myIndex As String = "0"
        ''' <summary>Icon registration</summary>
        Private myIconRegistration As String = COMMON_OFF
        ''' <summary>Enable</summary>
        Private myEnable As String = COMMON_OFF
        ''' <summary>Group name</summary>
        Private myGroupName As String = ""
        ''' <summary>Icon Data (hexadecimal)</summary>
        Private myIconData As String = ""
#End Region

#Region "Constructor and Destructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Constructor of the  COpenapiAppGroup class.</summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()

        End Sub
#End Region

#Region "Method"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Create copy of instance.</summary>
        ''' <returns>
        '''     Copy of instance.</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As COpenapiAppGroup
            ' All five members are strings, so direct assignment is enough. IconData is copied
            ' even though XML serialization skips it.
            Dim wkInstance As New COpenapiAppGroup
            With wkInstance
                .Index = Me.Index
                .IconRegistration = Me.IconRegistration
                .Enable = Me.Enable
                .GroupName = Me.GroupName
                .IconData = Me.IconData
            End With
            Return (wkInstance)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Compare self and input value.</summary>
        ''' <param name="objInfo">
        '''     Target to compare.</param>
        ''' <returns>
        '''     Result of Compare. Same data: True, Other: False</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As COpenapiAppGroup) As Boolean
            ' objInfo and every member must not be Nothing. Fields are compared ordinally in the
            ' order below, and the first difference returns False. This overload does not change
            ' Object.Equals.
            With objInfo
                ' Index is compared as text, so "0" and "00" are unequal.
                If (Me.Index.Equals(.Index) = False) Then
                    Return (False)
                End If
                If (Me.IconRegistration.Equals(.IconRegistration) = False) Then
                    Return (False)
                End If
                If (Me.Enable.Equals(.Enable) = False) Then
                    Return (False)
                End If
                If (Me.GroupName.Equals(.GroupName) = False) Then
                    Return (False)
                End If
                If (Me.IconData.Equals(.IconData) = False) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

#Region "Property Set/Get Area"
        ''' <summary>Index</summary>
        Public Property Index() As String
            Get
                ' Index is held as text with default "0". The setter does no numeric check.
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        ''' <summary>Icon registration</summary>
        Public Property IconRegistration() As String
            Get
                Return Me.myIconRegistration
            End Get
            Set(ByVal Value As String)
                Me.myIconRegistration = Value
            End Set
        End Property
        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        ''' <summary>Group name</summary>
        Public Property GroupName() As String
            Get
                Return Me.myGroupName
            End Get
            Set(ByVal Value As String)
                Me.myGroupName = Value
            End Set
        End Property
        ''' <summary>Icon Data (hexadecimal)</summary>
        <XmlIgnore()> _
        Public Property IconData() As String
            Get
                ' IconData is XmlIgnore, so a serialize and deserialize round trip leaves it at
                ' "". Copy and Equals still include it.
                Return Me.myIconData
            End Get
            Set(ByVal Value As String)
                Me.myIconData = Value
            End Set
        End Property
#End Region

#Region "Property Set/Get Area for Serialize"
        ''' <summary>Icon registration</summary>
        <XmlIgnore()> _
        Public Property IsIconRegistration() As Boolean
            Get
                ' Equals is called on the constant, so a Nothing field reads as False instead of
                ' throwing.
                If (COMMON_ON.Equals(Me.myIconRegistration) = True) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myIconRegistration = COMMON_ON
                Else
                    Me.myIconRegistration = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>Enable</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Here Equals is called on Enable itself, so a Nothing Enable throws
                ' NullReferenceException. Only the exact text "On" is True.
                If (Me.Enable.Equals(COMMON_ON) = True) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' This goes through the Enable property, so the stored text becomes exactly "On"
                ' or "Off".
                If Value = True Then
                    Me.Enable = COMMON_ON
                Else
                    Me.Enable = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
