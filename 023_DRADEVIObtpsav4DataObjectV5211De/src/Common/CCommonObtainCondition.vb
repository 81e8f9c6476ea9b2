' Groups a condition type string, two offset ranges and a specified number into one serializable
' data object. Both ranges start as fresh CCommonOffsetRange instances. Copy and Equals pass each
' range to that class's own Copy and Equals, so the copy gets its own ranges instead of sharing
' them.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonObtainCondition
        Private myType As String = ""
        Private myOffsetRange As CCommonOffsetRange = New CCommonOffsetRange()
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property OffsetRange() As CCommonOffsetRange
            Get
                Return myOffsetRange
            End Get
            Set(ByVal Value As CCommonOffsetRange)
                myOffsetRange = Value
            End Set
        End Property
        Private mySpecifiedNo As String = ""
        Private myIndexRange As CCommonOffsetRange = New CCommonOffsetRange()
        Public Property SpecifiedNo() As String
            Get
                Return mySpecifiedNo
            End Get
            Set(ByVal Value As String)
                mySpecifiedNo = Value
            End Set
        End Property

        Public Property IndexRange() As CCommonOffsetRange
            Get
                Return myIndexRange
            End Get
            Set(ByVal Value As CCommonOffsetRange)
                myIndexRange = Value
            End Set
        End Property
        ''' <summary>
        ''' Deep copy: each range goes through CCommonOffsetRange.Copy, so changing a range on the
        ''' copy leaves the original alone; a range set to Nothing makes this throw.
        ''' </summary>
        Public Function Copy() As CCommonObtainCondition
            Dim objCopyInstance As CCommonObtainCondition = New CCommonObtainCondition()
            With objCopyInstance
                .Type = Me.Type
                .OffsetRange = Me.OffsetRange.Copy()
                .SpecifiedNo = Me.SpecifiedNo
                .IndexRange = Me.IndexRange.Copy()
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' Checks Type, OffsetRange, SpecifiedNo and IndexRange in that order and returns False at
        ''' the first mismatch; objInfo and both of its ranges must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean
            Dim objOtherInstance As CCommonObtainCondition = objInfo

            If Me.Type.Equals(objOtherInstance.Type) = False Then Return False
            If Me.OffsetRange.Equals(objOtherInstance.OffsetRange) = False Then Return False
            If Me.SpecifiedNo.Equals(objOtherInstance.SpecifiedNo) = False Then Return False
            If Me.IndexRange.Equals(objOtherInstance.IndexRange) = False Then Return False
            Return True

        End Function
    End Class
End Namespace
