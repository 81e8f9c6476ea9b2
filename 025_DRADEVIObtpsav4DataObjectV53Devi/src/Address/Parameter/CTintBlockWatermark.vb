Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' CTintBlockWatermark
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("TintBlockWatermark")> _
    Public Class CTintBlockWatermark

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成する。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTintBlockWatermark
            'copy
            Dim myData As New CTintBlockWatermark

            ' The class has no data members, so a copy is only a fresh instance.
            With myData

            End With

            Return myData

        End Function

        ''' <summary>
        ''' 比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト/param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTintBlockWatermark) As Boolean

            ' With no fields to compare, this returns True for any argument, because the With
            ' block never reads anything from objInfo.
            With objInfo

            End With

            Return True

        End Function

    End Class

End Namespace
