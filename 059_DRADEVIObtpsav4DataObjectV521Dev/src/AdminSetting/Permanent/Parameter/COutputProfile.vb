' Defines a profile container and two of its parts. COutputGraphicProfile and COutputPhotoProfile
' each hold one ProfileID string, starting empty, with Copy and Equals over that string.
' COutputProfile holds a text, a photo and a graphic profile object, creates all three in its
' constructor, copies them through their Copy methods and compares them through their Equals
' methods in that order.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Has the same shape as COutputPhotoProfile below, but the two are separate types, so a change
    ''' to one does not carry over to the other.
    ''' </summary>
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
            ' Empty rather than Nothing, so Equals can call ProfileID.Equals on a fresh instance.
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
                ' Ordinal, case-sensitive comparison; objInfo must not be Nothing.
                If (Not Me.ProfileID.Equals(.ProfileID)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class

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
                If (Not Me.ProfileID.Equals(.ProfileID)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
    End Class

    Public Class COutputProfile
        ''' <summary>
        ''' Only a parameterless constructor, Copy and Equals of COutputTextProfile are used in this
        ''' class.
        ''' </summary>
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

        ''' <summary>
        ''' Creating all three parts up front lets Copy and Equals call into each without null
        ''' checks; the properties accept Nothing, and Copy or Equals then throw a
        ''' NullReferenceException.
        ''' </summary>
        Public Sub New()
            myOutputTextProfile = New COutputTextProfile()
            myOutputPhotoProfile = New COutputPhotoProfile()
            myOutputGraphicProfile = New COutputGraphicProfile()
        End Sub

        Public Function Copy() As COutputProfile

            Dim work As New COutputProfile()

            With work
                ' Each part is replaced with its own Copy rather than the same reference; for the
                ' photo and graphic parts, whose Copy builds a new object, the result shares no
                ' part with this instance.
                .OutputTextProfile = Me.OutputTextProfile.Copy()
                .OutputPhotoProfile = Me.OutputPhotoProfile.Copy()
                .OutputGraphicProfile = Me.OutputGraphicProfile.Copy()
            End With
            Return work

        End Function

        Public Function Equals(ByVal objInfo As COutputProfile) As Boolean

            With objInfo
                ' Stops at the first part that differs, checking text, then photo, then graphic.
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
