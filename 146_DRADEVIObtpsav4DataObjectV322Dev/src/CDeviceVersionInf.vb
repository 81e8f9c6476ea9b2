Imports System.Xml.Serialization

#Region "CDeviceVersionInf"

''' <summary>
''' Deviceのバージョン情報を設定するクラス
''' </summary>
<XmlType(Namespace:="DataObjectV322.Device")> _
Public Class CDeviceVersionInf

#Region "Constructor"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Both version objects exist from construction, so Copy and Equals can use them
        ' without null checks.
        MIBVersionInf = New Version.CMibVersionInf()
        OpenApiVersionInf = New Version.COpenAPIVersionInf()
    End Sub

#End Region

#Region "Property"

    ''' <summary>MIBのバージョン情報</summary>
    Public Property MIBVersionInf() As Version.CMibVersionInf

    ''' <summary>OpenAPIのバージョン情報</summary>
    Public Property OpenApiVersionInf() As Version.COpenAPIVersionInf


#End Region

#Region "public function"
    ''' <summary>
    ''' Copies core data.
    ''' </summary>
    ''' <returns>Copy CDeviceVersionInf</returns>
    Function Copy() As CDeviceVersionInf
        ' Each version object is copied through its own Copy, so the two instances stay
        ' independent.
        Dim ret As New CDeviceVersionInf
        With ret
            .MIBVersionInf = MIBVersionInf.Copy
            .OpenApiVersionInf = OpenApiVersionInf.Copy
        End With

        Return ret
    End Function

    ''' <summary>
    ''' Determines whether the specified object is equal to the current object.
    ''' </summary>
    ''' <param name="objInfo">The object to compare with the current object. </param>
    ''' <returns>true if the specified object is equal to the current object; otherwise, false.</returns>
    ''' <remarks>Gets a value indicating whether the current CInfo is the same as the specified CInfo.</remarks>
    Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        ' Overloads only, reached when the argument is typed as CDeviceVersionInf; objInfo set
        ' to Nothing throws. MIB is compared before OpenAPI, and the first mismatch returns
        ' False.
        With objInfo
            If MIBVersionInf.Equals(.MIBVersionInf) = False Then
                Return False
            End If
            If OpenApiVersionInf.Equals(.OpenApiVersionInf) = False Then
                Return False
            End If
        End With

        Return True
    End Function
#End Region

End Class

#End Region
