' Holds a major and minor version number as strings; Copy duplicates both, and Equals matches two
' versions only when both texts match exactly.
Namespace Common
    ''' <summary>
    ''' 汎用バージョン情報格納用クラス
    ''' </summary>
    Public Class CCommonVersion
        Private myMajor As String
        Private myMinor As String

        ''' <summary>
        ''' Both parts start as "" so Equals can run on a new instance without a
        ''' NullReferenceException.
        ''' </summary>
        Sub New()
            myMajor = ""
            myMinor = ""
        End Sub
        ''' <summary>
        ''' メジャー番号
        ''' </summary>
        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal value As String)
                myMajor = value
            End Set
        End Property

        ''' <summary>
        ''' マイナー番号
        ''' </summary>
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal value As String)
                myMinor = value
            End Set
        End Property

        Public Function Copy() As CCommonVersion
            Dim objVersion As New CCommonVersion
            With objVersion
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return objVersion
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonVersion) As Boolean
            ' objInfo must not be Nothing. Comparison is ordinal text, not numeric, so Major "1"
            ' and "01" differ, and no ordering of versions is provided.
            Dim objVersion As CCommonVersion = objInfo
            If Not Me.Major.Equals(objVersion.Major) Then
                Return False
            ElseIf Not Me.Minor.Equals(objVersion.Minor) Then
                Return False
            End If
            Return True
        End Function

    End Class
End Namespace
