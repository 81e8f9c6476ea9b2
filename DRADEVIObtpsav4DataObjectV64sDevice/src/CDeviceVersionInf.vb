''' <summary>
''' Pairs the MIB and OpenAPI version details under the DataObjectV64s.Device XML namespace.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV64s.Device")> _
Public Class CDeviceVersionInf

    ''' <summary>
    ''' Both members are created inline, so a new or deserialized instance has them ready for Copy
    ''' and Equals.
    ''' </summary>
    Private myMIBVersionInf As Version.CMibVersionInf = New Version.CMibVersionInf

    Private myOpenApiVersionInf As Version.COpenAPIVersionInf = New Version.COpenAPIVersionInf

    Public Property MIBVersionInf() As Version.CMibVersionInf
        Set(ByVal value As Version.CMibVersionInf)
            myMIBVersionInf = value
        End Set
        Get
            Return myMIBVersionInf
        End Get
    End Property

    ''' <summary>
    ''' OpenApiVersionInf can be replaced through this setter, while Copy and Equals expect it to be
    ''' non-null.
    ''' </summary>
    Public Property OpenApiVersionInf() As Version.COpenAPIVersionInf
        Set(ByVal value As Version.COpenAPIVersionInf)
            myOpenApiVersionInf = value
        End Set
        Get
            Return myOpenApiVersionInf
        End Get
    End Property

    ''' <summary>
    ''' Builds a fresh instance and replaces its default members with each member's Copy result.
    ''' </summary>
    Public Function Copy() As CDeviceVersionInf
        Dim cpyDeviceVersionInf As CDeviceVersionInf = New CDeviceVersionInf
        cpyDeviceVersionInf.MIBVersionInf = Me.MIBVersionInf.Copy
        cpyDeviceVersionInf.OpenApiVersionInf = Me.OpenApiVersionInf.Copy

        Copy = cpyDeviceVersionInf
    End Function
    ''' <summary>
    ''' objInfo must not be Nothing. The MIB versions are compared first, and a mismatch there skips
    ''' the OpenAPI comparison.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        With objInfo
            If Not Me.MIBVersionInf.Equals(.MIBVersionInf) Then
                Return False
            End If
            If Not Me.OpenApiVersionInf.Equals(.OpenApiVersionInf) Then
                Return False
            End If
        End With

        ' This point is reached only when both version records matched.
        Return True
    End Function


End Class
