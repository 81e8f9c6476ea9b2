' Wraps a single CPfsInfoList, mapped to XML under the given namespace, and hands Copy and Equals
' on to that list.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CCorrespondencePartAddress

        ''' <summary>PfsInfoList</summary>
        Private myPfsInfoList As New CPfsInfoList
        ''' <summary>PfsInfoList</summary>
        Public Property PfsInfoList() As CPfsInfoList
            Get
                Return myPfsInfoList
            End Get
            Set(ByVal Value As CPfsInfoList)
                myPfsInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            'Do Nothing
        End Sub

        ''' <summary>
        ''' クローンの作成
        ''' </summary>
        ''' <returns>コピーしたクラス</returns>
        Public Function Copy() As CCorrespondencePartAddress
            Dim odData As New CCorrespondencePartAddress
            With odData
                .PfsInfoList = Me.PfsInfoList.Copy
            End With
            Return odData
        End Function

        ''' <summary>
        ''' 同値比較
        ''' </summary>
        ''' <param name="objInfo">取得データオブジェクト</param>
        ''' <returns>True=一致,False=不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CCorrespondencePartAddress) As Boolean
            ' objInfo must not be Nothing. The result is whatever CPfsInfoList.Equals returns for
            ' the two lists.
            With objInfo
                If Not Me.PfsInfoList.Equals(.PfsInfoList) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
