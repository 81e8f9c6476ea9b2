' Stores the on/off switch, user name and password for search-attribute authentication. Enable is
' kept as the text "On" or "Off", and IsEnable gives a Boolean view of it. Copy and Equals cover
' the three text fields. IsEnable is excluded from XML, so only Enable is written.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CSearchAttributeAuth
       ''' <summary>
       ''' Starts at "Off", so a new object reports IsEnable = False.
       ''' </summary>
       Private myEnable As String = COMMON_OFF
       Private myUser As String = ""
       Private myPassword As String = ""
       Private Const COMMON_ON As String = "On"
       Private Const COMMON_OFF As String = "Off"

       Public Property Enable() As String
          Get
             Return myEnable
          End Get
          Set( ByVal Value As String )
             myEnable = Value
          End Set
       End Property

       Public Property User() As String
          Get
             Return myUser
          End Get
          Set( ByVal Value As String )
             myUser = Value
          End Set
       End Property

       Public Property Password() As String
          Get
             Return myPassword
          End Get
          Set( ByVal Value As String )
             myPassword = Value
          End Set
       End Property

       Public Function Copy() As CSearchAttributeAuth
          Dim objSearchAttributeAuth As New CSearchAttributeAuth
          With objSearchAttributeAuth
             .Enable = Me.Enable
             .User = Me.User
             .Password = Me.Password
          End With
          Return objSearchAttributeAuth
       End Function

       ''' <summary>
       ''' The comparison is ordinal and case-sensitive, so Enable "on" and "On" are unequal here,
       ''' although IsEnable treats both as True. objInfo must not be Nothing.
       ''' </summary>
       Public Function Equals( ByVal objInfo As CSearchAttributeAuth ) As Boolean
          With objInfo
             If Not Me.Enable.Equals( objInfo.Enable ) Then
                Return False
             ElseIf Not Me.User.Equals( objInfo.User ) Then
                Return False
             ElseIf Not Me.Password.Equals( objInfo.Password ) Then
                Return False
             End If

          End With
          Return True
       End Function

       ''' <summary>
       ''' The getter writes "Off" back into the field when it is Nothing or empty, so reading
       ''' IsEnable can change Enable and what Equals later sees. The match is case-insensitive:
       ''' "ON", "on" and "On" give True, and any other text gives False. The setter stores only the
       ''' exact constants.
       ''' </summary>
       <Xml.Serialization.XmlIgnore()>
       Public Property IsEnable() As Boolean
          Get
             If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                myEnable = COMMON_OFF
             End If

             If myEnable.ToUpper.Equals( COMMON_ON.ToUpper ) Then
                Return True
             Else
                Return False
             End If
          End Get
          Set( ByVal value As Boolean )
             If value Then
                Me.myEnable = COMMON_ON
             Else
                Me.myEnable = COMMON_OFF
             End If
          End Set
       End Property
    End Class
End Namespace
