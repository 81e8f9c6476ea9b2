' Stands for an interface setting that has no fields, so Copy returns a new empty instance and
' Equals reports equality for any argument.
Namespace AdminSetting.InterfaceSetting

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminSetting.InterfaceSetting")> _
    Public Class CIEEE1394

        Public Sub New()
            'デフォルト値を設定(なし)
        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複製インスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIEEE1394
            'あたらしいインスタンスの生成
            Dim objNew As New CIEEE1394

            ' There is nothing to copy, so the With block is empty and the new instance is the
            ' whole result.
            With objNew

            End With

            'インスタンスを返す
            Return objNew
        End Function

        ''' <summary>
        ''' 等価性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等価性</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIEEE1394) As Boolean
            '等価性チェックの操作

            With objInfo

            End With

            ' With no members to compare, the method returns True whatever objInfo holds.
            Return True

        End Function

    End Class
End Namespace
