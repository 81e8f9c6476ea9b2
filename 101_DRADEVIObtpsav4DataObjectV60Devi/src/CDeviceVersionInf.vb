' Holds two pieces of version information, MIB and OpenAPI, each as a default-created part behind
' a read/write property that XmlSerializer writes under the DataObjectV60.Device namespace. Copy
' rebuilds the object from each part's Copy, and Equals compares MIB first and OpenAPI second,
' stopping at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Version

''' <summary>
''' 機器管理バージョン情報データ保持クラス
''' </summary>
''' <history>
''' </history>
<XmlType(Namespace:="DataObjectV60.Device")> _
Public Class CDeviceVersionInf

#Region " Fields "

    ''' <summary>
    ''' Created with a default instance so that Copy and Equals always have a MIB part to call into
    ''' on a new object.
    ''' </summary>
    Private myMIBVersionInf As New CMibVersionInf

    ''' <summary>
    ''' Same as the MIB part; the setter below can replace it with no check.
    ''' </summary>
    Private myOpenApiVersionInf As New COpenAPIVersionInf

#End Region

#Region " Properties "

    ''' <summary>
    ''' MIBバージョン情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MIBVersionInf() As CMibVersionInf
        Get
            Return Me.myMIBVersionInf
        End Get
        Set(ByVal Value As CMibVersionInf)
            Me.myMIBVersionInf = Value
        End Set
    End Property

    ''' <summary>
    ''' OpenAPIバージョン情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OpenApiVersionInf() As COpenAPIVersionInf
        Get
            Return Me.myOpenApiVersionInf
        End Get
        Set(ByVal Value As COpenAPIVersionInf)
            Me.myOpenApiVersionInf = Value
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' インスタンス複製処理
    ''' </summary>
    ''' <returns>複製されたインスタンスを返す</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceVersionInf
        ' Both default parts are overwritten with copies of this object's parts, MIB first.
        Dim cloneData As New CDeviceVersionInf

        With cloneData
            '----------------------------------------------------------------------
            ' MIBバージョン情報 Setting
            '----------------------------------------------------------------------
            .MIBVersionInf = Me.MIBVersionInf.Copy
            '----------------------------------------------------------------------
            '  OpenAPIバージョン情報 Setting
            '----------------------------------------------------------------------
            .OpenApiVersionInf = Me.OpenApiVersionInf.Copy
        End With
        Return cloneData
    End Function

    ''' <summary>
    ''' インスタンス比較処理
    ''' </summary>
    ''' <param name="objInfo">比較インスタンス</param>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        ' objInfo is not checked for Nothing, so a Nothing argument raises NullReferenceException.
        ' A MIB mismatch returns False without comparing the OpenAPI part.
        With objInfo
            '----------------------------------------------------------------------
            ' MIBバージョン情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.MIBVersionInf.Equals(.MIBVersionInf)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            '  OpenAPIバージョン情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.OpenApiVersionInf.Equals(.OpenApiVersionInf)) Then
                Return False
            End If
        End With
        ' Reached only when both parts reported equal.
        Return True
    End Function
#End Region
End Class
