' Wraps one list of FTP server profile entries. The constructor creates the list. Copy replaces
' that list in the new instance with a clone from the list's own Copy, and Equals defers to the
' list's Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType("CorrespondencePartAddress")> _
    Public Class CCorrespondencePartAddress

        ''' <summary>
        ''' FTPサーバープロファイル情報
        ''' </summary>
        Public Property PfsInfoList() As CPfsInfoList
            Set(ByVal Value As CPfsInfoList)
                myPfsInfoList = Value
            End Set
            Get
                Return myPfsInfoList
            End Get
        End Property
        Private myPfsInfoList As CPfsInfoList

        Public Sub New()
            ' Built here so Copy and Equals can call into the list on a new instance.
            myPfsInfoList = New CPfsInfoList
        End Sub

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCorrespondencePartAddress
            Dim objNew As CCorrespondencePartAddress = New CCorrespondencePartAddress
            With objNew
                ' The clone replaces the empty list the new instance's constructor created.
                .PfsInfoList = Me.PfsInfoList.Copy()
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCorrespondencePartAddress) As Boolean
            ' objInfo must not be Nothing, since its list is read first.
            With objInfo
                If Me.PfsInfoList.Equals(.PfsInfoList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
