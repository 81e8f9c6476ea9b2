' Field-less data class; its XmlType attribute sets only an XML namespace, so the element keeps
' the class name. Copy yields a new empty instance, and Equals always returns True.
Option Explicit On
Option Strict On

Namespace Address.Parameter
    ''' <summary>
    ''' ページ編集情報クラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.Address.Parameter")> _
    Public Class CPageEditInfo

#Region "Constructor"

        Public Sub New()
        End Sub

#End Region

#Region "Method"

        '''<summary>
        '''クラス内容コピー
        '''</summary>
        '''<returns>コピーされたインスタンス</returns>
        Public Function Copy() As CPageEditInfo
            ' No state exists, so a fresh instance is an exact copy.
            Dim objInf As New CPageEditInfo
            With objInf
            End With
            Return objInf
        End Function

        '''<summary>
        '''クラス内容比較
        '''</summary>
        '''<param name="objInfo">比較対象のクラス</param>
        '''<returns>判定結果(True:一致、False:不一致)</returns>
        Public Overloads Function Equals(ByVal objInfo As CPageEditInfo) As Boolean
            ' Nothing is compared, so every call returns True; objInfo's members are never read.
            With objInfo
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
