' Holds a device's MIB and OpenAPI version information as two nested objects, serialized under the
' DataObjectV51.Device namespace. Copy builds a new object from each child's own Copy. Equals
' returns True only when both children report equal, checking MIBVersionInf first.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Version

<XmlType([Namespace]:="DataObjectV51.Device")> _
Public Class CDeviceVersionInf

#Region "   Memeber Definition    "

    'MIBバージョン情報
    Private myMIBVersionInf As CMibVersionInf = _
        New CMibVersionInf()
    'OpenAPIバージョン情報
    Private myOpenApiVersionInf As COpenAPIVersionInf = _
        New COpenAPIVersionInf()

#End Region

#Region "   Property Definition   "

    'MIBバージョン情報
    Public Property MIBVersionInf() As CMibVersionInf
        Set(ByVal Value As CMibVersionInf)
            myMIBVersionInf = Value
        End Set
        Get
            Return (myMIBVersionInf)
        End Get
    End Property

    'OpenAPIバージョン情報
    Public Property OpenApiVersionInf() As COpenAPIVersionInf
        Set(ByVal Value As COpenAPIVersionInf)
            myOpenApiVersionInf = Value
        End Set
        Get
            Return (myOpenApiVersionInf)
        End Get
    End Property

#End Region

#Region "    Methods   "

    ''' <summary>
    ''' Both properties must be non-Nothing, since each is copied by calling its Copy.
    ''' </summary>
    Public Function Copy() As CDeviceVersionInf
        Dim newClass As New CDeviceVersionInf()

        With newClass
            .MIBVersionInf = Me.MIBVersionInf.Copy()
            .OpenApiVersionInf = Me.OpenApiVersionInf.Copy()
        End With
        Return (newClass)
    End Function

    ''' <summary>
    ''' A difference in MIBVersionInf returns False without comparing OpenApiVersionInf. objInfo
    ''' must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        With objInfo
            If (Me.MIBVersionInf.Equals(.MIBVersionInf) = False) Then
                Return (False)
            End If
            If (Me.OpenApiVersionInf.Equals(.OpenApiVersionInf) = False) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function

#End Region

End Class
