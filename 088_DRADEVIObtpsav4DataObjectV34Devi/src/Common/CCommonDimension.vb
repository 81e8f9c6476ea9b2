Namespace Common
#Region "CCommonDimension"
    ''' <summary>
    ''' X and Y are kept as strings, so "10" and "10.0" compare unequal; no numeric conversion
    ''' happens here.
    ''' </summary>
    Public Class CCommonDimension

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty, not Nothing, so Equals can call X.Equals and Y.Equals on a fresh instance.
            myX = ""
            myY = ""
        End Sub
#End Region

#Region "Property"
        ''' <summary>X</summary>
        Private myX As String
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal value As String)
                myX = value
            End Set
        End Property

        ''' <summary>Y</summary>
        Private myY As String
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal value As String)
                myY = value
            End Set
        End Property
#End Region

#Region "Function"

        ''' <summary>
        ''' Copies core data.
        ''' </summary>
        ''' <returns>Copy CCommonDimension</returns>
        Function Copy() As CCommonDimension
            ' String references are shared, which is safe because strings are immutable.
            Dim ret As New CCommonDimension
            With ret
                .X = Me.X
                .Y = Me.Y
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Determines whether the specified object is equal to the current object.
        ''' </summary>
        ''' <param name="objInfo">The object to compare with the current object. </param>
        ''' <returns>true if the specified object is equal to the current object; otherwise, false.</returns>
        ''' <remarks>Gets a value indicating whether the current CInfo is the same as the specified CInfo.</remarks>
        Overloads Function Equals(ByVal objInfo As CCommonDimension) As Boolean
            ' Ordinal string comparison of X and then Y; objInfo must not be Nothing.
            With objInfo
                'X   
                If X.Equals(.X) = False Then
                    Return False
                End If

                'Y
                If Y.Equals(.Y) = False Then
                    Return False
                End If

            End With

            Return True
        End Function
#End Region

    End Class

#End Region

End Namespace
