' Bundles two version records for a device, an MIB one and an OpenAPI one, into one
' XML-serializable object. Both fields start as fresh instances, so Copy and Equals can call into
' them straight away. Copy builds a new holder from each part's own Copy. Equals asks each part in
' turn and stops at the first mismatch.
Imports System.Xml.Serialization

<XmlType(Namespace:="DataObjectV515s.Device")> _
Public Class CDeviceVersionInf
    Private myMIBVersionInf As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Version.CMibVersionInf              ' Version 
    Private myOpenApiVersionInf As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Version.COpenAPIVersionInf        ' Version - OpenAPI

    Public Property MIBVersionInf() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Version.CMibVersionInf
        Get
            Return myMIBVersionInf
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Version.CMibVersionInf)
            myMIBVersionInf = Value
        End Set
    End Property

    Public Property OpenApiVersionInf() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Version.COpenAPIVersionInf
        Get
            Return myOpenApiVersionInf
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Version.COpenAPIVersionInf)
            myOpenApiVersionInf = Value
        End Set
    End Property

    Public Sub New()

    End Sub

    Public Function Copy() As CDeviceVersionInf
        Dim setData As New CDeviceVersionInf
        With setData
            .MIBVersionInf = MIBVersionInf.Copy
            .OpenApiVersionInf = OpenApiVersionInf.Copy
        End With
        Return setData

    End Function

    ''' <summary>
    ''' objInfo and both of its properties must be set, because the With block and the part Equals
    ''' calls dereference them without a check.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        With objInfo
            If MIBVersionInf.Equals(.MIBVersionInf) = False Then Return False
            If OpenApiVersionInf.Equals(.OpenApiVersionInf) = False Then Return False
        End With
        Return True

    End Function
End Class
