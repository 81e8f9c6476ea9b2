' Holds an adapter's IP address and port number, both kept as strings, for XML serialization under
' the Parameter namespace. The constructor fills both fields with default values. Copy builds a
' new instance by assigning each property, and Equals compares the same two properties in the same
' order. A copy taken before editing therefore compares equal until either value changes.
Option Explicit On 

Namespace AdminSetting.Permanent.Parameter
    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSipFax

    #Region "Bindingプロパティ 対応"
    #Region "変数"
        ''' <summary>
        ''' AdapterIPAddress
        ''' </summary>
        Private myAdapterIPAddress As String
        ''' <summary>
        ''' AdapterPortNo
        ''' </summary>
        Private myAdapterPortNo As String
    #End Region

    #Region "定数"
        ''' <summary>Default値定数 AdapterIPAddress</summary>
        Public Const AdapterIPAddress_Default As String = "127.0.0.1"
        ''' <summary>Default値定数 AdapterPortNo</summary>
        Public Const AdapterPortNo_Default As String = "0"
    #End Region

    #Region "プロパティ"
        ''' <summary>AdapterIPAddress</summary>
        Public Property AdapterIPAddress() As String
            Get
                Return myAdapterIPAddress
            End Get
            Set(ByVal Value As String)
                myAdapterIPAddress = Value
            End Set
        End Property
        ''' <summary>AdapterPortNo</summary>
        Public Property AdapterPortNo() As String
            Get
                Return myAdapterPortNo
            End Get
            Set(ByVal Value As String)
                myAdapterPortNo = Value
            End Set
        End Property
    #End Region
    #End Region

    #Region "関数"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Both fields start non-Nothing, which Equals relies on because it calls String.Equals
            ' on this instance's own values.
            myAdapterIPAddress = AdapterIPAddress_Default
            myAdapterPortNo = "0"
        End Sub

        ''' <summary>
        ''' クラスCSipFaxのコピー関数
        ''' </summary>
        ''' <returns>クラスCSipFax</returns>
        ''' <remarks>引数は本クラス内で設定するためパラメータ化しない</remarks>
        Public Function Copy() As CSipFax
            ' Strings are immutable, so assigning them leaves the copy sharing no changeable state
            ' with this instance.
            Dim objInfo As New CSipFax

            With objInfo
                .AdapterIPAddress = Me.AdapterIPAddress
                .AdapterPortNo = Me.AdapterPortNo
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 等価比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のクラス</param>
        ''' <returns>True:等値 False:等値でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSipFax) As Boolean
            ' The comparison is ordinal and case-sensitive. objInfo must not be Nothing, because
            ' its members are read. A Nothing value on the other side simply makes String.Equals
            ' return False.
            With objInfo
                If Me.AdapterIPAddress.Equals(.AdapterIPAddress) = False Then
                    Return False
                End If

                If Me.AdapterPortNo.Equals(.AdapterPortNo) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    #End Region

    End Class
End Namespace
