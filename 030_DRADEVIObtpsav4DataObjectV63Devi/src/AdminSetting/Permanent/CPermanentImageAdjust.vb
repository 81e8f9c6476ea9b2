' Holds the permanent image adjustment settings: a nested density shift object plus three text
' values for the level type and two level settings. Copy and Equals cover all four members in the
' same order. The class itself never checks that LevelType agrees with which level field is filled
' in.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 画質調整の設定クラス
    ''' </summary>
    ''' <history>create</history>
    Public Class CPermanentImageAdjust

        ''' <summary>
        ''' 濃度補正
        ''' </summary>
        ''' <history>create</history>
        Private myDensityShift As New Parameter.CDensityShift

        ''' <summary>
        ''' 濃度補正、幅は -3 から　+3 で　現在は0より単位1ように調整可能
        ''' </summary>
        ''' <history>create</history>
        Public Property DensityShift() As Parameter.CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal value As Parameter.CDensityShift)
                myDensityShift = value
            End Set
        End Property

        ''' <summary>
        ''' 生設定: レベルタイプ、値は "AeLevel", "AcsLevel"
        ''' </summary>
        ''' <history>create</history>
        Private myLevelType As String = ""

        ''' <summary>
        ''' 生設定: レベルタイプ、値は "AeLevel", "AcsLevel"
        ''' </summary>
        ''' <history>create</history>
        Public Property LevelType() As String
            Get
                ' Any text is stored; nothing here validates it or clears the level field it does
                ' not name.
                Return myLevelType
            End Get
            Set(ByVal value As String)
                myLevelType = value
            End Set
        End Property

        ''' <summary>
        ''' AEレベルは80から13ステップに調整可能です
        ''' </summary>
        ''' <history>create</history>
        Private myAeLevel As String = ""
        ''' <summary>
        ''' AEレベルは80から13ステップに調整可能です
        ''' </summary>
        ''' <history>create</history>
        Public Property AeLevel() As String
            Get
                ' Kept as text with an empty default, so no numeric range or step is enforced
                ' here, and callers that convert the level must handle "".
                Return myAeLevel
            End Get
            Set(ByVal value As String)
                myAeLevel = value
            End Set
        End Property

        ''' <summary>
        ''' AccurateAEレベルは80から13ステップに調整可能です
        ''' </summary>
        ''' <history>create</history>
        Private myAcsLevel As String = ""

        ''' <summary>
        ''' AccurateAEレベルは80から13ステップに調整可能です
        ''' </summary>
        ''' <history>create</history>
        Public Property AcsLevel() As String
            Get
                ' Stored independently of AeLevel; setting one does not change the other.
                Return myAcsLevel
            End Get
            Set(ByVal value As String)
                myAcsLevel = value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        ''' <returns>作成したオブジェクト</returns>
        ''' <history>create</history>
        Public Function Copy() As CPermanentImageAdjust
            ' Copies the density shift through its own Copy and assigns the three strings, which
            ' are immutable and can be shared safely between instances.
            Dim myObj As New CPermanentImageAdjust
            With myObj
                .DensityShift = Me.DensityShift.Copy
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With
            Return myObj
        End Function
        ''' <summary>
        ''' オブジェクトの内容を比較します
        ''' </summary>
        ''' <returns>True:同じ内容、False：違う内容</returns>
        ''' <history>create</history>
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            ' objInfo and every property of this object must be non-Nothing, or the call throws
            ' NullReferenceException. The comparison is ordinal and stops at the first mismatch,
            ' so "80" and " 80" count as different.
            Dim myObj As CPermanentImageAdjust = objInfo
            If Me.DensityShift.Equals(myObj.DensityShift) = False Then Return False
            If Me.LevelType.Equals(myObj.LevelType) = False Then Return False
            If Me.AeLevel.Equals(myObj.AeLevel) = False Then Return False
            If Me.AcsLevel.Equals(myObj.AcsLevel) = False Then Return False
            myObj = Nothing
            Return True
        End Function
    End Class

End Namespace
