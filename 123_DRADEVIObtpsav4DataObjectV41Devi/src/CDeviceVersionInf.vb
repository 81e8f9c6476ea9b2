' Holds two version records for a device, a CMibVersionInf and a COpenAPIVersionInf, as an
' XML-serializable pair. Copy and Equals handle the two in the same order and defer to each
' record's own Copy and Equals.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Version

<XmlType(Namespace:="DataObjectV41.Device")> _
Public Class CDeviceVersionInf

#Region "Attribute"

    ''' <summary>
    ''' システムファームVersionData
    ''' </summary>
    Private myMIBVersionInf As New CMibVersionInf

    ''' <summary>
    ''' OpenApiVersion
    ''' </summary>
    Private myOpenApiVersionInf As New COpenAPIVersionInf

#End Region

#Region "Properties"

    ''' <summary>
    ''' システムファームVersionData
    ''' </summary>
    Public Property MIBVersionInf() As CMibVersionInf
        Get
            Return myMIBVersionInf
        End Get
        Set(ByVal Value As CMibVersionInf)
            myMIBVersionInf = Value
        End Set
    End Property

    ''' <summary>
    ''' OpenApiVersion
    ''' </summary>
    Public Property OpenApiVersionInf() As COpenAPIVersionInf
        Get
            Return myOpenApiVersionInf
        End Get
        Set(ByVal Value As COpenAPIVersionInf)
            myOpenApiVersionInf = Value
        End Set
    End Property

#End Region

#Region "Constractor"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "Copy"
    ''' <summary>
    ''' Copy Function
    ''' </summary>
    Public Function Copy() As CDeviceVersionInf
        ' The new instance's two children are the results of each child's Copy; a child set to
        ' Nothing makes this throw.
        Dim objCDVI As New CDeviceVersionInf
        With objCDVI
            .MIBVersionInf = Me.MIBVersionInf.Copy
            .OpenApiVersionInf = Me.OpenApiVersionInf.Copy
        End With
        Copy = objCDVI
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Equals Function
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    Public Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        ' objInfo must not be Nothing. MIBVersionInf is checked first, and a mismatch there
        ' returns False without comparing OpenApiVersionInf.
        With objInfo
            If Me.MIBVersionInf.Equals(.MIBVersionInf) = False Then
                Equals = False
                Exit Function
            End If
            If Me.OpenApiVersionInf.Equals(.OpenApiVersionInf) = False Then
                Equals = False
                Exit Function
            End If
        End With
        ' Reached only when both version records matched.
        Equals = True
    End Function
#End Region

End Class
