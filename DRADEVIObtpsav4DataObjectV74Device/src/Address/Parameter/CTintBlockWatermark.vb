Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' 網掛け/地紙クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="TintBlockWatermark")> _
    Public Class CTintBlockWatermark

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTintBlockWatermark

            Dim objInfo As New CTintBlockWatermark

            With objInfo

            End With

            ' This class holds no fields, so the copy is just a fresh instance.
            Return objInfo

        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTintBlockWatermark) As Boolean

            ' With no fields to compare, this always returns True, even when objInfo is Nothing,
            ' since the empty With block never dereferences it.
            With objInfo

            End With

            ' === 戻り値の設定 ===
            Return True

        End Function

    End Class

End Namespace
