' Keeps a WSDL version as Major and Minor text, both starting empty, with a copy and a
' field-by-field comparison.
Imports System.Xml.Serialization

Namespace Version
<XmlType(Namespace := "DataObjectV53.Device.Version")> _
Public Class CWsdlVersion

    Private myMajor As String
    Private myMinor As String

    ''' <summary>
    ''' Majorプロパティアクセサ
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
    ''' Minorプロパティアクセサ
    ''' </summary>
    Public Property Minor() As String
        Get
            Return myMinor
        End Get

        Set(ByVal value As String)
            myMinor = value
        End Set

    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

        myMajor = ""
        myMinor = ""

    End Sub

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    ''' <returns>コピーインスタンス</returns>
    Public Function Copy() As CWsdlVersion

        Dim record As New CWsdlVersion

        With record

            ' Strings are immutable, so copying the references gives an independent copy.
            .Major = Major
            .Minor = Minor

        End With

        Return record

    End Function

    ''' <summary>
    ''' インスタンス同士の比較メソッド
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True/False</returns>
    Public Overloads Function Equals(ByVal objInfo As CWsdlVersion) As Boolean

        ' The comparison is on exact text, so "1" and "01" count as different versions; Major and
        ' Minor on this instance must not be Nothing.
        If Major.Equals(objInfo.Major) = False Then
            Return False
        End If

        If Minor.Equals(objInfo.Minor) = False Then
            Return False
        End If

        Return True

    End Function

End Class
End Namespace
