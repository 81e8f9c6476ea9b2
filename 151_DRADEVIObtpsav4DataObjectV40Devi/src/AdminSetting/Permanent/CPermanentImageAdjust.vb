' Holds a device's permanent image-adjustment settings, one CDensityShift child and three values
' kept as strings, and supports cloning and member-by-member comparison. With no XmlType
' attribute, XmlSerializer uses the class name as the type name.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CPermanentImageAdjust
        ''' <summary>
        ''' The three strings start as empty rather than Nothing, so Equals can call .Equals on them
        ''' for a new instance.
        ''' </summary>
        Public Sub New()
            Me.DensityShift = New CDensityShift
            Me.LevelType = ""
            Me.AeLevel = ""
            Me.AcsLevel = ""
        End Sub

        Private myDensityShift As CDensityShift
        Private myLevelType As String
        Private myAeLevel As String
        Private myAcsLevel As String

        Public Property DensityShift() As CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal value As CDensityShift)
                myDensityShift = value
            End Set
        End Property

        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal value As String)
                myLevelType = value
            End Set
        End Property

        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal value As String)
                myAeLevel = value
            End Set
        End Property

        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal value As String)
                myAcsLevel = value
            End Set
        End Property

        ''' <summary>
        ''' DensityShift is cloned through its own Copy. The strings are shared, which is harmless
        ''' because strings are immutable.
        ''' </summary>
        Public Function Copy() As CPermanentImageAdjust
            Dim objInfo As New CPermanentImageAdjust
            With objInfo
                .DensityShift = Me.DensityShift.Copy()
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Checks DensityShift first, then the strings with an ordinal, case-sensitive comparison,
        ''' and returns False at the first mismatch. Passing Nothing throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            With objInfo
                If Not Me.DensityShift.Equals(.DensityShift) Then Return False
                If Not Me.LevelType.Equals(.LevelType) Then Return False
                If Not Me.AeLevel.Equals(.AeLevel) Then Return False
                If Not Me.AcsLevel.Equals(.AcsLevel) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
