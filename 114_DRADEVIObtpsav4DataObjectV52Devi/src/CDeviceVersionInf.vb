' Holds the MIB and OpenAPI version information of a device and copies or compares the two parts
' through their own Copy and Equals, MIB first.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Version

''' <summary>
''' XmlSerializer places this type in the DataObjectV52.Device XML namespace.
''' </summary>
<XmlType(Namespace:="DataObjectV52.Device")> _
Public Class CDeviceVersionInf

    ''' <summary>
    ''' Both parts exist from construction, so the getters do not return Nothing until a caller sets
    ''' one.
    ''' </summary>
    Private myMIBVersionInf As New CMibVersionInf
    Private myOpenApiVersionInf As New COpenAPIVersionInf

    Public Property MIBVersionInf() As CMibVersionInf
        Get
            Return myMIBVersionInf
        End Get
        Set(ByVal Value As CMibVersionInf)
            myMIBVersionInf = Value
        End Set
    End Property

    Public Property OpenApiVersionInf() As COpenAPIVersionInf
        Get
            Return myOpenApiVersionInf
        End Get
        Set(ByVal Value As COpenAPIVersionInf)
            myOpenApiVersionInf = Value
        End Set
    End Property

    '**************************************************
    '　機能　　：オブジェクトコピー
    '**************************************************
    Public Function Copy() As CDeviceVersionInf
        ' The copy receives each part's Copy result, not this instance's references.
        Dim instance As New CDeviceVersionInf
        With instance
            .MIBVersionInf = MIBVersionInf.Copy
            .OpenApiVersionInf = OpenApiVersionInf.Copy
        End With
        Copy = instance
    End Function

    '**************************************************
    '　機能　　：オブジェクト内容比較
    ' 変数説明
    '   objInfo：比較対象オブジェクト
    '**************************************************
    Public Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        ' A MIB mismatch returns False without looking at the OpenAPI part; both must match for
        ' True.
        With objInfo
            If Me.MIBVersionInf.Equals(.MIBVersionInf) = False Then
                Return False
            ElseIf Me.OpenApiVersionInf.Equals(.OpenApiVersionInf) = False Then
                Return False
            End If
        End With
        Return True
    End Function

End Class
