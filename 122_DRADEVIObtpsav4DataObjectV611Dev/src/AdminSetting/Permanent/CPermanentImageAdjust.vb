' Holds a permanent image adjustment setting made of a density shift object and three level
' strings. Copy duplicates the density shift through its own Copy and assigns the strings
' directly, and Equals compares the four members in that same order.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CPermanentImageAdjust

#Region "Fields"
        ''' <summary>
        ''' Created up front so that Copy and Equals can call methods on it on any freshly built
        ''' instance.
        ''' </summary>
        Private myDensityShift As CDensityShift = New CDensityShift
        ''' <summary>
        ''' The three level strings start as empty strings rather than Nothing, so Equals can call
        ''' .Equals on them without a Nothing check.
        ''' </summary>
        Private myLevelType As String = ""
        Private myAeLevel As String = ""
        Private myAcsLevel As String = ""
#End Region 'Fields

#Region "Constuctor"
        Public Sub New()
        End Sub
#End Region 'Constuctor

#Region "Properties"
        ''' <summary>
        ''' Copy Density Shift
        ''' </summary>
        Public Property DensityShift() As CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(value As CDensityShift)
                myDensityShift = value
            End Set
        End Property

        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(value As String)
                myLevelType = value
            End Set
        End Property

        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(value As String)
                myAeLevel = value
            End Set
        End Property

        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(value As String)
                myAcsLevel = value
            End Set
        End Property
#End Region 'Properties

#Region "Method"
        ''' <summary>
        ''' Copy property values of instance
        ''' </summary>
        ''' <returns>new instance has same property values as original</returns>
        Public Function Copy() As CPermanentImageAdjust
            ' The new instance's own default density shift is replaced below by a copy of this
            ' one.
            Dim result As CPermanentImageAdjust = New CPermanentImageAdjust()

            With result
                ' How deep the copy goes for the density shift depends on CDensityShift.Copy; the
                ' strings are immutable and are shared by reference.
                .DensityShift = Me.DensityShift.Copy()
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With

            Return result
        End Function

        ''' <summary>
        ''' check equality
        ''' </summary>
        ''' <param name="objInfo">The instance is compared in comparision.</param>
        ''' <returns>If same value True,Not same value False.</returns>
        Public Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            ' objInfo must not be Nothing. The checks return False at the first mismatch, and each
            ' string comparison is ordinal and case-sensitive.
            With objInfo
                If Not (Me.DensityShift.Equals(.DensityShift)) Then
                    Return False
                End If

                If Not (Me.LevelType.Equals(.LevelType)) Then
                    Return False
                End If

                If Not (Me.AeLevel.Equals(.AeLevel)) Then
                    Return False
                End If

                If Not (Me.AcsLevel.Equals(.AcsLevel)) Then
                    Return False
                End If

                ' Reached only after all four members match. The return sits inside the With
                ' block, which is enough because every path through the function returns.
                Return True
            End With
        End Function
#End Region 'Method
    End Class
End Namespace
