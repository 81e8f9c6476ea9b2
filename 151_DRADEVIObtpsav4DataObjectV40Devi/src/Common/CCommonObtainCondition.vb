' Describes a condition made of a type string, a specified number string and two
' CCommonOffsetRange objects used as offset and index ranges. The constructor sets both strings to
' "" and creates both ranges, so a new instance holds no Nothing member. Copy copies the strings
' and calls Copy on each range. The typed Equals compares the four members in declaration order
' and stops at the first mismatch.
Namespace Common
Public Class CCommonObtainCondition

#Region "Define"
    Private myType As String 'Obtain type
    ''' <summary>
    ''' Offset and index ranges share the CCommonOffsetRange type, so each carries its own Start and
    ''' Length strings.
    ''' </summary>
    Private myOffsetRange As CCommonOffsetRange 'Offset range
    Private mySpecifiedNo As String 'Specified number
    Private myIndexRange As CCommonOffsetRange 'Index range
#End Region

#Region "Property"

    'Obtain type
    Public Property [Type]() As String
        Get
            Return Me.myType
        End Get
        Set(ByVal value As String)
            Me.myType = value
        End Set
    End Property

    'Offset range
    Public Property OffsetRange() As CCommonOffsetRange
        Get
            Return Me.myOffsetRange
        End Get
        Set(ByVal value As CCommonOffsetRange)
            Me.myOffsetRange = value
        End Set
    End Property

    'Specified number
    Public Property SpecifiedNo() As String
        Get
            Return Me.mySpecifiedNo
        End Get
        Set(ByVal value As String)
            Me.mySpecifiedNo = value
        End Set
    End Property

    'Index range
    Public Property IndexRange() As CCommonOffsetRange
        Get
            Return Me.myIndexRange
        End Get
        Set(ByVal value As CCommonOffsetRange)
            Me.myIndexRange = value
        End Set
    End Property

#End Region

#Region "Construtor"
    ''' <summary>
    ''' Both ranges are created here because Copy and Equals call Copy and Equals on them. A range
    ''' left as Nothing would throw in either method.
    ''' </summary>
    Public Sub New()
        Me.myType = ""
        Me.myOffsetRange = New CCommonOffsetRange()
        Me.mySpecifiedNo = ""
        Me.myIndexRange = New CCommonOffsetRange()
    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' The strings are assigned directly. The two ranges are rebuilt through
    ''' CCommonOffsetRange.Copy, so the new instance holds its own range objects.
    ''' </summary>
    Public Function Copy() As CCommonObtainCondition
        Dim objInfo As New CCommonObtainCondition()
        With objInfo
            'Obtain type
            .Type = Me.Type
            'Offset range
            .OffsetRange = Me.OffsetRange.Copy()
            'Specified number
            .SpecifiedNo = Me.SpecifiedNo
            'Index range
            .IndexRange = Me.IndexRange.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Range comparison goes through CCommonOffsetRange.Equals, which compares Start and Length as
    ''' text. For example, Start "0" against "00" makes the whole condition unequal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean
        With objInfo
            'Obtain type
            If Not Me.Type.Equals(.Type) Then
                Return False
            End If
            'Offset range
            If Not Me.OffsetRange.Equals(.OffsetRange) Then
                Return False
            End If
            'Specified number
            If Not Me.SpecifiedNo.Equals(.SpecifiedNo) Then
                Return False
            End If
            'Index range
            If Not Me.IndexRange.Equals(.IndexRange) Then
                Return False
            End If

            Return True
        End With
    End Function

#End Region
End Class
End Namespace
