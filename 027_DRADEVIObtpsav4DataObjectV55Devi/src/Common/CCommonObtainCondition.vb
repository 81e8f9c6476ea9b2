' Describes a selection made of a type string, a specified number and two CCommonOffsetRange
' objects. The constructor creates both ranges so that Copy and Equals can dereference them. Copy
' clones each range through its own Copy and Equals delegates to the range's typed Equals, so the
' whole structure is duplicated and compared by value.
Namespace Common
    Public Class CCommonObtainCondition
#Region "メンバー変数・プロパティ"
        Private myType As String = ""
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property
        ''' <summary>
        ''' The setter accepts any reference, including Nothing, after which Copy and Equals on this
        ''' object throw NullReferenceException at the range step.
        ''' </summary>
        Private myOffsetRange As CCommonOffsetRange
        Public Property OffsetRange() As CCommonOffsetRange
            Get
                Return Me.myOffsetRange
            End Get
            Set(ByVal value As CCommonOffsetRange)
                Me.myOffsetRange = value
            End Set
        End Property
        Private mySpecifiedNo As String = ""
        Public Property SpecifiedNo() As String
            Get
                Return Me.mySpecifiedNo
            End Get
            Set(ByVal value As String)
                Me.mySpecifiedNo = value
            End Set
        End Property
        Private myIndexRange As CCommonOffsetRange
        Public Property IndexRange() As CCommonOffsetRange
            Get
                Return Me.myIndexRange
            End Get
            Set(ByVal value As CCommonOffsetRange)
                Me.myIndexRange = value
            End Set
        End Property
#End Region

        Public Sub New()
            ' Creating both ranges here keeps the properties non-Nothing for Copy and Equals; an
            ' object built by Copy replaces these empty ranges straight away.
            myOffsetRange = New CCommonOffsetRange
            myIndexRange = New CCommonOffsetRange
        End Sub

        Public Function Copy() As CCommonObtainCondition
            Dim objCopy As New CCommonObtainCondition()
            With objCopy
                .Type = Me.Type
                ' Calling Copy on the range matters: assigning Me.OffsetRange directly would let a
                ' later change to the copy's Start also change this object.
                .OffsetRange = Me.OffsetRange.Copy
                .SpecifiedNo = Me.SpecifiedNo
                .IndexRange = Me.IndexRange.Copy
            End With
            Return objCopy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonObtainCondition) _
                                            As [Boolean]
            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                ' This binds to CCommonOffsetRange.Equals(CCommonOffsetRange), so ranges match
                ' when their Start and Length strings match, not only when they are the same
                ' object.
                If Me.OffsetRange.Equals(.OffsetRange) = False Then
                    Return False
                End If
                If Me.SpecifiedNo.Equals(.SpecifiedNo) = False Then
                    Return False
                End If
                If Me.IndexRange.Equals(.IndexRange) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
