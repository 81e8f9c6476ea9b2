' Keeps one ProfileID string, empty by default. Copy returns a new object with the same ID, and
' Equals checks the two IDs as ordinal text.
Namespace AdminSetting.Permanent.Parameter

    Public Class COutputPhotoProfile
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
            ' An empty string lets Equals call ProfileID.Equals without a null check on new
            ' objects.
            myProfileID = ""
        End Sub

        Public Function Copy() As COutputPhotoProfile

            Dim work As New COutputPhotoProfile()

            With work
                .ProfileID = Me.ProfileID
            End With
            Return work
        End Function
        Public Function Equals(ByVal objInfo As COutputPhotoProfile) As Boolean

            With objInfo
                ' The argument must not be Nothing, because .ProfileID is read from it.
                If (Not Me.ProfileID.Equals(.ProfileID)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
    End Class

End Namespace
