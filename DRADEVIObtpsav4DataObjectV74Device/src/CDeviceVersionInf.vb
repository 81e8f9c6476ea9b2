' Holds a device's version data as two parts, a CMibVersionInf and a COpenAPIVersionInf, for XML
' serialization under DataObjectV74.Device. The constructor creates both parts. Copy and Equals
' each work part by part through the parts' own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Version

''' <summary>
''' 機能バージョン情報格納クラス
''' </summary>
<XmlType(Namespace:="DataObjectV74.Device")> _
Public Class CDeviceVersionInf

#Region "機能バージョン情報メンバー変数"
    'MIBバージョン情報
    Private myMIBVersionInf As CMibVersionInf

    'OpenApiバージョン情報
    Private myOpenApiVersionInf As COpenAPIVersionInf

#End Region

#Region "プロパティー"
    'MIBバージョン情報
    Public Property MIBVersionInf() As CMibVersionInf
        Get
            Return myMIBVersionInf
        End Get
        Set(ByVal Value As CMibVersionInf)
            myMIBVersionInf = Value
        End Set
    End Property
    'OpenApiバージョン情報
    Public Property OpenApiVersionInf() As COpenAPIVersionInf
        Get
            Return myOpenApiVersionInf
        End Get
        Set(ByVal Value As COpenAPIVersionInf)
            myOpenApiVersionInf = Value
        End Set
    End Property
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Both parts exist from construction, which Copy and Equals rely on when they call into them.
    ''' </summary>
    Public Sub New()
        myMIBVersionInf = New CMibVersionInf()
        myOpenApiVersionInf = New COpenAPIVersionInf()
    End Sub
#End Region

    ''' <summary>
    ''' メンバ変数を含めたインスタンスの複製を行う
    ''' </summary>
    Public Function Copy() As CDeviceVersionInf
        Dim objClone As CDeviceVersionInf

        objClone = New CDeviceVersionInf()
        objClone.MIBVersionInf = myMIBVersionInf.Copy
        objClone.OpenApiVersionInf = myOpenApiVersionInf.Copy

        Return objClone
    End Function

    ''' <summary>
    ''' Returns False as soon as MIBVersionInf differs, without comparing OpenApiVersionInf. objInfo
    ''' must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        Dim objFrom As CDeviceVersionInf

        objFrom = CType(objInfo, CDeviceVersionInf)
        'MIBバージョン情報比較
        If (Me.MIBVersionInf.Equals(objFrom.MIBVersionInf) = False) Then Return False
        'OpenAPIバージョン情報比較
        If (Me.OpenApiVersionInf.Equals(objFrom.OpenApiVersionInf) = False) Then Return False

        objFrom = Nothing
        Return True
    End Function
End Class
