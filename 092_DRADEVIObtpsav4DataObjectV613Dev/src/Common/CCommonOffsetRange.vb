' Holds a Start and a Length as text, used for both ranges of CCommonObtainCondition. Copy and
' Equals handle both values.
Namespace Common
    Public Class CCommonOffsetRange
        Private myStart As String = ""
        Public Property Start() As String
            Set(ByVal value As String)
                myStart = value
            End Set
            Get
                Return myStart
            End Get
        End Property
        Private myLength As String = ""
        Public Property Length() As String
            Set(ByVal value As String)
                myLength = value
            End Set
            Get
                Return myLength
            End Get
        End Property

        ''' <summary>
        ''' A new instance with the same immutable strings, so the two objects stay independent.
        ''' </summary>
        Public Function Copy() As CCommonOffsetRange
            Dim cpyCCommonOffsetRange As CCommonOffsetRange = New CCommonOffsetRange
            cpyCCommonOffsetRange.Start = Me.Start
            cpyCCommonOffsetRange.Length = Me.Length
            Copy = cpyCCommonOffsetRange
        End Function
        ''' <summary>
        ''' A text comparison, not a numeric one: Start "0" and "00" are unequal, as are Length "10"
        ''' and " 10". Nothing as the argument throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean
            With objInfo
                If Not Me.Start.Equals(.Start) Then
                    Return False
                End If
                If Not Me.Length.Equals(.Length) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
