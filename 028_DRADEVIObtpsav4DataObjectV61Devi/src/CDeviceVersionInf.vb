' Holds a device's version information in two forms, MIB-based and OpenAPI-based, as two child
' objects under the DataObjectV61.Device XML namespace. Both are always present as instances, and
' Copy and Equals treat them alike by calling into each child.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Version

''' <summary>
''' MIBVersionInf, OpenApiVersionInf の二者択一的データ保持を行う
''' </summary>
''' <remarks>日本語は改行コード 0x0A</remarks>
<XmlType(Namespace:="DataObjectV61.Device")> _
Public Class CDeviceVersionInf
    ''' <summary>
    ''' Both children start as new instances, so Copy and Equals, which call each child's methods,
    ''' work on a freshly built object.
    ''' </summary>
    Private myMIBVersionInf As New CMibVersionInf
    ''' <summary>「FR2以降で使用する」と取説に記載</summary>
    ''' <remarks>[FR2-]</remarks>
    Public Property MIBVersionInf() As CMibVersionInf
        Get
            Return myMIBVersionInf
        End Get
        Set(ByVal value As CMibVersionInf)
            myMIBVersionInf = value
        End Set
    End Property

    Private myOpenApiVersionInf As New COpenAPIVersionInf
    ''' <summary>「FR2以降で使用する」と取説に記載</summary>
    ''' <remarks>[FR2-]</remarks>
    Public Property OpenApiVersionInf() As COpenAPIVersionInf
        Get
            Return myOpenApiVersionInf
        End Get
        Set(ByVal value As COpenAPIVersionInf)
            myOpenApiVersionInf = value
        End Set
    End Property

    ''' <summary>
    ''' コピーを生成するコンストラクタ
    ''' </summary>
    Public Function Copy() As CDeviceVersionInf
        Dim ret As New CDeviceVersionInf
        With ret
            .MIBVersionInf = Me.MIBVersionInf.Copy()
            .OpenApiVersionInf = Me.OpenApiVersionInf.Copy()
        End With

        Return ret
    End Function

    ''' <summary>
    ''' 等価比較メソッド
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        ' objInfo must not be Nothing. MIBVersionInf is compared first, and a mismatch there skips
        ' the OpenApiVersionInf check.
        With objInfo
            If Me.MIBVersionInf.Equals(.MIBVersionInf) = False Then
                Return False
            End If
            If Me.OpenApiVersionInf.Equals(.OpenApiVersionInf) = False Then
                Return False
            End If
        End With

        Return True
    End Function
End Class
