' Wraps one profile ID string, empty by default, that CInputProfile nests as its graphic entry and
' copies or compares through Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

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

        ''' <summary>
        ''' Builds a fresh instance and copies the ID reference; strings are immutable, so the copy
        ''' shares no changeable state.
        ''' </summary>
        Public Function Copy() As CInputGraphicProfile
            Dim objInputGraphicProfile As New CInputGraphicProfile

            With objInputGraphicProfile
                .ProfileID = ProfileID
            End With

            Return objInputGraphicProfile
        End Function

        ''' <summary>
        ''' True only when both IDs match ordinally and case-sensitively; objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInputGraphicProfile) As Boolean
            With objInfo
                If Not ProfileID.Equals(.ProfileID) Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
