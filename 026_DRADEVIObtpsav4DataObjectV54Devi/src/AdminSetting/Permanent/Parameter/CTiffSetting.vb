Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Tiff Setting Class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTiffSetting

        Private myAutoPaperSelect As String
        Private myImagePosition As String

        ''' <summary>
        ''' Auto Paper Select
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoPaperSelect() As String
            Get
                Return myAutoPaperSelect
            End Get
            Set(ByVal value As String)
                myAutoPaperSelect = value
            End Set
        End Property

        ''' <summary>
        ''' Image Position
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ImagePosition() As String
            Get
                Return myImagePosition
            End Get
            Set(ByVal value As String)
                myImagePosition = value
            End Set
        End Property

        ''' <summary>
        ''' Both fields start empty rather than Nothing, which lets Equals compare a fresh instance.
        ''' </summary>
        Public Sub New()
            myAutoPaperSelect = ""
            myImagePosition = ""
        End Sub

        ''' <summary>
        ''' The new instance holds the same two strings; later edits to either object do not reach
        ''' the other.
        ''' </summary>
        Public Function Copy() As CTiffSetting
            Dim objNewinstance As New CTiffSetting()
            With objNewinstance
                .AutoPaperSelect = Me.AutoPaperSelect
                .ImagePosition = Me.ImagePosition
            End With
            Return objNewinstance
        End Function

        ''' <summary>
        ''' Exact, case-sensitive text comparison. This is an overload only, so ArrayList lookups
        ''' still use reference identity. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTiffSetting) As Boolean
            Dim objTarget As CTiffSetting = objInfo
            If Not Me.AutoPaperSelect.Equals(objTarget.AutoPaperSelect) Then
                Return False
            End If
            If Not Me.ImagePosition.Equals(objTarget.ImagePosition) Then
                Return False
            End If
            objTarget = Nothing
            Return True
        End Function
    End Class

End Namespace
