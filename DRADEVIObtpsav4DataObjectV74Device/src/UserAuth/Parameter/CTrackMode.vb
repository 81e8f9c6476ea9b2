' Keeps the track mode as one of the TrackType_ text constants and maps it to two XmlIgnore views:
' IsWithUserAuthentication as a Boolean, and CanWithUserAuthentication as text that is "True",
' "False" or "UserSelect". Writing either view stores a constant the views read back, though None
' and Password cannot be set that way.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CTrackMode
        Private myTrackType As String

        Public Property TrackType() As String
            Get
                Return myTrackType
            End Get
            Set(ByVal value As String)
                myTrackType = value
            End Set
        End Property

        Public Sub New()
            ' Empty text matches no constant, so both views read as off until a mode is set.
            myTrackType = ""
        End Sub

        Public Function Copy() As CTrackMode
            Dim Info As New CTrackMode
            With Info
                .TrackType = TrackType
            End With
            Return Info
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTrackMode) As Boolean
            With objInfo
                If Not TrackType.Equals(.TrackType) Then Return False
                Return True
            End With
        End Function

        Public Const TrackType_None As String = "None"
        Public Const TrackType_AccountPassword As String = "AccountPassword"
        Public Const TrackType_Password As String = "Password"
        Public Const TrackType_OnWithUserAuthentication As String = "OnWithUserAuthentication"
        Public Const TrackType_UserSelect As String = "UserSelect"

        <XmlIgnore()> _
        Public Property IsWithUserAuthentication() As Boolean
            Get
                ' UserSelect counts as with user authentication as well as
                ' OnWithUserAuthentication; None, Password, AccountPassword and empty text do not.
                If myTrackType = TrackType_OnWithUserAuthentication OrElse _
                   myTrackType = TrackType_UserSelect Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Setting True on a UserSelect mode turns it into OnWithUserAuthentication, and
                ' False always gives AccountPassword, never None.
                If value Then
                    myTrackType = TrackType_OnWithUserAuthentication
                Else
                    myTrackType = TrackType_AccountPassword
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property CanWithUserAuthentication() As String
            Get
                If myTrackType = TrackType_OnWithUserAuthentication Then
                    Return Boolean.TrueString
                ElseIf myTrackType = TrackType_UserSelect Then
                    Return CTrackMode.TrackType_UserSelect
                End If
                Return Boolean.FalseString
            End Get
            Set(ByVal value As String)
                Dim blValue As New Boolean
                ' Boolean.TryParse ignores case and surrounding spaces, so " true " selects
                ' OnWithUserAuthentication; "UserSelect" must match exactly, and any other text,
                ' such as "None", falls to AccountPassword. Nothing fails TryParse and then throws
                ' at value.Equals.
                Dim blIsBol As Boolean = Boolean.TryParse(value, blValue)
                If blIsBol Then
                    If blValue Then
                        myTrackType = TrackType_OnWithUserAuthentication
                    Else
                        myTrackType = TrackType_AccountPassword
                    End If
                ElseIf value.Equals(TrackType_UserSelect) Then
                    myTrackType = TrackType_UserSelect
                Else
                    myTrackType = TrackType_AccountPassword
                End If
            End Set
        End Property
    End Class
End Namespace
