' Groups the text, photo and graphic profile objects into one input profile. The constructor
' creates all three, so a new instance has no Nothing members. Copy duplicates each child through
' its own Copy, giving a deep copy, and Equals delegates to each child's Equals in turn. A child
' replaced with Nothing through a setter makes Copy and Equals throw.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 入力プロファイル情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CInputProfile
        Private myInputTextProfile As CInputTextProfile
        Private myInputPhotoProfile As CInputPhototProfile
        Private myInputGraphicProfile As CInputGraphicProfile

        ''' <summary>テキストプロファイル情報</summary>
        Public Property InputTextProfile() As CInputTextProfile
            Get
                Return myInputTextProfile
            End Get
            Set(ByVal value As CInputTextProfile)
                myInputTextProfile = value
            End Set
        End Property

        ''' <summary>写真プロファイル情報</summary>
        Public Property InputPhotoProfile() As CInputPhototProfile
            Get
                Return myInputPhotoProfile
            End Get
            Set(ByVal value As CInputPhototProfile)
                myInputPhotoProfile = value
            End Set
        End Property

        ''' <summary>グラフィックプロファイル情報</summary>
        Public Property InputGraphicProfile() As CInputGraphicProfile
            Get
                Return myInputGraphicProfile
            End Get
            Set(ByVal value As CInputGraphicProfile)
                myInputGraphicProfile = value
            End Set
        End Property

        'Constructor
        Public Sub New()
            ' Each child starts with an empty profile ID, so two freshly built profiles compare
            ' equal.
            myInputTextProfile = New CInputTextProfile
            myInputPhotoProfile = New CInputPhototProfile
            myInputGraphicProfile = New CInputGraphicProfile
        End Sub

        ''' <summary>
        ''' The new instance's constructor already created children, but they are replaced at once
        ''' by copies of this object's children.
        ''' </summary>
        Public Function Copy() As CInputProfile
            Dim objInputProfile As New CInputProfile

            With objInputProfile
                .InputTextProfile = InputTextProfile.Copy
                .InputPhotoProfile = InputPhotoProfile.Copy
                .InputGraphicProfile = InputGraphicProfile.Copy
            End With

            Return objInputProfile
        End Function

        ''' <summary>
        ''' Checks text, then photo, then graphic, and returns False at the first unequal pair;
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInputProfile) As Boolean
            With objInfo
                If InputTextProfile.Equals(.InputTextProfile) = False Then Return False
                If InputPhotoProfile.Equals(.InputPhotoProfile) = False Then Return False
                If InputGraphicProfile.Equals(.InputGraphicProfile) = False Then Return False
            End With

            Return True
        End Function


    End Class

End Namespace
