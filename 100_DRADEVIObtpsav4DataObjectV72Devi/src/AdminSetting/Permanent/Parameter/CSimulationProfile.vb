Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Holds a single profile identifier as text, defaulting to "".
    ''' </summary>
    Public Class CSimulationProfile

        Private myProfileID As String

        ' <summary>
        ' ProfileID in SimulationProfile Setting Default
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property ProfileID() As String
            Get
                Return Me.myProfileID
            End Get
            Set(ByVal value As String)
                Me.myProfileID = value
            End Set
        End Property

        ' <summary>
        ' Constructor
        ' </summary>
        ' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' Empty rather than Nothing, so Equals can call String.Equals.
            Me.myProfileID = ""
        End Sub

        ' <summary>
        ' Copy this instance of CSimulationProfile to the new instance of CSimulationProfile.
        ' </summary>
        ' <returns>the new instance of CSimulationProfile.</returns>
        ' <remarks></remarks>
        Public Function Copy() As CSimulationProfile
            Dim objNew As New CSimulationProfile
            With objNew
                .ProfileID = Me.ProfileID
            End With
            Return objNew
        End Function

        'functions
        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  : Comparing this instance of the CSimulationProfile 
        '         with CSimulationProfile instances at the same time
        '-----------------------------------------------------------------------
        ' Argument: comparison object CSimulationProfile instance
        ' Return  : True=equal False=not equal
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSimulationProfile) As Boolean
            With objInfo
                ' The comparison is ordinal. objInfo must not be Nothing.
                If Not Me.ProfileID.Equals(.ProfileID) Then Return False

            End With

            Return True
        End Function

    End Class
End Namespace
