Namespace Common
#Region "CCommonHorizontal"
    ''' <summary>
    ''' This has the same shape as CCommonHorizontal2 plus Enable, but the types are unrelated.
    ''' Passing one to the other's Equals falls through to Object.Equals, which compares references.
    ''' </summary>
    Public Class CCommonHorizontal

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' All three strings start empty so Equals does not throw on a fresh instance.
            myEnable = ""
            myDirection = ""
            myValue = ""
        End Sub
#End Region

#Region "Property"
        ''' <summary>Enable</summary>
        Private myEnable As String
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property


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
        ''' <returns>Copy CCommonHorizontal</returns>
        Function Copy() As CCommonHorizontal
            ' Copies all three strings; sharing them is safe because strings are immutable.
            Dim ret As New CCommonHorizontal
            With ret
                .Enable = Me.Enable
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
        Overloads Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean
            ' Compares Enable, Direction and Value as exact strings and returns False at the first
            ' difference. A Nothing field on this side throws.
            With objInfo
                'Enable   
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If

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
