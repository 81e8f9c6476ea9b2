Namespace Common
#Region "CCommonHorizontal2"
    ''' <summary>
    ''' Direction and Value only, without Enable; CCommonHorizontal is the three-field form.
    ''' </summary>
    Public Class CCommonHorizontal2

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty defaults let Equals run on a new instance without a null check.
            myDirection = ""
            myValue = ""
        End Sub
#End Region

#Region "Property"

        ''' <summary>Direction</summary>
        Private myDirection As String
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property

        ''' <summary>Value</summary>
        Private myValue As String
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property

#End Region

#Region "Function"

        ''' <summary>
        ''' Copies core data.
        ''' </summary>
        ''' <returns>Copy CCommonHorizontal2</returns>
        Function Copy() As CCommonHorizontal2
            ' Sharing the string references still gives an independent copy, since strings are
            ' immutable.
            Dim ret As New CCommonHorizontal2
            With ret
                .Direction = Me.Direction
                .Value = Me.Value

            End With

            Return ret
        End Function

        ''' <summary>
        ''' Determines whether the specified object is equal to the current object.
        ''' </summary>
        ''' <param name="objInfo">The object to compare with the current object. </param>
        ''' <returns>true if the specified object is equal to the current object; otherwise, false.</returns>
        ''' <remarks>Gets a value indicating whether the current CInfo is the same as the specified CInfo.</remarks>
        Overloads Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean
            ' Exact, case-sensitive string comparison of both fields. objInfo must not be Nothing,
            ' and a Nothing field on this side throws NullReferenceException.
            With objInfo
                'Direction
                If Direction.Equals(.Direction) = False Then
                    Return False
                End If

                'Value
                If Value.Equals(.Value) = False Then
                    Return False
                End If

            End With

            Return True
        End Function
#End Region

    End Class

#End Region

End Namespace
