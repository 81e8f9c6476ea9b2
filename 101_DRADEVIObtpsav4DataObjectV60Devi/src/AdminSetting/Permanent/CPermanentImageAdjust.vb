' Holds a permanent image-adjustment setting made of one nested density-shift object and three
' text levels. Copy and Equals cover all four members in the same order, using the nested object's
' own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CPermanentImageAdjust
#Region " Private Variables "
        Private myDensityShift As New CDensityShift
        ''' <summary>
        ''' The empty-string defaults, rather than Nothing, let Equals call String.Equals on a
        ''' freshly built instance. Assigning Nothing through a setter would make that call throw.
        ''' </summary>
        Private myLevelType As String = ""
        Private myAeLevel As String = ""
        Private myAcsLevel As String = ""
#End Region

#Region " Properties "
        Public Property DensityShift() As CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal Value As CDensityShift)
                myDensityShift = Value
            End Set
        End Property

        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal Value As String)
                myLevelType = Value
            End Set
        End Property

        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal Value As String)
                myAeLevel = Value
            End Set
        End Property

        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal Value As String)
                myAcsLevel = Value
            End Set
        End Property
#End Region

#Region " Methods "
        'Clone method
        Public Function Copy() As CPermanentImageAdjust
            Dim myCopy As New CPermanentImageAdjust
            With myCopy
                ' The nested object comes from its own Copy, and the strings are assigned directly
                ' because .NET strings are immutable.
                .DensityShift = Me.DensityShift.Copy
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With
            Return myCopy
        End Function

        'Equals method
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            ' Returns False at the first differing member. objInfo must not be Nothing, and the
            ' text levels compare case-sensitively.
            With objInfo
                'Density shift comparison
                If Not Me.DensityShift.Equals(.DensityShift) Then Return False

                'LevelType comparison
                If Not Me.LevelType.Equals(.LevelType) Then Return False

                'AeLevel comparison
                If Not Me.AeLevel.Equals(.AeLevel) Then Return False

                'AcsLevel comparison
                If Not Me.AcsLevel.Equals(.AcsLevel) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
