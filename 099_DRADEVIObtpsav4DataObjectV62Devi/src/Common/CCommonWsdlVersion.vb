' Stores a version as two strings, Maior and Minor; Copy makes a new instance with the same texts
' and Equals compares both strings ordinally, Maior first.
Namespace Common

    Public Class CCommonWsdlVersion

        Private myMaior As String = ""
        Public Property Maior() As String
            Get
                Return myMaior
            End Get
            Set(ByVal Value As String)
                myMaior = Value
            End Set
        End Property


        Private myMinor As String = ""
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal Value As String)
                myMinor = Value
            End Set
        End Property

        Public Function Copy() As CCommonWsdlVersion
            Dim objInfo As New CCommonWsdlVersion
            With objInfo
                .Maior = Maior
                .Minor = Minor
            End With
            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonWsdlVersion) As Boolean

            With objInfo
                ' The comparison is on text, not on numbers: Maior "1" and "01" are unequal here
                ' even though they denote the same number. objInfo must not be Nothing.
                If Not Maior.Equals(.Maior) Then
                    Return False
                End If

                If Not Minor.Equals(.Minor) Then
                    Return False
                End If
            End With
            Return True

        End Function


    End Class

End Namespace
