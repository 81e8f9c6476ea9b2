' Holds a single ProfileID string that starts empty. Copy produces a new instance with the same
' ID, and Equals compares IDs as ordinal, case-sensitive text.
Namespace AdminSetting.Permanent.Parameter

    Public Class COutputGraphicProfile
        Private myProfileID As String

        Public Property ProfileID() As String
            Get
                Return (myProfileID)
            End Get
            Set(ByVal Value As String)
                myProfileID = Value
            End Set
        End Property

        Public Sub New()
            ' The ID starts empty rather than Nothing, so Equals can call ProfileID.Equals on a
            ' fresh instance.
            myProfileID = ""
        End Sub

        Public Function Copy() As COutputGraphicProfile

            Dim work As New COutputGraphicProfile()

            With work
                .ProfileID = Me.ProfileID
            End With
            Return work
        End Function

        Public Function Equals(ByVal objInfo As COutputGraphicProfile) As Boolean

            With objInfo
                ' objInfo must not be Nothing, since its ProfileID is read here.
                If (Not Me.ProfileID.Equals(.ProfileID)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class

End Namespace
