' Combines a text, a photo and a graphic output profile into one object and creates all three in
' the constructor. Copy and Equals call each part's own Copy and Equals. A clone therefore owns
' new part objects, and two profiles are equal only when all three parts match, checked text
' first, then photo, then graphic.
Namespace AdminSetting.Permanent.Parameter

    Public Class COutputProfile
        Private myOutputTextProfile As COutputTextProfile
        Private myOutputPhotoProfile As COutputPhotoProfile
        Private myOutputGraphicProfile As COutputGraphicProfile

        Public Property OutputTextProfile() As COutputTextProfile
            Get
                Return (myOutputTextProfile)
            End Get
            Set(ByVal Value As COutputTextProfile)
                myOutputTextProfile = Value
            End Set
        End Property

        Public Property OutputPhotoProfile() As COutputPhotoProfile
            Get
                Return (myOutputPhotoProfile)
            End Get
            Set(ByVal Value As COutputPhotoProfile)
                myOutputPhotoProfile = Value
            End Set
        End Property

        Public Property OutputGraphicProfile() As COutputGraphicProfile
            Get
                Return (myOutputGraphicProfile)
            End Get
            Set(ByVal Value As COutputGraphicProfile)
                myOutputGraphicProfile = Value
            End Set
        End Property

        Public Sub New()
            ' All three parts are created up front because Copy and Equals call methods on them
            ' directly and would throw on a Nothing part.
            myOutputTextProfile = New COutputTextProfile()
            myOutputPhotoProfile = New COutputPhotoProfile()
            myOutputGraphicProfile = New COutputGraphicProfile()
        End Sub

        Public Function Copy() As COutputProfile

            Dim work As New COutputProfile()

            With work
                ' Each part is cloned rather than shared, so changing a part on the result does
                ' not reach this instance.
                .OutputTextProfile = Me.OutputTextProfile.Copy()
                .OutputPhotoProfile = Me.OutputPhotoProfile.Copy()
                .OutputGraphicProfile = Me.OutputGraphicProfile.Copy()
            End With
            Return work

        End Function

        ''' <summary>
        ''' Returns False at the first part that differs. objInfo and each of its parts must not be
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COutputProfile) As Boolean

            With objInfo
                If (Not Me.OutputTextProfile.Equals(.OutputTextProfile)) Then
                    Return (False)
                End If
                If (Not Me.OutputPhotoProfile.Equals(.OutputPhotoProfile)) Then
                    Return (False)
                End If
                If (Not Me.OutputGraphicProfile.Equals(.OutputGraphicProfile)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class

End Namespace
