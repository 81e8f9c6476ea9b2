' Holds the permanent image adjustment settings: one child density object and three text levels.
' Copy produces a new instance, and Equals compares member by member until the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Without an XmlType attribute, XmlSerializer uses the class name CPermanentImageAdjust as the
    ''' XML type name.
    ''' </summary>
    Public Class CPermanentImageAdjust
        Private myDensityShift As New CDensityShift
        ''' <summary>
        ''' The three text fields default to an empty string rather than Nothing, so Equals can call
        ''' String.Equals on them directly. This holds until a setter stores Nothing.
        ''' </summary>
        Private myLevelType As String = ""
        Private myAeLevel As String = ""
        Private myAcsLevel As String = ""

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

        Public Function Copy() As CPermanentImageAdjust
            Dim objInfo As New CPermanentImageAdjust()
            With objInfo
                ' The density child is duplicated through its own Copy, while the level strings
                ' are assigned directly since strings cannot be changed in place.
                .DensityShift = Me.DensityShift.Copy()
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Returns False at the first mismatch, checking in the order DensityShift, LevelType,
        ''' AeLevel, AcsLevel. Level text is compared ordinally, so "1" and " 1" count as different.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            With objInfo
                If Me.DensityShift.Equals(.DensityShift) = False Then Return False
                If Me.LevelType.Equals(.LevelType) = False Then Return False
                If Me.AeLevel.Equals(.AeLevel) = False Then Return False
                If Me.AcsLevel.Equals(.AcsLevel) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
