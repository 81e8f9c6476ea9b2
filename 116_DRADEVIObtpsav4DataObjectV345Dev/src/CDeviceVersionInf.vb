' Holds a device's version information as two parts, the MIB version and the Open API version.
' Copy returns a new instance holding each part's own copy. Equals checks the MIB part first, then
' the Open API part, and returns False at the first that differs.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Version

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device")> _
Public Class CDeviceVersionInf

    ''' <summary>
    ''' Both parts start as new instances, so a fresh object can be copied and compared at once.
    ''' </summary>
    Private myMIBVersionInf As New CMibVersionInf
    Public Property MIBVersionInf() As CMibVersionInf
        Get
            Return myMIBVersionInf
        End Get
        Set(ByVal Value As CMibVersionInf)
            myMIBVersionInf = Value
        End Set
    End Property

    Private myOpenApiVersionInf As New COpenAPIVersionInf
    Public Property OpenApiVersionInf() As COpenAPIVersionInf
        Get
            Return myOpenApiVersionInf
        End Get
        Set(ByVal Value As COpenAPIVersionInf)
            myOpenApiVersionInf = Value
        End Set
    End Property

    ''' <summary>
    ''' ディープコピー
    ''' </summary>
    ''' <returns>ディープコピーされたオブジェクト</returns>
    Public Function Copy() As CDeviceVersionInf
        Dim retObj As New CDeviceVersionInf
        With retObj
            .MIBVersionInf = Me.MIBVersionInf.Copy()
            .OpenApiVersionInf = Me.OpenApiVersionInf.Copy()
        End With
        Return retObj
    End Function

    ''' <summary>
    ''' プロパティの比較
    ''' </summary>
    ''' <returns>True 一致した場合 False 一致しなかった場合</returns>
    Public Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        ' objInfo must not be Nothing, since each part is read from it directly.
        With objInfo
            If (Me.MIBVersionInf.Equals(objInfo.MIBVersionInf) = False) Then Return False
            If (Me.OpenApiVersionInf.Equals(objInfo.OpenApiVersionInf) = False) Then Return False
        End With

        Return True
    End Function

End Class
