' Holds permanent image-adjustment settings: one density-shift Parameter object and three strings
' that default to empty. Copy makes a new instance with the density shift copied through its own
' Copy and the strings assigned directly. Equals compares the four members in order and stops at
' the first difference.
Namespace AdminSetting.Permanent
    Public Class CPermanentImageAdjust


#Region "Properties"

        ''' <summary>濃度シフト</summary>
        Private myDensityShift As New Parameter.CDensityShift
        ''' <summary>濃度シフト</summary>
        Public Property DensityShift() As Parameter.CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal value As Parameter.CDensityShift)
                myDensityShift = value
            End Set
        End Property

        ''' <summary>補正レベル</summary>
        Private myLevelType As String = ""
        ''' <summary>補正レベル</summary>
        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal value As String)
                myLevelType = value
            End Set
        End Property

        ''' <summary>AE/ACS切り換え</summary>
        Private myAeLevel As String = ""
        ''' <summary>AE/ACS切り換え</summary>
        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal value As String)
                myAeLevel = value
            End Set
        End Property

        ''' <summary>ACS自動</summary>
        Private myAcsLevel As String = ""
        ''' <summary>ACS自動</summary>
        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal value As String)
                myAcsLevel = value
            End Set
        End Property

#End Region

#Region "Method"


        ''' <summary>コピー</summary>
        Public Function Copy() As CPermanentImageAdjust
            Dim objNewClass As New CPermanentImageAdjust
            With objNewClass
                .DensityShift = Me.DensityShift.Copy
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With
            Return objNewClass
        End Function

        ''' <summary>比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            ' objInfo must not be Nothing, and this instance's strings must be non-Nothing for the
            ' instance Equals calls. String comparisons here are ordinal and case-sensitive.
            With objInfo
                If Not Me.DensityShift.Equals(.DensityShift) Then Return False
                If Not Me.LevelType.Equals(.LevelType) Then Return False
                If Not Me.AeLevel.Equals(.AeLevel) Then Return False
                If Not Me.AcsLevel.Equals(.AcsLevel) Then Return False
            End With
            ' Reached only when all four members matched.
            Return True
        End Function

#End Region

    End Class
End Namespace
