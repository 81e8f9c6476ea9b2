' Describes which data to fetch: a condition type string, a specified number and two ranges of
' type CCommonOffsetRange. Each range field starts as its own new instance, so the two never share
' an object by default. Copy shares the immutable strings and duplicates the ranges through their
' own Copy. Equals checks the four values in declaration order.
Namespace Common

    Public Class CCommonObtainCondition

#Region "   Member Definition  "

        '取得条件のタイプ（総数、指定No、範囲、全部）
        Private myType As String = ""
        '取得するデータのオフセットと個数
        Private myOffsetRange As CCommonOffsetRange = _
            New CCommonOffsetRange()
        '取得するデータの指定No
        Private mySpecifiedNo As String = ""
        '取得するデータのIndexRange
        Private myIndexRange As CCommonOffsetRange = _
            New CCommonOffsetRange()

#End Region

#Region "   Property Definition   "

        '取得条件のタイプ（総数、指定No、範囲、全部）
        Public Property [Type]() As String
            Set(ByVal Value As String)
                ' The brackets let the keyword Type serve as a property name. Elsewhere in the
                ' class it is reached as Me.Type or .Type.
                myType = Value
            End Set
            Get
                Return (myType)
            End Get
        End Property

        '取得するデータのオフセットと個数
        Public Property OffsetRange() As CCommonOffsetRange
            Set(ByVal Value As CCommonOffsetRange)
                myOffsetRange = Value
            End Set
            Get
                Return (myOffsetRange)
            End Get
        End Property

        '取得するデータの指定No
        Public Property SpecifiedNo() As String
            Set(ByVal Value As String)
                mySpecifiedNo = Value
            End Set
            Get
                Return (mySpecifiedNo)
            End Get
        End Property

        '取得するデータのIndexRange
        Public Property IndexRange() As CCommonOffsetRange
            Set(ByVal Value As CCommonOffsetRange)
                myIndexRange = Value
            End Set
            Get
                Return (myIndexRange)
            End Get
        End Property

#End Region

#Region "   Methods   "

        Public Function Copy() As CCommonObtainCondition

            Dim newClass As New CCommonObtainCondition()

            With newClass
                .Type = Me.Type
                ' Each range is duplicated through CCommonOffsetRange.Copy, so the result holds
                ' its own range objects rather than this object's instances.
                .OffsetRange = Me.OffsetRange.Copy()
                .SpecifiedNo = Me.SpecifiedNo
                .IndexRange = Me.IndexRange.Copy()
            End With
            Return (newClass)
        End Function

        ''' <summary>
        ''' Strings are compared ordinally and ranges through CCommonOffsetRange.Equals, and the
        ''' first mismatch returns False. objInfo, and both ranges on this side, must not be
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean
            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return (False)
                End If
                If Me.OffsetRange.Equals(.OffsetRange) = False Then
                    Return (False)
                End If
                If Me.SpecifiedNo.Equals(.SpecifiedNo) = False Then
                    Return (False)
                End If
                If Me.IndexRange.Equals(.IndexRange) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

    End Class

End Namespace
