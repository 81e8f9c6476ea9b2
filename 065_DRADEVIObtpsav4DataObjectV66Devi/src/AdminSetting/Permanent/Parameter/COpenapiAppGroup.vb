' Describes one Openapi application group as five strings, two of which, IconRegistration and
' Enable, hold "On" or "Off" and have Boolean views in IsIconRegistration and IsEnable. The string
' members are what the XML serializer writes, while the Boolean views and IconData carry XmlIgnore
' and are left out. Copy and Equals each handle all five strings by hand, so a new member has to
' be added to the constructor, Copy and Equals together.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Openapi application group class for parameter of permanent value
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COpenapiAppGroup

        ''' <summary>
        ''' Constant of On for XML.
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' Constant of Off for XML.
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' Index keeps its number as text and starts at "0".
        ''' </summary>
        Private myIndex As String
        Private myIconRegistration As String
        Private myEnable As String
        Private myGroupName As String
        ''' <summary>
        ''' IconData is never written to XML, so an object read back from XML keeps the
        ''' constructor's empty IconData and then fails Equals against the object it was saved from
        ''' whenever that object had icon data.
        ''' </summary>
        Private myIconData As String

        ''' <summary>Set/Get Index</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        ''' <summary>Set/Get IconRegistration</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property IconRegistration() As String
            Get
                Return Me.myIconRegistration
            End Get
            Set(ByVal value As String)
                Me.myIconRegistration = value
            End Set
        End Property

        ''' <summary>Set/Get Enable</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>Set/Get GroupName</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property GroupName() As String
            Get
                Return Me.myGroupName
            End Get
            Set(ByVal value As String)
                Me.myGroupName = value
            End Set
        End Property

        ''' <summary>Set/Get IconData</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        <XmlIgnore()> Public Property IconData() As String
            Get
                Return Me.myIconData
            End Get
            Set(ByVal value As String)
                Me.myIconData = value
            End Set
        End Property

        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myIndex = "0"
            ' Both flags start as "Off", so a new group reads as neither enabled nor
            ' icon-registered.
            Me.myIconRegistration = COMMON_OFF
            Me.myEnable = COMMON_OFF
            Me.myGroupName = ""
            Me.myIconData = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>COpenapiAppGroup</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenapiAppGroup
            Dim obj As New COpenapiAppGroup
            With obj
                .Index = Me.Index
                .IconRegistration = Me.IconRegistration
                .Enable = Me.Enable
                .GroupName = Me.GroupName
                .IconData = Me.IconData
            End With
            Return obj
        End Function

        ''' <summary>
        ''' compare
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenapiAppGroup) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison that stops at the first difference, so "on"
                ' and "On" differ; objInfo and every string on both sides must be non-Nothing.
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.IconRegistration.Equals(.IconRegistration) = False Then
                    Return False
                End If
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.GroupName.Equals(.GroupName) = False Then
                    Return False
                End If
                If Me.IconData.Equals(.IconData) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>Set/Get IsIconRegistration</summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        <XmlIgnore()> Public Property IsIconRegistration() As Boolean
            Get
                ' The constant is the receiver, so a Nothing IconRegistration reads as False
                ' instead of throwing; any text other than exactly "On", such as "on" or "True",
                ' also reads as False.
                If COMMON_ON.Equals(Me.myIconRegistration) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myIconRegistration = COMMON_ON
                Else
                    Me.myIconRegistration = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>Set/Get IsEnable</summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Here the stored value is the receiver, so Enable must not be Nothing when this
                ' is read; as above, only exactly "On" gives True.
                If Me.Enable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' The setter goes through the Enable property rather than the field, with the
                    ' same effect since Enable only stores the value.
                    Me.Enable = COMMON_ON
                Else
                    Me.Enable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
