Imports System.Xml

Namespace AdminSetting.InterfaceSetting

    ''' <summary>
    ''' IEEE1394クラス
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.InterfaceSetting")> _
Public Class CIEEE1394
        ''' <summary>
        ''' Ctor
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピーコンストラクタ
        ''' </summary>
        ''' <returns>コピー元と同じ内容のインスタンス</returns>
        Public Function Copy() As CIEEE1394
            'インスタンス生成
            Dim objCopy As New CIEEE1394()

            'プロパティコピー
            With objCopy
            End With

            ' The class holds no settings, so Copy just returns a new empty instance.
            Return objCopy
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト（自分自身を除く）</param>
        ''' <returns>True or False</returns>
        Public Function Equals(ByVal objInfo As CIEEE1394) As Boolean
            With objInfo
            End With
            ' With no fields to compare, Equals always returns True.
            Return True
        End Function
    End Class

End Namespace
