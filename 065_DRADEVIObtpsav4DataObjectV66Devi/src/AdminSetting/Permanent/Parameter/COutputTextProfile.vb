Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' OutputTextProfile Class for parameter of permanent value
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COutputTextProfile

        Private myProfileID As String
        ''' <summary>Set/Get ProfileID</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property ProfileID() As String
            Get
                Return Me.myProfileID
            End Get
            Set(ByVal Value As String)
                Me.myProfileID = Value
            End Set
        End Property

        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting at "" rather than Nothing lets Equals call ProfileID.Equals on a new object
            ' without a null check.
            Me.myProfileID = "" 'suppose null is default value
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>COutputTextProfile</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputTextProfile
            Dim obj As New COutputTextProfile
            With obj
                .ProfileID = Me.ProfileID
            End With
            Return obj
        End Function

        ''' <summary>
        ''' compare
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COutputTextProfile) As Boolean
            ' objInfo and both ProfileID values must not be Nothing. Comparison is ordinal and
            ' case-sensitive, so "A1" and "a1" differ.
            With objInfo
                If Me.ProfileID.Equals(.ProfileID) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
