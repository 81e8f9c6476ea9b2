' Groups image adjustment settings: a density shift sub-object plus three level strings that start
' as empty text rather than Nothing. Copy creates a new instance, clones DensityShift through its
' own Copy and shares the strings. Equals compares all four members in that order and returns
' False at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    Public Class CPermanentImageAdjust

#Region "member"
        '[メンバ変数]
        ''' <summary>濃度シフト</summary>
        Private myDensityShift As New CDensityShift
        ''' <summary>調整レベルタイプ</summary>
        Private myLevelType As String = ""
        ''' <summary>AEレベル</summary>
        Private myAeLevel As String = ""
        ''' <summary>ACSレベル</summary>
        Private myAcsLevel As String = ""
#End Region

#Region "プロパティ"
        ''' <summary>濃度シフト</summary>
        Public Property DensityShift() As CDensityShift
            Get
                Return (myDensityShift)
            End Get
            Set(ByVal Value As CDensityShift)
                myDensityShift = Value
            End Set
        End Property

        ''' <summary>調整レベルタイプ</summary>
        Public Property LevelType() As String
            Get
                Return (myLevelType)
            End Get
            Set(ByVal Value As String)
                myLevelType = Value
            End Set
        End Property

        ''' <summary>AEレベル</summary>
        Public Property AeLevel() As String
            Get
                Return (myAeLevel)
            End Get
            Set(ByVal Value As String)
                myAeLevel = Value
            End Set
        End Property

        ''' <summary>ACSレベル</summary>
        Public Property AcsLevel() As String
            Get
                Return (myAcsLevel)
            End Get
            Set(ByVal Value As String)
                myAcsLevel = Value
            End Set
        End Property
#End Region

#Region "method"
        ''' <summary>
        ''' The strings can be shared between original and copy because .NET strings are immutable.
        ''' DensityShift must be non-Nothing here.
        ''' </summary>
        Public Function Copy() As CPermanentImageAdjust

            Dim NewPermanentImageAdjust As New CPermanentImageAdjust

            With NewPermanentImageAdjust
                .DensityShift = Me.DensityShift.Copy
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With
            Return (NewPermanentImageAdjust)
        End Function

        ''' <summary>
        ''' The strings start as empty text, so two fresh instances compare without error. A setter
        ''' given Nothing on this side makes the string comparison throw, and objInfo itself must
        ''' not be Nothing. Overloads rather than Overrides means this runs only for an argument
        ''' typed CPermanentImageAdjust.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            With objInfo
                If Not Me.DensityShift.Equals(.DensityShift) Then
                    Return (False)
                End If
                ' String.Equals is case-sensitive, so level texts that differ only in letter case
                ' count as different.
                If Not Me.LevelType.Equals(.LevelType) Then
                    Return (False)
                End If
                If Not Me.AeLevel.Equals(.AeLevel) Then
                    Return (False)
                End If
                If Not Me.AcsLevel.Equals(.AcsLevel) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#End Region

    End Class
End Namespace
