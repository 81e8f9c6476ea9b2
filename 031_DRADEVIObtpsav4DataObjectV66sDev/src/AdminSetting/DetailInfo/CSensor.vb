Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' Information about color sensor
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSensor

        ''' <summary>
        ''' Color space
        ''' </summary>
        ''' <remarks></remarks>
        Private Const COLORSPACE_COLOR As String = "FullColor"

        ''' <summary>
        ''' Color space
        ''' </summary>
        ''' <remarks></remarks>
        Private myColorSpace As String = COLORSPACE_COLOR
        ''' <summary>
        ''' Color space
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorSpace() As String
            Get
                Return myColorSpace
            End Get
            Set(ByVal value As String)
                myColorSpace = value
            End Set
        End Property

        ''' <summary>
        ''' A new sensor starts with ColorSpace set to "FullColor", so IsColor is True until another
        ''' value is assigned.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Perform deep copy.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSensor
            Dim copyInstance As New CSensor
            With copyInstance
                .ColorSpace = Me.ColorSpace
            End With
            Return copyInstance
        End Function

        ''' <summary>
        ''' Function for Comparing 2 object value. 
        ''' </summary>
        ''' <param name="objInfo">Input data for inspection.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSensor) As Boolean
            ' objInfo must not be Nothing, and neither may this ColorSpace, although IsColor
            ' tolerates Nothing. The comparison is case-sensitive.
            With objInfo
                'Color space
                If Not Me.ColorSpace.Equals(.ColorSpace) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Color sensor is color or not
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property IsColor() As Boolean
            Get
                ' Nothing and "" both report not color, the same as any unrecognised value.
                If Me.myColorSpace Is Nothing OrElse "".Equals(myColorSpace) Then
                    Return False
                End If

                ' The comparison is ordinal and case-sensitive, so only exactly "FullColor" counts
                ' as color. "fullcolor" or "Color" returns False.
                If COLORSPACE_COLOR.Equals(Me.myColorSpace) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
    End Class
End Namespace
