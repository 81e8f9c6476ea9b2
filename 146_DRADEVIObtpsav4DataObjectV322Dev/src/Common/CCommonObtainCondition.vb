Namespace Common
#Region "CCommonObtainCondition"
    ''' <summary>
    ''' The two ranges are objects, so they are copied and compared through CCommonOffsetRange
    ''' rather than by reference.
    ''' </summary>
    Public Class CCommonObtainCondition

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            myType = ""
            ' OffsetRange and IndexRange get separate instances; sharing one would make a change
            ' to either range show up in the other.
            myOffsetRange = New CCommonOffsetRange
            mySpecifiedNo = ""
            myIndexRange = New CCommonOffsetRange
        End Sub

#End Region

#Region "Property"

        ''' <summary>Type</summary>
        Private myType As String
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property


        ''' <summary>OffsetRange</summary>
        Private myOffsetRange As CCommonOffsetRange
        Public Property OffsetRange() As CCommonOffsetRange
            Get
                Return myOffsetRange
            End Get
            Set(ByVal value As CCommonOffsetRange)
                ' The setter stores the given object as is, so a caller keeping its reference can
                ' still change this range. Nothing makes Copy and Equals throw.
                myOffsetRange = value
            End Set
        End Property

        ''' <summary>SpecifiedNo</summary>
        Private mySpecifiedNo As String
        Public Property SpecifiedNo() As String
            Get
                Return mySpecifiedNo
            End Get
            Set(ByVal value As String)
                mySpecifiedNo = value
            End Set
        End Property


        ''' <summary>IndexRange</summary>
        Private myIndexRange As CCommonOffsetRange
        Public Property IndexRange() As CCommonOffsetRange
            Get
                Return myIndexRange
            End Get
            Set(ByVal value As CCommonOffsetRange)
                myIndexRange = value
            End Set
        End Property

#End Region

#Region "Function"

        ''' <summary>
        ''' Copies core data.
        ''' </summary>
        ''' <returns>Copy CCommonObtainCondition</returns>
        Function Copy() As CCommonObtainCondition
            Dim ret As New CCommonObtainCondition
            With ret
                .Type = Me.Type
                ' Ranges go through Copy so the result never shares a range with this instance,
                ' while the strings can be shared because they are immutable.
                .OffsetRange = Me.OffsetRange.Copy
                .SpecifiedNo = Me.SpecifiedNo
                .IndexRange = Me.IndexRange.Copy
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Determines whether the specified object is equal to the current object.
        ''' </summary>
        ''' <param name="objInfo">The object to compare with the current object. </param>
        ''' <returns>true if the specified object is equal to the current object; otherwise, false.</returns>
        ''' <remarks>Gets a value indicating whether the current CCommonObtainCondition is the same as the specified CCommonObtainCondition.</remarks>
        Overloads Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean
            ' The ranges are compared field by field through CCommonOffsetRange.Equals, not by
            ' reference.
            With objInfo
                'Type
                If Type.Equals(.Type) = False Then
                    Return False
                End If
                'OffsetRange
                If OffsetRange.Equals(.OffsetRange) = False Then
                    Return False
                End If
                'SpecifiedNo
                If SpecifiedNo.Equals(.SpecifiedNo) = False Then
                    Return False
                End If
                'IndexRange
                If IndexRange.Equals(.IndexRange) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

#End Region

End Namespace
