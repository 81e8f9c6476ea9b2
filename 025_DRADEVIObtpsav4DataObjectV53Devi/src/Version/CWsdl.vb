' Holds a WSDL enable flag as text plus a CWsdlVersion, and Copy and Equals apply to both in turn.
Imports System.Xml.Serialization

Namespace Version
<XmlType(Namespace := "DataObjectV53.Device.Version")> _
Public Class CWsdl

    Private myEnable As String
    Private myVersion As CWsdlVersion

    ''' <summary>
    ''' Enableプロパティアクセサ
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get

        Set(ByVal value As String)
            myEnable = value
        End Set

    End Property

    ''' <summary>
    ''' Versionプロパティアクセサ
    ''' </summary>
    Public Property Version() As CWsdlVersion
        Get
            Return myVersion
        End Get

        Set(ByVal value As CWsdlVersion)
            myVersion = value
        End Set

    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

        ' Enable starts empty rather than as an on/off value. Version is created here so Copy and
        ' Equals can dereference it.
        myEnable = ""
        myVersion = New CWsdlVersion()

    End Sub

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    ''' <returns>コピーインスタンス</returns>
    Public Function Copy() As CWsdl

        Dim record As New CWsdl

        With record

            .Enable = Enable
            .Version = Version.Copy()

        End With

        Return record

    End Function

    ''' <summary>
    ''' インスタンス同士の比較メソッド
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True/False</returns>
    Public Overloads Function Equals(ByVal objInfo As CWsdl) As Boolean

        ' The comparison is ordinal and case-sensitive. If Enable on this instance is Nothing,
        ' Equals throws NullReferenceException.
        If Enable.Equals(objInfo.Enable) = False Then
            Return False
        End If

        If Version.Equals(objInfo.Version) = False Then
            Return False
        End If

        Return True

    End Function

End Class
End Namespace
