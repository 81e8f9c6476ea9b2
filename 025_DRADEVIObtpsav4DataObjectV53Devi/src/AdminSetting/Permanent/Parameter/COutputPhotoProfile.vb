Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 出力(写真原稿プロファイル)設定クラスです.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COutputPhotoProfile

        ''' <summary>
        ''' プロファイルID 設定/取得で使用します.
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
        ''' Defaults to empty text, so a new instance can be compared without a Nothing check on
        ''' ProfileID.
        ''' </summary>
        Private myProfileID As String = ""

        ''' <summary>
        ''' オブジェクトの内容をコピーするメソッド
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputPhotoProfile
            Dim obj As New COutputPhotoProfile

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
        Public Function Equals(ByVal objInfo As COutputPhotoProfile) As Boolean
            With objInfo
                ' ProfileID is compared as ordinal, case-sensitive text. objInfo must not be
                ' Nothing, or reading .ProfileID throws.
                If Not Me.ProfileID.Equals(.ProfileID) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
