Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
''' <summary>
''' ネットワーク - IEEE1394
''' </summary>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.InterfaceSetting")> _
Public Class CIEEE1394

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' 自身のオブジェクトから新しいインスタンスを生成します
    ''' </summary>
    Public Function Copy() As CIEEE1394

        ' インスタンスの生成
        Dim instance As New CIEEE1394

        ' The class has no fields, so the copy is just a new empty instance.
        With instance
        End With

        ' インスタンスを返します
        Return instance

    End Function


    ''' <summary>
    ''' 自インスタンスと比較対象インスタンスの内容が同一かどうか確認する
    ''' (インスタンス内の各値の一致を比較する)
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True:一致する、False:一致しない</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Equals(ByVal objInfo As CIEEE1394) As Boolean
        Dim instance As CIEEE1394 = objInfo

        instance = Nothing
        ' With nothing to compare, every call returns True, even when objInfo is Nothing.
        Return True
    End Function
End Class
End Namespace
