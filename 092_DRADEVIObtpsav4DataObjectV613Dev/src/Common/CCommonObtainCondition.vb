' Combines a Type string, a SpecifiedNo string and two start-and-length ranges of type
' CCommonOffsetRange. Copy duplicates the ranges through their own Copy, so the result shares no
' mutable state. Equals compares all four members in declaration order.
Namespace Common
    Public Class CCommonObtainCondition
        Private myType As String = ""
        Public Property Type() As String
            Set(ByVal value As String)
                myType = value
            End Set
            Get
                Return myType
            End Get
        End Property
        ''' <summary>
        ''' Both ranges are created eagerly. Copy and Equals require this, since they call into the
        ''' ranges without a Nothing check.
        ''' </summary>
        Private myOffsetRange As CCommonOffsetRange = New CCommonOffsetRange
        Public Property OffsetRange() As CCommonOffsetRange
            Set(ByVal value As CCommonOffsetRange)
                myOffsetRange = value
            End Set
            Get
                Return myOffsetRange
            End Get
        End Property
        Private mySpecifiedNo As String = ""
        Public Property SpecifiedNo() As String
            Set(ByVal value As String)
                mySpecifiedNo = value
            End Set
            Get
                Return mySpecifiedNo
            End Get
        End Property
        ''' <summary>
        ''' IndexRange uses the same CCommonOffsetRange type as OffsetRange but is a separate
        ''' object, so changing one range never changes the other.
        ''' </summary>
        Private myIndexRange As CCommonOffsetRange = New CCommonOffsetRange
        Public Property IndexRange() As CCommonOffsetRange
            Set(ByVal value As CCommonOffsetRange)
                myIndexRange = value
            End Set
            Get
                Return myIndexRange
            End Get
        End Property

        Public Function Copy() As CCommonObtainCondition
            Dim cpyCCommonObtainCondition As CCommonObtainCondition = New CCommonObtainCondition
            cpyCCommonObtainCondition.Type = Me.Type

            ' Copying the range rather than assigning the reference keeps edits to the copy's
            ' range from showing up here.
            cpyCCommonObtainCondition.OffsetRange = Me.OffsetRange.Copy


            cpyCCommonObtainCondition.SpecifiedNo = Me.SpecifiedNo
            cpyCCommonObtainCondition.IndexRange = Me.IndexRange.Copy

            Copy = cpyCCommonObtainCondition

        End Function
        ''' <summary>
        ''' Range comparison goes through CCommonOffsetRange.Equals, which compares Start and Length
        ''' as strings. The method returns False at the first mismatch, and a Nothing argument
        ''' throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.OffsetRange.Equals(.OffsetRange) Then
                    Return False
                End If

                If Not Me.SpecifiedNo.Equals(.SpecifiedNo) Then
                    Return False
                End If

                If Not Me.IndexRange.Equals(.IndexRange) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
