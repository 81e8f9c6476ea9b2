' Holds three string settings, Enable, Type and Density, with Enable starting as "False" and the
' other two empty. Copy makes a new object carrying the same three strings, and Equals compares
' them in that order and stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 【オートイレース利用オブジェクト】
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAutoErase
        Private myEnable As String
        Private myType As String
        Private myDensity As String
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal Value As String)
                myDensity = Value
            End Set
        End Property
        Public Sub New()
            ' Enable is stored as text, so it is also compared as text: "False" and "false" are
            ' not equal under the case-sensitive String.Equals used in Equals.
            myEnable = System.Boolean.FalseString
            myType = ""
            myDensity = ""
        End Sub
        Public Function Copy() As CAutoErase
            Dim newobjInfo As New CAutoErase

            With newobjInfo
                .Enable = Enable
                .Type = Type
                .Density = Density
            End With

            Return newobjInfo
        End Function

        Public Function Equals(ByVal objInfo As CAutoErase) As Boolean

            With objInfo
                ' objInfo must not be Nothing, and each check is an ordinal comparison of the raw
                ' strings, with no trimming or case folding.
                If Not Enable.Equals(.Enable) Then Return False
                If Not Type.Equals(.Type) Then Return False
                If Not Density.Equals(.Density) Then Return False
            End With
            Return True

        End Function

    End Class
End Namespace
