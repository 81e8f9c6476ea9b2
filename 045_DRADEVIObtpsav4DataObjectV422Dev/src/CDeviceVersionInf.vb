' Holds the device's version data as two members, MIB and OpenAPI version info, for XML
' serialization. Copy creates a new instance and fills both members from their own Copy. Equals
' compares MIB first, then OpenAPI, returning False at the first difference.
Imports System.Xml.Serialization

''' <summary>バージョン情報</summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device")> _
Public Class CDeviceVersionInf

#Region "Property"

  Private myMIBVersionInf As New Version.CMibVersionInf
  ''' <summary>MIBバージョン情報</summary>
  Public Property MIBVersionInf() As Version.CMibVersionInf
    Get
      Return Me.myMIBVersionInf
    End Get
    Set(ByVal GetValue As Version.CMibVersionInf)
      Me.myMIBVersionInf = GetValue
    End Set
  End Property

  Private myOpenApiVersionInf As New Version.COpenAPIVersionInf
  ''' <summary>OpenApiバージョン情報</summary>
  Public Property OpenApiVersionInf() As Version.COpenAPIVersionInf
    Get
      Return Me.myOpenApiVersionInf
    End Get
    Set(ByVal GetValue As Version.COpenAPIVersionInf)
      Me.myOpenApiVersionInf = GetValue
    End Set
  End Property

#End Region

#Region "Function"

  ''' <summary>機能情報の新規作成、情報コピー</summary>
  Public Function Copy() As CDeviceVersionInf
    Dim resultObj As New CDeviceVersionInf

    With resultObj
      .MIBVersionInf = Me.MIBVersionInf.Copy
      .OpenApiVersionInf = Me.OpenApiVersionInf.Copy
    End With

    Copy = resultObj

  End Function

  ''' <summary>構造体の中身が同じかを判定する</summary>
  Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean

    ' The argument must not be Nothing, and neither member may have been set to Nothing, since
    ' both are dereferenced without a check.
    With objInfo

      If Not Me.MIBVersionInf.Equals(.MIBVersionInf) Then
        Return False
      End If

      If Not Me.OpenApiVersionInf.Equals(.OpenApiVersionInf) Then
        Return False
      End If

    End With

    Equals = True

  End Function

#End Region

End Class
