' Holds the permanent image-adjust settings: one nested density-shift parameter object and three
' string levels that default to "". Copy and Equals cover the same four members in the same order,
' and Equals returns False at the first difference.
Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Permanent/ImageAdjustクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPermanentImageAdjust
        ''' <summary>
        ''' 機械設定：濃度シフト量(Permanent/ImageAdjustクラス)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DensityShift As New Parameter.CDensityShift

        ''' <summary>
        ''' レベルタイプ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LevelType As String = ""

        ''' <summary>
        ''' AEレベル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AeLevel As String = ""

        ''' <summary>
        ''' ACSレベル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AcsLevel As String = ""

        ''' <summary>
        '''  CPermanentImageAdjustのコピー
        ''' </summary>
        ''' <returns>CPermanentImageAdjustクラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermanentImageAdjust

            ' The three level strings are assigned directly, and DensityShift comes from its own
            ' Copy, so it must not be Nothing on Me.
            Dim objInfo As New CPermanentImageAdjust

            objInfo.DensityShift = Me.DensityShift.Copy
            objInfo.LevelType = Me.LevelType
            objInfo.AeLevel = Me.AeLevel
            objInfo.AcsLevel = Me.AcsLevel

            Return objInfo

        End Function

        ''' <summary>
        ''' Objectの内容を比較
        ''' </summary>
        ''' <param name="objInfo">CPermanentImageAdjustクラス</param>
        ''' <returns>True：一致　、False：不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean

            ' objInfo must not be Nothing. Strings compare ordinally, and "" and Nothing differ: a
            ' Nothing on the other side gives False, while a Nothing on Me throws. The "" defaults
            ' avoid the throwing case until a member is set to Nothing.
            Dim objTest As CPermanentImageAdjust = objInfo
            Do
                If Me.DensityShift.Equals(objTest.DensityShift) = False Then
                    Return False
                End If

                If Me.LevelType.Equals(objTest.LevelType) = False Then
                    Return False
                End If

                If Me.AeLevel.Equals(objTest.AeLevel) = False Then
                    Return False
                End If

                If Me.AcsLevel.Equals(objTest.AcsLevel) = False Then
                    Return False
                End If

                objTest = Nothing

                Return True
            Loop While False
            Return False

        End Function

    End Class

End Namespace
