' Carries the platen and ADF settings as two strings that are neither parsed nor checked. Copy
' gives a new instance both values, and Equals compares them ordinally and returns False at the
' first mismatch.
Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 原稿検知法設定詳細クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAmsSelect

        ''' <summary>プラテンガラス設定</summary>
        Private myPlaten As String = ""

        ''' <summary>ADF設定</summary>
        Private myAdf As String = ""

        ''' <summary>プラテンガラス設定</summary>
        Public Property Platen() As String
            Get
                ' Starts empty; Equals matches an empty value only with another empty value.
                Return myPlaten
            End Get
            Set(ByVal value As String)
                ' Stored as given; Nothing must not be assigned because Equals dereferences the
                ' value.
                myPlaten = value
            End Set
        End Property

        ''' <summary>ADF設定</summary>
        Public Property Adf() As String
            Get
                Return myAdf
            End Get
            Set(ByVal value As String)
                myAdf = value
            End Set
        End Property


        ''' <summary>
        ''' インスタンスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CAmsSelect
            ' Built field by field, so a field added later belongs here and in Equals.
            Dim objInstance As New CAmsSelect
            With objInstance
                .Platen = Me.Platen
                .Adf = Me.Adf
            End With
            Return objInstance
        End Function


        ''' <summary>
        ''' 内容が等しいかをチェックする
        ''' </summary>
        ''' <param name="objInfo">対象</param>
        ''' <returns>
        '''   true  = 等しい
        '''   false = 等しくない
        ''' </returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAmsSelect) As Boolean
            ' objInfo must not be Nothing; Platen is compared first, then Adf.
            With objInfo
                If Me.Platen.Equals(.Platen) = False Then
                    Return False
                ElseIf Me.Adf.Equals(.Adf) = False Then
                    Return False
                End If
            End With
            ' True only when both strings are the same.
            Return True
        End Function
    End Class
End Namespace
