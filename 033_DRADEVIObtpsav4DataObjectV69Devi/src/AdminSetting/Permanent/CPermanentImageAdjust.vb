' Groups the permanent image adjustment values: one nested density shift object and three level
' values kept as text. The constructor sets every member, Copy builds an independent copy, and
' Equals compares the members in order.
Namespace AdminSetting.Permanent

    Public Class CPermanentImageAdjust
        Private myDensityShift As Parameter.CDensityShift   'Density Shift Setting
        Private myLevelType As String    ' LevelType
        Private myAeLevel As String      ' AE
        Private myAcsLevel As String     ' ACS
        Public Property DensityShift() As Parameter.CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal Value As Parameter.CDensityShift)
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
        ''' <summary>
        ''' The three level strings start empty rather than Nothing. This lets Equals call
        ''' String.Equals on them without a null check.
        ''' </summary>
        Public Sub New()

            myDensityShift = New Parameter.CDensityShift
            myLevelType = ""
            myAeLevel = ""
            myAcsLevel = ""
        End Sub
        ''' <summary>
        ''' Only DensityShift is copied through its own Copy; the strings are assigned directly. If
        ''' DensityShift was set to Nothing, this throws.
        ''' </summary>
        Public Function Copy() As CPermanentImageAdjust
            Dim objInfo As CPermanentImageAdjust
            objInfo = New CPermanentImageAdjust
            With objInfo
                .DensityShift = Me.DensityShift.Copy()
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Returns False at the first differing member, and compares the strings ordinally and
        ''' case-sensitively. Passing Nothing throws. This overloads rather than overrides
        ''' Object.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            With objInfo
                If Not Me.DensityShift.Equals(.DensityShift) Then
                    Return False
                End If
                If Not Me.LevelType.Equals(.LevelType) Then
                    Return False
                End If
                If Not Me.AeLevel.Equals(.AeLevel) Then
                    Return False
                End If
                If Not Me.AcsLevel.Equals(.AcsLevel) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
