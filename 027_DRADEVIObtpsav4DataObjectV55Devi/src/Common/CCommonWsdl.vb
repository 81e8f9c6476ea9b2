' Pairs an Enable text flag with a nested version object holding Maior and Minor strings. The
' outer Copy also copies the nested version, and the outer Equals checks Enable and then hands
' over to the nested Equals, so both levels must hold non-Nothing values.
Namespace Common
    Public Class CCommonWsdl
        Private myEnable As String
        Private myVersion As CCommonWsdlVersion

        ''' <summary>
        ''' The nested version is created here because Copy and Equals call into it; if it is
        ''' replaced by Nothing, Copy throws NullReferenceException, and Equals does once Enable
        ''' matches.
        ''' </summary>
        Sub New()
            myEnable = ""
            myVersion = New CCommonWsdlVersion
        End Sub

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Version() As CCommonWsdlVersion
            Get
                Return myVersion
            End Get
            Set(ByVal value As CCommonWsdlVersion)
                myVersion = value
            End Set
        End Property

        Public Function Copy() As CCommonWsdl
            Dim objWsdl As New CCommonWsdl
            With objWsdl
                .Enable = Me.Enable
                ' Copied rather than shared, so later edits to the copy's Maior or Minor leave
                ' this object unchanged.
                .Version = Me.Version.Copy()
            End With
            Return objWsdl
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonWsdl) As Boolean
            ' objInfo must not be Nothing; Enable is compared as exact text before the version is
            ' looked at.
            Dim objWsdl As CCommonWsdl = objInfo
            If Not Me.Enable.Equals(objWsdl.Enable) Then
                Return False
            ElseIf Not Me.Version.Equals(objWsdl.Version) Then
                Return False
            End If
            Return True
        End Function
    End Class

    Public Class CCommonWsdlVersion
        Private myMaior As String
        Private myMinor As String

        ''' <summary>
        ''' Both parts start as "" and are compared as exact text, so Maior "1" and "01" differ.
        ''' </summary>
        Sub New()
            myMaior = ""
            myMinor = ""
        End Sub

        Public Property Maior() As String
            Get
                Return myMaior
            End Get
            Set(ByVal value As String)
                myMaior = value
            End Set
        End Property

        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal value As String)
                myMinor = value
            End Set
        End Property

        Public Function Copy() As CCommonWsdlVersion
            Dim objVersion As New CCommonWsdlVersion
            With objVersion
                .Maior = Me.Maior
                .Minor = Me.Minor
            End With
            Return objVersion
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonWsdlVersion) As Boolean
            Dim objVersion As CCommonWsdlVersion = objInfo
            If Not Me.Maior.Equals(objVersion.Maior) Then
                Return False
            ElseIf Not Me.Minor.Equals(objVersion.Minor) Then
                Return False
            End If
            Return True
        End Function
    End Class
End Namespace
