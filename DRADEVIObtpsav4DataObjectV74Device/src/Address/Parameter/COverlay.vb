' An XML-serializable placeholder with no data fields. Copying it gives a fresh empty instance,
' and comparing it reports a match for any argument.
Option Explicit On
Option Strict On

Namespace Address.Parameter
    ''' <summary>
    ''' オーバーレイ情報クラス
    ''' </summary>
    ''' <remarks>
    ''' inf_Overlay に対応
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class COverlay

#Region "Constructor"

        Public Sub New()
        End Sub

#End Region

#Region "Method"

        '''<summary>
        '''クラス内容コピー
        '''</summary>
        '''<returns>コピーされたインスタンス</returns>
        Public Function Copy() As COverlay
            ' Copy returns a new instance on every call; there are no fields to carry over.
            Dim objInf As New COverlay
            With objInf
            End With
            Return objInf
        End Function

        '''<summary>
        '''クラス内容比較
        '''</summary>
        '''<param name="objInfo">比較対象のクラス</param>
        '''<returns>判定結果(True:一致、False:不一致)</returns>
        Public Overloads Function Equals(ByVal objInfo As COverlay) As Boolean
            With objInfo
            End With
            ' Returns True for every argument, Nothing included, because the With block reads no
            ' member of objInfo.
            Return True
        End Function


#End Region

    End Class
End Namespace
