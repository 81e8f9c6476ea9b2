' Pairs an enable flag kept as a string with a nested CCommonWsdlVersion. Copy and Equals handle
' the nested part by calling CCommonWsdlVersion's own Copy and Equals.
Option Explicit On

Namespace Common
Public Class CCommonWsdl
#Region "  ATTRIBUTES  "
    Private myEnable As String = ""
    ''' <summary>
    ''' Created with the instance, so Version is not Nothing on a fresh object; Copy and Equals call
    ''' into it without a check.
    ''' </summary>
    Private myVersion As New CCommonWsdlVersion
#End Region

#Region "  PROPERTIES "
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property
    Public Property Version() As CCommonWsdlVersion
        Get
            Return myVersion
        End Get
        Set(ByVal Value As CCommonWsdlVersion)
            myVersion = Value
        End Set
    End Property
#End Region

#Region "  METHODS  "
    ' ---------------------------------------------------------------------
    ' Make copy of instance
    ' ---------------------------------------------------------------------
    Public Function Copy() As CCommonWsdl
        Dim info As New CCommonWsdl

        With info
            .Enable = Enable
            ' Copies Version rather than sharing it, so changing Maior or Minor on the copy does
            ' not alter this instance.
            .Version = Version.Copy
        End With

        Return info
    End Function

    ' -----------------------------------------------------------------------
    ' Compare with target instance
    ' -----------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CCommonWsdl) As Boolean
        With objInfo
            If Not Enable.Equals(.Enable) Then Return False
            If Not Version.Equals(.Version) Then Return False
        End With

        Return True
    End Function
#End Region
End Class
End Namespace
