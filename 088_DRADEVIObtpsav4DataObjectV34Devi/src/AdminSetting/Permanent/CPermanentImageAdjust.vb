' Holds the image adjustment settings: one nested density shift object and three string levels.
' Copy replaces the nested object with its own Copy and assigns the strings, and Equals compares
' all four members in the same order until the first difference.
Namespace AdminSetting.Permanent
    '''----------------------------------------------------------------------------
    ''' <summary>
    '''     画像調整クラス </summary>
    ''' <remarks></remarks>
    '''----------------------------------------------------------------------------
    Public Class CPermanentImageAdjust
        ''' <summary>
        ''' Created at construction so Copy and Equals can call into it without a Nothing check.
        ''' </summary>
        Private myDensityShift As Parameter.CDensityShift = New Parameter.CDensityShift
        ''' <summary>濃度 </summary>
        Public Property DensityShift() As Parameter.CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal Value As Parameter.CDensityShift)
                myDensityShift = Value
            End Set
        End Property
        ''' <summary>
        ''' The three string levels start empty rather than Nothing, which keeps the Equals calls on
        ''' them from throwing for a new instance.
        ''' </summary>
        Private myLevelType As String = ""
        ''' <summary>レベルタイプ </summary>
        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal Value As String)
                myLevelType = Value
            End Set
        End Property
        Private myAeLevel As String = ""
        ''' <summary>濃度レベル　AEレベル </summary>
        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal Value As String)
                myAeLevel = Value
            End Set
        End Property
        Private myAcsLevel As String = ""
        ''' <summary>濃度レベル　AESNW </summary>
        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal Value As String)
                myAcsLevel = Value
            End Set
        End Property
        ''' <summary> デフォルトコンストラクタ</summary>
        Public Sub New()
            'None
        End Sub

#Region "  Commandクラス常駐メソッド                      "

        Public Function Copy() As CPermanentImageAdjust
            Dim objInfo As New CPermanentImageAdjust()
            With objInfo
                ' Only the density shift goes through a Copy call; the strings are immutable and
                ' are assigned directly.
                .DensityShift = Me.DensityShift.Copy
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' The three levels use ordinal, case-sensitive string comparison. objInfo must not be
        ''' Nothing, and the result is True only when all four members match.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean

            With objInfo
                If Me.DensityShift.Equals(.DensityShift) = False Then
                    Return False
                End If
                If Me.LevelType.Equals(.LevelType) = False Then
                    Return False
                End If
                If Me.AeLevel.Equals(.AeLevel) = False Then
                    Return False
                End If
                If Me.AcsLevel.Equals(.AcsLevel) = False Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class
End Namespace
