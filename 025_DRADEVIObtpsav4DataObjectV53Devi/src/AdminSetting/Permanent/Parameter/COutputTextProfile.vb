Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 出力(文字原稿プロファイル)設定クラスです. 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COutputTextProfile

        ''' <summary>
        ''' プロファイルID設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProfileID() As String
            Get
                Return myProfileID
            End Get
            Set(ByVal value As String)
                myProfileID = value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to empty text. A ProfileID element absent from the XML leaves it empty rather
        ''' than Nothing.
        ''' </summary>
        Private myProfileID As String = ""

        ''' <summary>
        ''' オブジェクトの内容をコピーするメソッド
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputTextProfile
            Dim obj As New COutputTextProfile

            With obj
                .ProfileID = Me.ProfileID
            End With

            Return obj
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較するメソッド
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COutputTextProfile) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive. objInfo must not be Nothing.
                If Not Me.ProfileID.Equals(.ProfileID) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
