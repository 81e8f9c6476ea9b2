Imports System.Xml.Serialization
Namespace Address.Parameter
    ''' <summary>
    ''' TintBlockWatermark
    ''' </summary>
    <XmlType(TypeName:="TintBlockWatermark")> _
    Public Class CTintBlockWatermark

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        Public Function Copy() As CTintBlockWatermark
            ' This class has no fields, so a new instance is already a full copy.
            Dim objCopy As New CTintBlockWatermark

            With objCopy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTintBlockWatermark) As Boolean
            With objInfo
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
