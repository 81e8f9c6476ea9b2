' Holds the permanent image adjustment settings: one density-shift child object and three level
' values kept as strings. Copy builds a new instance with the child's own copy and assigns the
' strings directly. Equals compares the child through its Equals and the strings by exact text,
' stopping at the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter


Namespace AdminSetting.Permanent
    Public Class CPermanentImageAdjust
        Private myDensityShift As CDensityShift
        ''' <summary>
        ''' The string fields start empty rather than Nothing, so Equals can call String.Equals on
        ''' them unless a setter has since stored Nothing.
        ''' </summary>
        Private myLevelType As String = ""
        Private myAeLevel As String = ""
        Private myAcsLevel As String = ""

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

        Public Sub New()
            ' The only allocation needed; without it, Copy and Equals would throw on a new
            ' instance when they call members of DensityShift.
            myDensityShift = New CDensityShift()
        End Sub
        Public Function Copy() As CPermanentImageAdjust
            Dim objInfo As New CPermanentImageAdjust()
            With objInfo
                .DensityShift = Me.DensityShift.Copy()
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, because its members are read inside the With block; an
        ''' empty string and Nothing count as different levels.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            With objInfo
                If Not DensityShift.Equals(.DensityShift) Then
                    Return False
                End If
                If Not LevelType.Equals(.LevelType) Then
                    Return False
                End If
                If Not AeLevel.Equals(.AeLevel) Then
                    Return False
                End If
                If Not AcsLevel.Equals(.AcsLevel) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
