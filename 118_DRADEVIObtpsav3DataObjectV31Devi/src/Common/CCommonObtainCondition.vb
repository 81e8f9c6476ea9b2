' Describes what to obtain as a Type string, a specified number and two ranges, offset and index,
' both of type CCommonOffsetRange. Both ranges start as new objects, so reading Start or Length on
' a fresh condition never hits Nothing. Copy copies the strings and calls each range's Copy.
' Equals checks Type, OffsetRange, SpecifiedNo, then IndexRange, and stops at the first
' difference.
Namespace Common
    <System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV31.Device.Common")> _
Public Class CCommonObtainCondition

#Region "Property"
        ''' <summary>
        ''' get or set Type element
        ''' </summary>
        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' get or set OffsetRange element
        ''' </summary>
        Private myOffsetRange As New CCommonOffsetRange()
        Public Property OffsetRange() As CCommonOffsetRange
            Get
                Return myOffsetRange
            End Get
            Set(ByVal value As CCommonOffsetRange)
                myOffsetRange = value
            End Set
        End Property

        ''' <summary>
        ''' get or set SpecifiedNo element
        ''' </summary>
        Private mySpecifiedNo As String = ""
        Public Property SpecifiedNo() As String
            Get
                Return mySpecifiedNo
            End Get
            Set(ByVal value As String)
                mySpecifiedNo = value
            End Set
        End Property

        ''' <summary>
        ''' get or set IndexRange element
        ''' </summary>
        Private myIndexRange As New CCommonOffsetRange
        ''' <summary>
        ''' IndexRange reuses CCommonOffsetRange, so it serializes with the same Start and Length
        ''' children as OffsetRange.
        ''' </summary>
        Public Property IndexRange() As CCommonOffsetRange
            Get
                Return myIndexRange
            End Get
            Set(ByVal value As CCommonOffsetRange)
                myIndexRange = value
            End Set
        End Property
#End Region

#Region "Methods"

        ''' <summary>
        ''' Strings are assigned, while the two range objects are rebuilt, so the copy shares no
        ''' range holder with this one.
        ''' </summary>
        Public Function Copy() As CCommonObtainCondition
            Dim ret As CCommonObtainCondition = New CCommonObtainCondition
            With ret
                .Type = Type
                ' The range goes through CCommonOffsetRange.Copy, not plain assignment, so setting
                ' ret.OffsetRange.Start later leaves this object's range untouched.
                .OffsetRange = OffsetRange.Copy
                .SpecifiedNo = SpecifiedNo
                .IndexRange = IndexRange.Copy
            End With
            Return ret
        End Function

        '''------------------------------------------------------------------------------
        ''' <summary>
        '''     イコールメソッド.</summary>
        ''' <param name="objInfo">
        '''     比較対象の値オブジェクト</param>
        ''' <returns>
        '''     判定結果</returns>
        '''------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean

            Dim Obj As CCommonObtainCondition = objInfo

            If Not Me.Type.Equals(Obj.Type) Then
                Return False
            End If

            ' Delegates to CCommonOffsetRange.Equals, which compares Start and Length ordinally; a
            ' range set to Nothing on either side throws here.
            If Not Me.OffsetRange.Equals(Obj.OffsetRange) Then
                Return False
            End If

            If Not Me.SpecifiedNo.Equals(Obj.SpecifiedNo) Then
                Return False
            End If
            If Not Me.IndexRange.Equals(Obj.IndexRange) Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
