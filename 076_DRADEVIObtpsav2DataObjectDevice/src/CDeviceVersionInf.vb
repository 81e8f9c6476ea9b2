' Holds two version-information parts of a device, a MIB version part and an OpenAPI version part,
' as one XML-serializable node. The constructor creates both parts. Copy builds a new holder from
' each part's Copy, and Equals compares the MIB part first and then the OpenAPI part. Both methods
' assume neither part has been set to Nothing.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.DataObject.Device.Version

''' <summary>
''' CDeviceVersionInf
''' </summary>
''' <remarks>機器の設定に関わるクラス</remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObject.Device")> _
Public Class CDeviceVersionInf
#Region "メンバー変数"
    ''' <summary>機器の固有情報データ</summary>
    ''' <remarks></remarks>
    Private myMIBVersionInf As CMibVersionInf
    ''' <summary>機器の固有情報データ</summary>
    ''' <remarks></remarks>
    Private myOpenApiVersionInf As COpenAPIVersionInf
#End Region

    ''' <summary>
    ''' Both parts are created up front so that Copy and Equals can call into them without a Nothing
    ''' check; XmlSerializer also needs this parameterless constructor.
    ''' </summary>
    Public Sub New()
        '機器の固有情報インスタンスの新規作成
        myMIBVersionInf = New CMibVersionInf
        ' The OpenAPI part is initialised like the MIB part, so a fresh object already holds both.
        myOpenApiVersionInf = New COpenAPIVersionInf
    End Sub

#Region "プロパティ"
    ''' <summary>機器プロファイルの機器固有情報に関する情報</summary>
    ''' <remarks></remarks>
    Public Property MIBVersionInf() As CMibVersionInf
        Get
            Return myMIBVersionInf
        End Get
        Set(ByVal value As CMibVersionInf)
            ' The setter stores the given reference unchanged, so Nothing is accepted and surfaces
            ' later as a failure in Copy or Equals.
            myMIBVersionInf = value
        End Set
    End Property
    ''' <summary>機器プロファイルの機器固有情報に関する情報</summary>
    ''' <remarks></remarks>
    Public Property OpenApiVersionInf() As COpenAPIVersionInf
        Get
            Return myOpenApiVersionInf
        End Get
        Set(ByVal value As COpenAPIVersionInf)
            myOpenApiVersionInf = value
        End Set
    End Property
#End Region

#Region "メソッド"
    ''' <summary>
    ''' 指定したクラスのデータを自クラスにコピーする
    ''' </summary>
    ''' <returns>CDeviceVersionInf</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceVersionInf
        Dim objNew As New CDeviceVersionInf

        ' The clone starts with two fresh parts from its constructor, which are then replaced by
        ' copies of this object's parts.
        With objNew
            '機器プロファイルの機器固有情報値コピー
            .MIBVersionInf = myMIBVersionInf.Copy
            ' The OpenAPI part is copied through its own Copy as well, so the clone shares neither
            ' part object with this one.
            .OpenApiVersionInf = myOpenApiVersionInf.Copy
        End With

        'CDeviceVersionInf のクローンを返す
        Return objNew
    End Function

    ''' <summary>
    ''' 指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す
    ''' </summary>
    ''' <returns>True=等しい/False=異なる</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        ' This overloads Object.Equals and applies only when the argument is typed
        ' CDeviceVersionInf.
        Dim objTarget As CDeviceVersionInf

        ' A Nothing argument raises NullReferenceException when its MIBVersionInf is read.
        objTarget = objInfo

        '機器プロファイルの機器固有情報が不一致の場合False
        If (Not Me.myMIBVersionInf.Equals(objTarget.MIBVersionInf)) Then
            Return False
        End If
        '機器プロファイルの機器固有情報が不一致の場合False
        If (Not Me.myOpenApiVersionInf.Equals(objTarget.OpenApiVersionInf)) Then
            ' The OpenAPI part is compared only if the MIB parts matched.
            Return False
        End If

        ' Both version parts matched.
        Return True
    End Function
#End Region
End Class
