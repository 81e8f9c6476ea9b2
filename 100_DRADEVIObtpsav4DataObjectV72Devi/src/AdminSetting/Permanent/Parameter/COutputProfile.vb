Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Class to store information: rendering intents.
    ''' </summary>
    Public Class COutputProfile

#Region "Member"
        ''' <summary>Text rendering profile ID.</summary>
        Private myOutputTextProfile As COutputTextProfile
        ''' <summary>Print rendering profile ID.</summary>
        Private myOutputPhotoProfile As COutputPhotoProfile
        ''' <summary>Surface rendering profile ID.</summary>
        Private myOutputGraphicProfile As COutputGraphicProfile
#End Region

#Region "Property Set/Get Area"
        ''' <summary>Text rendering profile ID.</summary>
        Public Property OutputTextProfile() As COutputTextProfile
            Get
                Return Me.myOutputTextProfile
            End Get
            Set(ByVal Value As COutputTextProfile)
                Me.myOutputTextProfile = Value
            End Set
        End Property

        ''' <summary>Print rendering profile ID.</summary>
        Public Property OutputPhotoProfile() As COutputPhotoProfile
            Get
                Return Me.myOutputPhotoProfile
            End Get
            Set(ByVal Value As COutputPhotoProfile)
                Me.myOutputPhotoProfile = Value
            End Set
        End Property

        ''' <summary>Surface rendering profile ID.</summary>
        Public Property OutputGraphicProfile() As COutputGraphicProfile
            Get
                Return Me.myOutputGraphicProfile
            End Get
            Set(ByVal Value As COutputGraphicProfile)
                Me.myOutputGraphicProfile = Value
            End Set
        End Property

#End Region

#Region "Constructor and Destructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Constructor of COutputProfile class.</summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            ' The constructor creates all three parts so that Copy and Equals can call them on any
            ' new instance. Setting a part to Nothing through its property makes Copy and Equals
            ' throw NullReferenceException.
            Me.myOutputTextProfile = New COutputTextProfile()
            Me.myOutputPhotoProfile = New COutputPhotoProfile()
            Me.myOutputGraphicProfile = New COutputGraphicProfile()
        End Sub
#End Region

#Region "Method"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Create copy of instance.</summary>
        ''' <returns>
        '''     Copy of instance.</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As COutputProfile
            ' The parts created by the new instance's constructor are replaced below by copies of
            ' this instance's parts, so the two objects never share a part.
            Dim wkInstance As New COutputProfile

            With wkInstance
                .OutputTextProfile = Me.OutputTextProfile.Copy()
                .OutputPhotoProfile = Me.OutputPhotoProfile.Copy()
                .OutputGraphicProfile = Me.OutputGraphicProfile.Copy()
            End With

            Return wkInstance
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
        Public Overloads Function Equals(ByVal objInfo As COutputProfile) As Boolean
            With objInfo
                ' The static type of each part selects that part's typed Equals. If one were
                ' removed, the call would fall back to Object.Equals and compare by reference.
                ' objInfo must not be Nothing.
                If (Me.OutputTextProfile.Equals(.OutputTextProfile) = False) Then
                    Return (False)
                End If
                If (Me.OutputPhotoProfile.Equals(.OutputPhotoProfile) = False) Then
                    Return (False)
                End If
                If (Me.OutputGraphicProfile.Equals(.OutputGraphicProfile) = False) Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region

    End Class

End Namespace
