Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Version

''' <summary>
''' The XML namespace set here is part of the serialized form, so changing it changes the XML this
''' type reads and writes.
''' </summary>
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device")> _
Public Class CDeviceVersionInf

#Region "Define"
    ''' <summary>
    ''' Both parts start as new instances. Copy and Equals call into them and throw if either is set
    ''' to Nothing.
    ''' </summary>
    Private myMIBVersionInf As New CMibVersionInf() 'MIB version info
    Private myOpenApiVersionInf As New COpenAPIVersionInf() 'OpenAPI version info

#End Region

#Region "Property"

    'MIB version info
    Public Property MIBVersionInf() As CMibVersionInf
        Get
            Return Me.myMIBVersionInf
        End Get
        Set(ByVal value As CMibVersionInf)
            Me.myMIBVersionInf = value
        End Set
    End Property

    'OpenAPI version info
    Public Property OpenApiVersionInf() As COpenAPIVersionInf
        Get
            Return Me.myOpenApiVersionInf
        End Get
        Set(ByVal value As COpenAPIVersionInf)
            Me.myOpenApiVersionInf = value
        End Set
    End Property

#End Region

#Region "Method"
    ''' <summary>
    ''' Each part is taken from its own Copy, never shared by reference.
    ''' </summary>
    Public Function Copy() As CDeviceVersionInf
        Dim objInfo As New CDeviceVersionInf()

        With objInfo
            'MIB version info
            .MIBVersionInf = Me.MIBVersionInf.Copy()
            'OpenAPI version info
            .OpenApiVersionInf = Me.OpenApiVersionInf.Copy()

        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Returns False at the first differing part. Object.Equals and GetHashCode are not overridden.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        With objInfo
            'MIB version info
            If Not Me.MIBVersionInf.Equals(.MIBVersionInf) Then
                Return False
            End If
            'OpenAPI version info
            If Not Me.OpenApiVersionInf.Equals(.OpenApiVersionInf) Then
                Return False
            End If

            Return True
        End With
    End Function

#End Region

End Class
