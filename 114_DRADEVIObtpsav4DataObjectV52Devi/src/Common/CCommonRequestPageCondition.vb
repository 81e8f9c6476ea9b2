' Describes a page request by a Type text, a SpecifiedPage text and a CCommonOffsetRange named
' RequestRange, and copies or compares all three, reaching into the range's Start and Length.
Namespace Common
    Public Class CCommonRequestPageCondition

        Private myType As String
        ''' <summary>
        ''' Created with the instance, so the constructor sets only the two strings and RequestRange
        ''' is not Nothing on a new object.
        ''' </summary>
        Private myRequestRange As New CCommonOffsetRange
        Private mySpecifiedPage As String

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

        Public Property RequestRange() As CCommonOffsetRange
            Get
                Return myRequestRange
            End Get
            Set(ByVal Value As CCommonOffsetRange)
                myRequestRange = Value
            End Set
        End Property

        Public Property SpecifiedPage() As String
            Get
                Return mySpecifiedPage
            End Get
            Set(ByVal Value As String)
                mySpecifiedPage = Value
            End Set
        End Property

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Sub New()
            ' Type and SpecifiedPage start empty so Copy and Equals meet strings on a new
            ' instance.
            myType = ""
            mySpecifiedPage = ""
        End Sub

        '**************************************************
        ' 機能　：オブジェクトコピー
        '**************************************************
        Public Function Copy() As CCommonRequestPageCondition
            Dim instance As New CCommonRequestPageCondition
            With instance
                .Type = Type
                ' The range is copied through CCommonOffsetRange.Copy, so the new condition owns a
                ' separate range object.
                .RequestRange = RequestRange.Copy
                .SpecifiedPage = SpecifiedPage
            End With
            Copy = instance
        End Function

        '**************************************************
        ' 機能　：オブジェクト内容比較
        ' 変数説明
        '   objInfo：比較対象オブジェクト
        '**************************************************
        Public Function Equals(ByVal objInfo As CCommonRequestPageCondition) As Boolean
            With objInfo
                ' Checks run Type, RequestRange, SpecifiedPage, and the first mismatch returns
                ' False; e.g. equal types but range Start "1" against "2" fail before
                ' SpecifiedPage is read.
                If Me.Type.Equals(.Type) = False Then
                    Return False
                ElseIf Me.RequestRange.Equals(.RequestRange) = False Then
                    Return False
                ElseIf Me.SpecifiedPage.Equals(.SpecifiedPage) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
