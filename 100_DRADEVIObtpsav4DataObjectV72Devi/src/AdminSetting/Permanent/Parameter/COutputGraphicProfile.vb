Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Class to store information: surface rendering.
    ''' </summary>
    Public Class COutputGraphicProfile

#Region "Member"
        ''' <summary>Surface rendering profile ID.</summary>
        Private myProfileID As String = ""
#End Region

#Region "Property Set/Get Area"
        ''' <summary>Surface rendering profile ID.</summary>
        Public Property ProfileID() As String
            Get
                ' ProfileID is held as text with default "". The setter does no format check.
                Return Me.myProfileID
            End Get

            Set(ByVal Value As String)
                Me.myProfileID = Value
            End Set
        End Property
#End Region

#Region "Constructor and Destructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Constructor of COutputGraphicProfile class.</summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()

        End Sub
#End Region

#Region "Method"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Create copy of instance.</summary>
        ''' <returns>
        '''     Copy of instance.</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As COutputGraphicProfile
            ' The single member is a string, so direct assignment gives an independent copy.
            Dim wkInstance As New COutputGraphicProfile

            With wkInstance
                .ProfileID = Me.ProfileID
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
        Public Overloads Function Equals(ByVal objInfo As COutputGraphicProfile) As Boolean
            ' objInfo and ProfileID must not be Nothing. Comparison is ordinal and case-sensitive.
            ' COutputProfile.Equals depends on this typed overload, not on Object.Equals.
            With objInfo
                If (Me.ProfileID.Equals(.ProfileID) = False) Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region

    End Class

End Namespace
