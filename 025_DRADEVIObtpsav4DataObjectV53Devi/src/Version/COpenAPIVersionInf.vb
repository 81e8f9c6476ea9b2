' Wraps the OpenAPI support-version list in an XML-serializable record. It creates an empty list
' on construction and passes Copy and Equals through to that list.
Imports System.Xml.Serialization

Namespace Version
<XmlType(Namespace := "DataObjectV53.Device.Version")> _
Public Class COpenAPIVersionInf


    Private mySupportVersion As COpenAPISupportVersionList


    ''' <summary>
    ''' SupportVersionプロパティアクセサ
    ''' </summary>
    Public Property SupportVersion() As COpenAPISupportVersionList
        Get
           Return mySupportVersion
        End Get

        Set(ByVal value As COpenAPISupportVersionList)
            mySupportVersion = value
        End Set

    End Property


    ''' <summary>
	''' コンストラクタ
	''' </summary>
	Public Sub New()

       mySupportVersion = New COpenAPISupportVersionList

    End Sub

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    ''' <returns>コピーインスタンス</returns>
    Public Function Copy() As COpenAPIVersionInf

        Dim record As New COpenAPIVersionInf

        With record

           ' Because the list is copied, the new record shares no entries with this one.
           .SupportVersion = SupportVersion.Copy()

        End With

        Return record

    End Function

    ''' <summary>
    ''' インスタンス同士の比較メソッド
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True/False</returns>
    Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean

        ' Two records with empty lists are equal; objInfo must not be Nothing.
        If SupportVersion.Equals(objInfo.SupportVersion) = False Then
            Return False
        End If

        Return True

    End Function

End Class
End Namespace
