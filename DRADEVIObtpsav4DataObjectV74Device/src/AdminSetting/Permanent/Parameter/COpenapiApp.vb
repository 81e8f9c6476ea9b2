Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>This class have OpenAPIApp information.</summary>
    ''' <remarks>This class has OpenAPIApp information.</remarks>
    Public Class COpenapiApp

#Region "Constant"
        ''' <summary>ON</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>OFF</summary>
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Member"
        ''' <summary>Icon Registration</summary>
        Private myIconRegistration As String = COMMON_OFF
        ''' <summary>APP list name</summary>
        Private myAppListName As String = "APP"
        ''' <summary>Icon Data</summary>
        Private myIconData As String = ""

#End Region

#Region "Property Set/Get Area"
        ''' <summary>Icon Registration</summary>
        Public Property IconRegistration() As String
            Get
                ' Only IconRegistration and AppListName reach XML. IconData and IsIconRegistration
                ' carry XmlIgnore.
                Return Me.myIconRegistration
            End Get
            Set(ByVal Value As String)
                Me.myIconRegistration = Value
            End Set
        End Property

        ''' <summary>APP List Name</summary>
        Public Property AppListName() As String
            Get
                Return Me.myAppListName
            End Get
            Set(ByVal Value As String)
                Me.myAppListName = Value
            End Set
        End Property

        ''' <summary>Icon Data</summary>
        <XmlIgnore()> _
        Public Property IconData() As String
            Get
                ' IconData is XmlIgnore, so serialization never writes or reads it. After a round
                ' trip it is back to the default "", yet Copy and Equals still include it. A
                ' round-tripped object that had icon data therefore compares unequal to the
                ' original.
                Return Me.myIconData
            End Get
            Set(ByVal Value As String)
                Me.myIconData = Value
            End Set
        End Property
#End Region

#Region "Constructor and Destructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Constructor of COpenapiApp class.</summary>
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
        Public Function Copy() As COpenapiApp
            ' All three members are strings, so direct assignment gives a copy that shares nothing
            ' changeable.
            Dim wkInstance As New COpenapiApp
            With wkInstance
                .IconRegistration = Me.IconRegistration
                .AppListName = Me.AppListName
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
        Public Overloads Function Equals(ByVal objInfo As COpenapiApp) As Boolean
            ' objInfo and every member must not be Nothing, or Equals throws
            ' NullReferenceException. This typed overload does not replace Object.Equals.
            With objInfo
                If (Me.IconRegistration.Equals(.IconRegistration) = False) Then
                    Return (False)
                End If
                If (Me.AppListName.Equals(.AppListName) = False) Then
                    Return (False)
                End If
                If (Me.IconData.Equals(.IconData) = False) Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region

#Region "Property Set/Get Area for Serialize"
        ''' <summary>Icon Registration</summary>
        <XmlIgnore()>
        Public Property IsIconRegistration() As Boolean
            Get
                ' Only the exact, case-sensitive text "On" reads as True. "ON", "on" or any other
                ' text reads as False. A Nothing field throws, because Equals is called on the
                ' field itself.
                If Me.myIconRegistration.Equals(COMMON_ON) Then
                    Return (True)
                End If
                Return (False)
            End Get
            Set(ByVal Value As Boolean)
                ' Writing always stores exactly "On" or "Off". A stored value such as "ON" is
                ' replaced once this setter is used.
                If Value = True Then
                    Me.myIconRegistration = COMMON_ON
                Else
                    Me.myIconRegistration = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
