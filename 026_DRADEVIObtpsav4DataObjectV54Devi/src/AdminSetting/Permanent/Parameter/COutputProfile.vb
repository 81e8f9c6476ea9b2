' Groups three output profiles for text, photo and graphic output, each an object holding one
' profile ID. The constructor creates all three so that Copy and Equals can call into them. Copy
' asks each for its own Copy, and Equals compares them in text, photo, graphic order, stopping at
' the first difference.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' OutputProfile情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COutputProfile
        ''' <summary>
        ''' The properties below assign these fields with no null check, so setting one to Nothing
        ''' makes Copy and Equals throw NullReferenceException.
        ''' </summary>
        Private myOutputTextProfile As COutputTextProfile
        Private myOutputPhotoProfile As COutputPhotoProfile
        Private myOutputGraphicProfile As COutputGraphicProfile

        Public Property OutputTextProfile() As COutputTextProfile
            Get
                Return Me.myOutputTextProfile
            End Get
            Set(ByVal value As COutputTextProfile)
                Me.myOutputTextProfile = value
            End Set
        End Property

        Public Property OutputPhotoProfile() As COutputPhotoProfile
            Get
                Return Me.myOutputPhotoProfile
            End Get
            Set(ByVal value As COutputPhotoProfile)
                Me.myOutputPhotoProfile = value
            End Set
        End Property

        Public Property OutputGraphicProfile() As COutputGraphicProfile
            Get
                Return Me.myOutputGraphicProfile
            End Get
            Set(ByVal value As COutputGraphicProfile)
                Me.myOutputGraphicProfile = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Each profile starts with an empty ID.
            OutputTextProfile = New COutputTextProfile()
            OutputPhotoProfile = New COutputPhotoProfile()
            OutputGraphicProfile = New COutputGraphicProfile()
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>インスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputProfile
            Dim objProfile As New COutputProfile

            With objProfile
                ' New profile objects are created, so changing a profile ID on the copy leaves
                ' this instance unchanged.
                .OutputTextProfile = Me.OutputTextProfile.Copy
                .OutputPhotoProfile = Me.OutputPhotoProfile.Copy
                .OutputGraphicProfile = Me.OutputGraphicProfile.Copy
            End With

            Copy = objProfile
            ' Clearing the local variable does not affect the returned object, which the function
            ' result already references.
            objProfile = Nothing

        End Function

        ''' <summary>
        ''' 同一性チェックメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:同一　False:相違</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COutputProfile) As Boolean
            ' objInfo must not be Nothing. Each line calls the profile's typed Equals, which
            ' compares its ProfileID string; for example text IDs A and B return False without the
            ' photo and graphic checks running.
            With objInfo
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

            Equals = True
        End Function
    End Class
End Namespace
