' Defines three single-field profile holders, one each for text, photo and graphic input, each
' keeping a profile ID as text, plus CInputProfile, which owns one of each. CInputProfile's
' constructor creates the three holders, its Copy calls each holder's Copy to build a separate
' set, and its Equals asks each holder's Equals in turn, stopping at the first difference. The
' holders compare IDs with exact, case-sensitive text matching and start with an empty ID rather
' than null.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' テキストプロファイル情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CInputTextProfile
        Private myProfileID As String

        ''' <summary>プロファイルID</summary>
        Public Property ProfileID() As String
            Get
                Return myProfileID
            End Get
            Set(ByVal value As String)
                myProfileID = value
            End Set
        End Property

        'Constructor
        Public Sub New()
            ' Empty rather than null, so Equals can call ProfileID.Equals on a fresh instance.
            myProfileID = ""
        End Sub

        Public Function Copy() As CInputTextProfile
            Dim objInputTextProfile As New CInputTextProfile

            With objInputTextProfile
                ' The dotted name is the new object's property and the bare name is this
                ' instance's, so the ID flows from this instance into the copy.
                .ProfileID = ProfileID
            End With

            Return objInputTextProfile
        End Function

        Public Overloads Function Equals(ByVal objInfo As CInputTextProfile) As Boolean
            With objInfo
                ' The bare ProfileID is this instance's and the dotted one belongs to objInfo; the
                ' match is ordinal, so "Abc" and "abc" differ, and a null objInfo throws.
                If Not ProfileID.Equals(.ProfileID) Then Return False
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' 写真プロファイル情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CInputPhototProfile
        Private myProfileID As String

        ''' <summary>プロファイルID</summary>
        Public Property ProfileID() As String
            Get
                Return myProfileID
            End Get
            Set(ByVal value As String)
                myProfileID = value
            End Set
        End Property

        'Constructor
        Public Sub New()
            myProfileID = ""
        End Sub

        Public Function Copy() As CInputPhototProfile
            Dim objInputPhotoProfile As New CInputPhototProfile

            With objInputPhotoProfile
                ' As in the text holder, the bare name refers to this instance, so its ID is
                ' copied into the new holder.
                .ProfileID = ProfileID
            End With

            Return objInputPhotoProfile
        End Function

        Public Overloads Function Equals(ByVal objInfo As CInputPhototProfile) As Boolean
            With objInfo
                ' Exact text match; a null objInfo throws rather than returning False.
                If Not ProfileID.Equals(.ProfileID) Then Return False
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' グラフィックプロファイル情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CInputGraphicProfile
        Private myProfileID As String

        ''' <summary>プロファイルID</summary>
        Public Property ProfileID() As String
            Get
                Return myProfileID
            End Get
            Set(ByVal value As String)
                myProfileID = value
            End Set
        End Property

        'Constructor
        Public Sub New()
            myProfileID = ""
        End Sub

        Public Function Copy() As CInputGraphicProfile
            Dim objInputGraphicProfile As New CInputGraphicProfile

            With objInputGraphicProfile
                ' Copies this instance's ID into the new holder; the bare name refers to Me, not
                ' to the With target.
                .ProfileID = ProfileID
            End With

            Return objInputGraphicProfile
        End Function

        Public Overloads Function Equals(ByVal objInfo As CInputGraphicProfile) As Boolean
            With objInfo
                ' Ordinal comparison of the two IDs; a null objInfo throws rather than returning
                ' False.
                If Not ProfileID.Equals(.ProfileID) Then Return False
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' 入力プロファイル情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CInputProfile
        ''' <summary>
        ''' Each holder is created in the constructor, and Copy and Equals call members on them
        ''' without null checks.
        ''' </summary>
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
            myInputTextProfile = New CInputTextProfile
            myInputPhotoProfile = New CInputPhototProfile
            myInputGraphicProfile = New CInputGraphicProfile
        End Sub

        Public Function Copy() As CInputProfile
            Dim objInputProfile As New CInputProfile

            With objInputProfile
                ' Each holder is duplicated through its own Copy, which creates a new object, so
                ' the new CInputProfile shares no holder with this one.
                .InputTextProfile = InputTextProfile.Copy
                .InputPhotoProfile = InputPhotoProfile.Copy
                .InputGraphicProfile = InputGraphicProfile.Copy
            End With

            Return objInputProfile
        End Function

        Public Overloads Function Equals(ByVal objInfo As CInputProfile) As Boolean
            With objInfo
                ' The argument types select the typed overloads; a null holder on either side
                ' throws instead of returning False.
                If InputTextProfile.Equals(.InputTextProfile) = False Then Return False
                If InputPhotoProfile.Equals(.InputPhotoProfile) = False Then Return False
                If InputGraphicProfile.Equals(.InputGraphicProfile) = False Then Return False
            End With

            Return True
        End Function


    End Class

End Namespace
