Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Tiffďą╦ą╗
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTiffSetting
        ''' <summary>Š╣ė│Š°╚Š┬ŅŅsęc╗╗É─üŲ´Š┬ŅŅsęc╗╗Š¶</summary>
        Private myAutoPaperSelect As String
        ''' <summary>Š┬ŅŅĪė</summary>
        Private myImagePosition As String

        ''' <summary>Š╣ė│Š°╚Š┬ŅŅsęc╗╗É─üŲ´Š┬ŅŅsęc╗╗Š¶<summary>
        Public Property AutoPaperSelect() As String
            Get
                Return myAutoPaperSelect
            End Get
            Set(ByVal Value As String)
                myAutoPaperSelect = Value
            End Set
        End Property

        ''' <summary>Š┬ŅŅ<summary>
        Public Property ImagePosition() As String
            Get
                Return myImagePosition
            End Get
            Set(ByVal Value As String)
                myImagePosition = Value
            End Set
        End Property

        ''' <summary>
        '' ╣╣ū„║»╩²
        '' </summary>
        '' <remarks></remarks>
        Public Sub New()
            ' Both values start empty. Equals compares them as exact, case-sensitive text.
            myAutoPaperSelect = ""
            myImagePosition = ""
        End Sub

        ''' <summary>
        ''' Both members are immutable strings, so assignment gives an independent copy.
        ''' </summary>
        Public Function Copy() As CTiffSetting
            Dim objInfo As New CTiffSetting
            With objInfo
                .AutoPaperSelect = AutoPaperSelect
                .ImagePosition = ImagePosition
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚╝├
        ''' </summary>
        ''' <param name="objInfo">▒╚ĪŽ±</param>
        ''' <returns>▒╚ĮPé╣¹</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTiffSetting) As Boolean
            ' A Nothing argument throws NullReferenceException instead of returning False.
            With objInfo
                If Not AutoPaperSelect.Equals(.AutoPaperSelect) Then Return False
                If Not ImagePosition.Equals(.ImagePosition) Then Return False
            End With

            Return True
        End Function

    End Class
End Namespace
