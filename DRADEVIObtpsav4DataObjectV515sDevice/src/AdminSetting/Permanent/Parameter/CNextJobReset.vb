' Holds three string settings, Staple, Direction and Send, each starting as an empty string; Copy
' makes a new instance with the same strings and Equals compares them one by one.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    Public Class CNextJobReset
        Private myStaple As String
        Private myDirection As String
        Private mySend As String

        Public Property Staple() As String
            Get
                Return (myStaple)
            End Get
            Set(ByVal Value As String)
                myStaple = Value
            End Set
        End Property

        Public Property Direction() As String
            Get
                Return (myDirection)
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property

        Public Property Send() As String
            Get
                Return (mySend)
            End Get
            Set(ByVal Value As String)
                mySend = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings rather than Nothing let Equals call String.Equals on each field of a fresh
        ''' instance without a null check.
        ''' </summary>
        Public Sub New()
            myStaple = ""
            myDirection = ""
            mySend = ""
        End Sub

        ''' <summary>
        ''' Strings are immutable, so the copy shares them without being affected by later changes
        ''' to this instance.
        ''' </summary>
        Public Function Copy() As CNextJobReset

            Dim work As New CNextJobReset()

            With work
                .Staple = Me.Staple
                .Direction = Me.Direction
                .Send = Me.Send
            End With
            Return work
        End Function

        ''' <summary>
        ''' Returns False at the first string that differs, comparing ordinally and
        ''' case-sensitively; objInfo must not be Nothing, since each check reads its properties.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNextJobReset) As Boolean

            With objInfo
                If (Not Me.Staple.Equals(.Staple)) Then
                    Return (False)
                End If
                If (Not Me.Direction.Equals(.Direction)) Then
                    Return (False)
                End If
                If (Not Me.Send.Equals(.Send)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class

End Namespace
