' Wraps one code string so it can be kept in CDiscriminationCodeList, with a copy and an
' exact-match comparison.
Namespace AdminSetting.Permanent.Parameter
    Public Class CDiscriminationCodeinf
        Private myDiscriminationCode As String

        Public Property DiscriminationCode() As String
            Set(ByVal Value As String)
                myDiscriminationCode = Value
            End Set
            Get
                Return myDiscriminationCode
            End Get
        End Property


        '== コンストラクタ
        Public Sub New()
            ' Starting empty rather than Nothing lets Equals run on a fresh object.
            myDiscriminationCode = ""
        End Sub


        ''' <summary>
        ''' 自身の複製を作成する
        ''' </summary>
        Public Function Copy() As CDiscriminationCodeinf
            ' This is the Copy the list's Copy calls for each element.
            Dim objNew As New CDiscriminationCodeinf

            With objNew
                .DiscriminationCode = Me.DiscriminationCode
            End With

            Return objNew

        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>一致時 True</returns>
        Public Overloads Function Equals(ByVal objInfo As CDiscriminationCodeinf) As Boolean
            With objInfo
                ' This is an exact, case-sensitive match, so "ab" and "AB" differ. A null objInfo
                ' throws NullReferenceException.
                If Not Me.DiscriminationCode.Equals(.DiscriminationCode) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
