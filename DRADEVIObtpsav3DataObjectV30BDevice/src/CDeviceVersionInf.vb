''' <summary>
''' Carries a device's MIB version data and Open API version data as one XML-serializable object
''' whose two members start as new instances. Copy clones both through their own Copy, and Equals
''' compares them in turn, returning False at the first mismatch.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV30B.Device")> _
Public Class CDeviceVersionInf

#Region "Property"
    ''' <summary>
    ''' get or set MIB-Version element
    ''' </summary>
    Private myMIBVersionInf As New Version.CMibVersionInf
    Public Property MIBVersionInf() As Version.CMibVersionInf
        Get
            Return myMIBVersionInf
        End Get
        Set(ByVal value As Version.CMibVersionInf)
            myMIBVersionInf = value
        End Set
    End Property

    ''' <summary>
    ''' get or set Open-apiVersion element
    ''' </summary>
    Private myOpenApiVersionInf As New Version.COpenAPIVersionInf
    Public Property OpenApiVersionInf() As Version.COpenAPIVersionInf
        Get
            Return myOpenApiVersionInf
        End Get
        Set(ByVal value As Version.COpenAPIVersionInf)
            myOpenApiVersionInf = value
        End Set
    End Property
#End Region

#Region "Methods"

    Public Function Copy() As CDeviceVersionInf
        ' Both members of the new instance are replaced by clones taken through the properties.
        Dim ret As CDeviceVersionInf = New CDeviceVersionInf
        With ret
            .MIBVersionInf = MIBVersionInf.Copy
            .OpenApiVersionInf = OpenApiVersionInf.Copy
        End With
        Return ret
    End Function

    '''------------------------------------------------------------------------------
    ''' <summary>
    '''     イコールメソッド.</summary>
    ''' <param name="objInfo">
    '''     比較対象の値オブジェクト</param>
    ''' <returns>
    '''     判定結果</returns>
    '''------------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean

        ' Only an alias of the argument; a Nothing argument throws NullReferenceException on the
        ' next line.
        Dim Obj As CDeviceVersionInf = objInfo

        If Not Me.MIBVersionInf.Equals(Obj.MIBVersionInf) Then
            Return False
        End If
        If Not Me.OpenApiVersionInf.Equals(Obj.OpenApiVersionInf) Then
            Return False
        End If

        ' Reached only when both version members compared equal.
        Return True
    End Function

#End Region

End Class
