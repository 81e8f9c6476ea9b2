' Holds three Boolean flags for automatic conversion of group entries, as named: NameMaxLength,
' EmailExtraction and FaxCut. Every flag starts False. Copy returns a new instance with the same
' three values. Because they are plain Booleans, the copy shares nothing with its source, which is
' what CResult.Copy depends on.
Namespace Data.Info.Parameter
    ''' <summary>
    ''' ABBR自動文字変換情報
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CAbbrAutoChange
        ''' <summary>
        ''' Each flag defaults to False, so a new instance has every conversion switched off until a
        ''' caller sets one.
        ''' </summary>
        Private myNameMaxLength As Boolean
        Private myEmailExtraction As Boolean
        Private myFaxCut As Boolean

        ''' <summary>
        ''' 名前文字数制限対応
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property NameMaxLength() As Boolean
            Get
                Return myNameMaxLength
            End Get
            Set(ByVal value As Boolean)
                myNameMaxLength = value
            End Set
        End Property

        ''' <summary>
        ''' email XX＜email＞対応
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property EmailExtraction() As Boolean
            Get
                Return myEmailExtraction
            End Get
            Set(ByVal value As Boolean)
                myEmailExtraction = value
            End Set
        End Property

        ''' <summary>
        ''' fax 文字数制限対応
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property FaxCut() As Boolean
            Get
                Return myFaxCut
            End Get
            Set(ByVal value As Boolean)
                myFaxCut = value
            End Set
        End Property

        ''' <summary>
        ''' ABBR自動変換情報をコピーします。
        ''' </summary>
        ''' <returns>コピーした結果</returns>
        ''' <remarks>
        ''' </remarks>
        Friend Function Copy() As CAbbrAutoChange
            Dim newAutoChange As New CAbbrAutoChange
            With newAutoChange
                ' The order of these three assignments does not matter; each setter only stores
                ' its value.
                .NameMaxLength = NameMaxLength
                .EmailExtraction = EmailExtraction
                .FaxCut = FaxCut
            End With
            Return newAutoChange
        End Function

    End Class

End Namespace
