' Pairs the device's MIB version information with its OpenAPI version information, and offers Copy
' and Equals that delegate to the two parts in turn.
Imports System
''' <summary>
''' Version information.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device")> _
Public Class CDeviceVersionInf
    Private myMIBVersionInf As Version.CMibVersionInf = New Version.CMibVersionInf
    Private myOpenApiVersionInf As Version.COpenAPIVersionInf = New Version.COpenAPIVersionInf

    Public Property MIBVersionInf() As Version.CMibVersionInf
        Get
            Return myMIBVersionInf
        End Get
        Set(ByVal Value As Version.CMibVersionInf)
            myMIBVersionInf = Value
        End Set
    End Property

    Public Property OpenApiVersionInf() As Version.COpenAPIVersionInf
        Get
            Return myOpenApiVersionInf
        End Get
        Set(ByVal Value As Version.COpenAPIVersionInf)
            myOpenApiVersionInf = Value
        End Set
    End Property

    ''' <summary>
    ''' The clone holds each part's own Copy rather than this object's part references; both parts
    ''' must be non-Nothing.
    ''' </summary>
    Public Function Copy() As CDeviceVersionInf
        Dim retVal As New CDeviceVersionInf
        With retVal
            .MIBVersionInf = MIBVersionInf.Copy
            .OpenApiVersionInf = OpenApiVersionInf.Copy
        End With
        Return retVal
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing. The result is False as soon as the MIB part differs; otherwise
    ''' the OpenAPI part decides.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        With objInfo
            If MIBVersionInf.Equals(.MIBVersionInf) = False Then Return False
            If OpenApiVersionInf.Equals(.OpenApiVersionInf) = False Then Return False
        End With
        Return True
    End Function

End Class
