Option Explicit On
Option Strict On
''' <summary>
''' PageEditInfo クラス
''' </summary>
''' <remarks>
''' </remarks>
Namespace Address.Parameter
''' <summary>
''' Holds no settings. Copy yields an empty instance and any two instances compare equal.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV41.Device.Address.Parameter")> _
Public Class CPageEditInfo


    ''' <summary>
    ''' コンストラクタ　初期化
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>オブジェクト</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Copy() As CPageEditInfo
        Dim obj As New CPageEditInfo
        With obj
        End With
        Copy = obj
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>一致ならTrue</returns>
    ''' <remarks>
    ''' </remarks>
    Public Overloads Function Equals(ByVal objInfo As CPageEditInfo) As Boolean
        ' Returns True for every argument, Nothing included, since no member is read.
        With objInfo
        End With
        Return True
    End Function
End Class
End Namespace
