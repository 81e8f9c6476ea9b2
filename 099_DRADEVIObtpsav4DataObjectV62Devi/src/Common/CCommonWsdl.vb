' Pairs an enable flag string with a nested version object, with a deep Copy and a field-by-field
' typed Equals over both.
Namespace Common

Public Class CCommonWsdl

    Private myEnable As String = ""
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Private myVersion As New CCommonWsdlVersion
    Public Property Version() As CCommonWsdlVersion
        Get
            Return myVersion
        End Get
        Set(ByVal Value As CCommonWsdlVersion)
            myVersion = Value
        End Set
    End Property

    Public Function Copy() As CCommonWsdl
        Dim objInfo As New CCommonWsdl
        With objInfo
            .Enable = Enable
            ' Version is copied through its own Copy, so the new instance gets a separate
            ' CCommonWsdlVersion and changing one object's version later leaves the other
            ' untouched.
            .Version = Version.Copy()
        End With
        Return objInfo
    End Function

    Public Overloads Function Equals(ByVal objInfo As CCommonWsdl) As Boolean

        With objInfo
            If Not Enable.Equals(.Enable) Then
                Return False
            End If

            ' Delegates to CCommonWsdlVersion.Equals, which compares the two version strings; this
            ' instance's Version must not be Nothing because its Equals is called directly.
            If Not Version.Equals(.Version) Then
                Return False
            End If
        End With
        Return True

    End Function
End Class

End Namespace
