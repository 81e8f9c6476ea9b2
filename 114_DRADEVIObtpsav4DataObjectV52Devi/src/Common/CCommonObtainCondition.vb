' Describes a selection by a Type text, a SpecifiedNo text and two CCommonOffsetRange objects,
' OffsetRange and IndexRange, and offers a copy and a comparison that reach into both ranges. The
' range fields are created with the instance and the constructor fills the two strings, so every
' member is set before Copy or Equals reads it.
Namespace Common
    Public Class CCommonObtainCondition 'ObtainCondition

        Private myType As String
        ''' <summary>
        ''' Both range fields start as new CCommonOffsetRange objects with empty Start and Length,
        ''' which is why the constructor below sets only the strings.
        ''' </summary>
        Private myOffsetRange As New CCommonOffsetRange 'OffsetRange
        Private mySpecifiedNo As String 'SpecifiedNo
        Private myIndexRange As New CCommonOffsetRange 'IndexRange

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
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

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Sub New()
            myType = ""
            mySpecifiedNo = ""
        End Sub

        '**************************************************
        ' 機能　：オブジェクトコピー
        '**************************************************
        Public Function Copy() As CCommonObtainCondition
            Dim instance As New CCommonObtainCondition
            With instance
                .Type = Type
                ' Ranges are copied through CCommonOffsetRange.Copy, so the new condition gets its
                ' own range objects and a change to one range does not reach the other.
                .OffsetRange = OffsetRange.Copy
                .SpecifiedNo = SpecifiedNo
                .IndexRange = IndexRange.Copy
            End With
            Copy = instance
        End Function

        '**************************************************
        ' 機能　：オブジェクト内容比較
        ' 変数説明
        '   objInfo：比較対象オブジェクト
        '**************************************************
        Public Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean
            With objInfo
                ' Checks run Type, OffsetRange, SpecifiedNo, IndexRange, and the first mismatch
                ' returns False; the ranges compare by their Start and Length text.
                If Me.Type.Equals(.Type) = False Then
                    Return False
                ElseIf Me.OffsetRange.Equals(.OffsetRange) = False Then
                    Return False
                ElseIf Me.SpecifiedNo.Equals(.SpecifiedNo) = False Then
                    Return False
                ElseIf Me.IndexRange.Equals(.IndexRange) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
