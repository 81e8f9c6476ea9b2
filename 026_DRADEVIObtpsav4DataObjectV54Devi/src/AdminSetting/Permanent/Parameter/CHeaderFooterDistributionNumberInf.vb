' Holds the numbering settings for the distribution number as three strings, with defaults, plus a
' Copy and a typed Equals that cover the same three members. CHeaderFooterStamp keeps one of these
' as its DistributionNumberInf child.
Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 配信番号情報 用クラス
    ''' </summary>
    Public Class CHeaderFooterDistributionNumberInf

#Region "Declaration"
        Private myNumberString As String
        Private myFormNumber As String
        ''' <summary>
        ''' Kept as text, not a number, so "1" and "01" are different values to Equals even though
        ''' they read as the same number.
        ''' </summary>
        Private myStartNumber As String
#End Region

#Region "Field"
        ''' <summary>
        ''' NumberString
        ''' </summary>
        Public Property NumberString() As String
            Get
                Return Me.myNumberString
            End Get
            Set(ByVal Value As String)
                Me.myNumberString = Value
            End Set
        End Property

        ''' <summary>
        ''' FormNumber
        ''' </summary>
        Public Property FormNumber() As String
            Get
                Return Me.myFormNumber
            End Get
            Set(ByVal Value As String)
                Me.myFormNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' StartNumber
        ''' </summary>
        Public Property StartNumber() As String
            Get
                Return Me.myStartNumber
            End Get
            Set(ByVal Value As String)
                Me.myStartNumber = Value
            End Set
        End Property
#End Region

#Region "Constractor"
        ''' <summary>
        ''' Nothing here validates the defaults or later values. Any string, including one that is
        ''' not a number, is stored as given.
        ''' </summary>
        Public Sub New()
            myNumberString = ""
            myFormNumber = "Variable"
            myStartNumber = "1"
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>自身の複製</returns>
        Public Function Copy() As CHeaderFooterDistributionNumberInf
            ' All three strings are shared by reference, which is enough because strings are
            ' immutable.
            Dim objResult As New CHeaderFooterDistributionNumberInf
            With objResult
                .NumberString = Me.NumberString
                .FormNumber = Me.FormNumber
                .StartNumber = Me.StartNumber
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較相手</param>
        ''' <returns>true / false (同一である / ない)</returns>
        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterDistributionNumberInf) As Boolean
            'オブジェクト内の項目を比較
            With objInfo
                ' The first mismatch returns False. Comparisons are ordinal and case-sensitive, so
                ' "Variable" and "variable" differ. A Nothing objInfo, or a Nothing value on this
                ' side, raises NullReferenceException.
                If Not Me.NumberString.Equals(.NumberString) Then
                    Return False
                End If
                If Not Me.FormNumber.Equals(.FormNumber) Then
                    Return False
                End If
                If Not Me.StartNumber.Equals(.StartNumber) Then
                    Return False
                End If
            End With
            ' Reached only when all three strings matched, for example a fresh instance compared
            ' with its own Copy.
            Return True
        End Function
#End Region

    End Class

End Namespace
