Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 出力プロファイル設定クラスです.
    ''' 
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COutputProfile
        ''' <summary>
        ''' 文字原稿プロファイル設定で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OutputTextProfile() As COutputTextProfile
            Get
                Return myOutputTextProfile
            End Get
            Set(ByVal value As COutputTextProfile)
                myOutputTextProfile = value
            End Set
        End Property
        ''' <summary>
        ''' Each sub-profile starts as a new instance so Copy and Equals can dereference it.
        ''' Assigning Nothing to any of them makes both throw.
        ''' </summary>
        Private myOutputTextProfile As New COutputTextProfile

        ''' <summary>
        ''' 写真原稿プロファイル設定で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OutputPhotoProfile() As COutputPhotoProfile
            Get
                Return myOutputPhotoProfile
            End Get
            Set(ByVal value As COutputPhotoProfile)
                myOutputPhotoProfile = value
            End Set
        End Property
        Private myOutputPhotoProfile As New COutputPhotoProfile

        ''' <summary>
        ''' 図 (グラフ原稿プロファイル) 設定で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OutputGraphicProfile() As COutputGraphicProfile
            Get
                Return myOutputGraphicProfile
            End Get
            Set(ByVal value As COutputGraphicProfile)
                myOutputGraphicProfile = value
            End Set
        End Property
        Private myOutputGraphicProfile As New COutputGraphicProfile

        ''' <summary>
        ''' オブジェクトの内容をコピーするメソッド
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputProfile
            Dim obj As New COutputProfile

            With obj
                ' This is a deep copy: each sub-profile is copied, so changing the copy's
                ' ProfileID leaves this object unchanged.
                .OutputTextProfile = Me.OutputTextProfile.Copy
                .OutputPhotoProfile = Me.OutputPhotoProfile.Copy
                .OutputGraphicProfile = Me.OutputGraphicProfile.Copy
            End With

            Return obj
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較するメソッド
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COutputProfile) As Boolean
            With objInfo
                ' Equality is delegated to each sub-profile and stops at the first difference.
                ' objInfo and its three sub-profiles must not be Nothing.
                If Not Me.OutputTextProfile.Equals(.OutputTextProfile) Then
                    Return False
                End If

                If Not Me.OutputPhotoProfile.Equals(.OutputPhotoProfile) Then
                    Return False
                End If

                If Not Me.OutputGraphicProfile.Equals(.OutputGraphicProfile) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
