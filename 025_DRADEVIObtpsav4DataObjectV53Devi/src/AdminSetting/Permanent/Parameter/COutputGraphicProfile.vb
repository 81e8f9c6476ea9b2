Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 出力(グラフ原稿プロファイル)クラスです.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COutputGraphicProfile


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
        ''' Defaults to empty text. An element absent from the XML keeps it empty rather than
        ''' Nothing.
        ''' </summary>
        Private myProfileID As String = ""


        ''' <summary>
        ''' オブジェクトの内容をコピーするメソッド
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputGraphicProfile
            Dim obj As New COutputGraphicProfile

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
        Public Function Equals(ByVal objInfo As COutputGraphicProfile) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison of ProfileID. A Nothing objInfo throws when
                ' its ProfileID is read.
                If Not Me.ProfileID.Equals(.ProfileID) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
