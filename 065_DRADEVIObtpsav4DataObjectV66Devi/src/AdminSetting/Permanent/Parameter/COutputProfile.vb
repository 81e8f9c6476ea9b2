' Groups the text, photo and graphic output profiles into one setting, each being an object that
' holds only a ProfileID string. The constructor creates all three, Copy duplicates each through
' its own Copy, and Equals compares them in text, photo, graphic order by delegating to each
' profile's Equals, which compares ProfileID ordinally.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' OutputProfile Class for parameter of permanent value
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COutputProfile

        Private myOutputTextProfile As COutputTextProfile
        ''' <summary>Set/Get OutputTextProfile</summary>
        ''' <value>COutputTextProfile</value>
        ''' <returns>COutputTextProfile</returns>
        Public Property OutputTextProfile() As COutputTextProfile
            Get
                Return Me.myOutputTextProfile
            End Get
            Set(ByVal Value As COutputTextProfile)
                ' The setter accepts any reference, including Nothing; a Nothing sub-profile makes
                ' Copy and Equals throw when they reach it.
                Me.myOutputTextProfile = Value
            End Set
        End Property

        Private myOutputPhotoProfile As COutputPhotoProfile
        ''' <summary>Set/Get OutputPhotoProfile</summary>
        ''' <value>COutputPhotoProfile</value>
        ''' <returns>COutputPhotoProfile</returns>
        Public Property OutputPhotoProfile() As COutputPhotoProfile
            Get
                Return Me.myOutputPhotoProfile
            End Get
            Set(ByVal Value As COutputPhotoProfile)
                Me.myOutputPhotoProfile = Value
            End Set
        End Property

        Private myOutputGraphicProfile As COutputGraphicProfile
        ''' <summary>Set/Get OutputGraphicProfile</summary>
        ''' <value>COutputGraphicProfile</value>
        ''' <returns>COutputGraphicProfile</returns>
        Public Property OutputGraphicProfile() As COutputGraphicProfile
            Get
                Return Me.myOutputGraphicProfile
            End Get
            Set(ByVal Value As COutputGraphicProfile)
                Me.myOutputGraphicProfile = Value
            End Set
        End Property

        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Each sub-profile starts with an empty ProfileID, so two freshly built COutputProfile
            ' objects compare as equal.
            Me.myOutputTextProfile = New COutputTextProfile()
            Me.myOutputPhotoProfile = New COutputPhotoProfile()
            Me.myOutputGraphicProfile = New COutputGraphicProfile()
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>COutputProfile</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputProfile
            Dim obj As New COutputProfile
            With obj
                ' Each sub-profile is copied rather than shared, so changing the copy's ProfileID
                ' leaves this object untouched.
                .OutputTextProfile = Me.OutputTextProfile.Copy
                .OutputPhotoProfile = Me.OutputPhotoProfile.Copy
                .OutputGraphicProfile = Me.OutputGraphicProfile.Copy
            End With
            Return obj
        End Function

        ''' <summary>
        ''' compare
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COutputProfile) As Boolean
            With objInfo
                ' The first mismatching profile ends the comparison; objInfo must not be Nothing.
                ' For example, profiles differing only in the graphic ProfileID pass the text and
                ' photo checks and return False at the third.
                If Me.OutputTextProfile.Equals(.OutputTextProfile) = False Then
                    Return False
                End If
                If Me.OutputPhotoProfile.Equals(.OutputPhotoProfile) = False Then
                    Return False
                End If
                If Me.OutputGraphicProfile.Equals(.OutputGraphicProfile) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
