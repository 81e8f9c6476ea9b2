' Holds the version information of a device as two parts, MIB and OpenAPI, and both are created by
' the constructor. Copy builds a new instance from each part's Copy. Equals compares the two parts
' and returns False at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Version
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
'/ <attention>
'/ XMLシリアライズ可能であること。
'/ </attention>
''' <summary>機器バージョン情報格納クラス</summary>
''' <remarks>各種機器バージョン情報</remarks>
<XmlTypeAttribute(Namespace:="DataObjectV54.Device")> _
Public Class CDeviceVersionInf
    '''<summary>メンバ変数のまとめ</summary>
    Private myMIBVersionInf As CMibVersionInf
    ''' <summary>
    ''' The OpenAPI version part sits beside the MIB part, and both are copied and compared.
    ''' </summary>
    Private myOpenApiVersionInf As COpenAPIVersionInf

    '''<summary>MIBバーション情報</summary>
    Public Property MIBVersionInf() As CMibVersionInf
        Get
            Return myMIBVersionInf
        End Get
        Set(ByVal Value As CMibVersionInf)
            myMIBVersionInf = Value
        End Set
    End Property
    '''<summary>OpenAPIバーション情報</summary>
    Public Property OpenApiVersionInf() As COpenAPIVersionInf
        Get
            Return myOpenApiVersionInf
        End Get
        Set(ByVal Value As COpenAPIVersionInf)
            myOpenApiVersionInf = Value
        End Set
    End Property

    '''<summary>コンストラクタ</summary>
    Public Sub New()
        '初期化
        MIBVersionInf = New CMibVersionInf
        ' The constructor sets the parts through the property setters, which has the same effect
        ' as assigning the fields.
        OpenApiVersionInf = New COpenAPIVersionInf
    End Sub

    '''<summary>オブジェクトの複製</summary>
    '''<remarks>指定したオブジェクトを複製します。</remarks>
    '''<returns>複製されたオブジェクト</returns>
    Public Function Copy() As CDeviceVersionInf
        Dim copyInfo As CDeviceVersionInf
        copyInfo = New CDeviceVersionInf
        ' The constructor's default parts are replaced by copies of this object's parts.
        With copyInfo
            .MIBVersionInf = MIBVersionInf.Copy()
            .OpenApiVersionInf = OpenApiVersionInf.Copy()
        End With
        Return copyInfo
    End Function
    '''<summary>オブジェクトの比較</summary>
    '''<remarks>指定したオブジェクトを比較します。</remarks>
    '''<param name="objInfo">比較するオブジェクト</param>
    '''<returns>True:等しい False:等しくない</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        With objInfo
            ' An objInfo of Nothing throws here. The MIB part is compared first.
            If Not MIBVersionInf.Equals(.MIBVersionInf) Then Return False
            If Not OpenApiVersionInf.Equals(.OpenApiVersionInf) Then Return False
        End With

        Return True
    End Function

End Class
