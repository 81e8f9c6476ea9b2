' Wraps a single CIpsecErrorList so that it serializes as an element of its own. The constructor
' creates the list, and Copy and Equals both delegate to that list's own methods.
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Error要素パラメータクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> Public Class CIpsecError

#Region "メンバ変数"

        Private myIpsecErrorList As CIpsecErrorList

#End Region 'メンバ変数

#Region "定数"
#End Region '定数

#Region "プロパティ"

        Public Property IpsecErrorList() As CIpsecErrorList
            Get
                Return myIpsecErrorList
            End Get
            Set(ByVal Value As CIpsecErrorList)
                myIpsecErrorList = Value
            End Set
        End Property

#End Region 'プロパティ

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Created here so that Copy and Equals can call into the list without a null check.
            myIpsecErrorList = New CIpsecErrorList()
        End Sub

#End Region 'コンストラクタ

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CIpsecError

            Dim objInfo As New CIpsecError()
            With objInfo
                ' Duplicated through CIpsecErrorList.Copy instead of sharing the reference.
                .IpsecErrorList = Me.IpsecErrorList.Copy
            End With

            Return objInfo

        End Function 'Copy

        ''' <summary>
        ''' 引数のオブジェクトとすべてのパラメータが一致しているか判定
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致した場合：True，不一致の場合：False</returns>
        Public Function Equals(ByVal objInfo As CIpsecError) As Boolean
            ' objInfo must not be Nothing; the result is whatever the list's Equals reports.
            With objInfo
                If Not IpsecErrorList.Equals(.IpsecErrorList) Then Return False
            End With
            Return True
        End Function 'Equals

#End Region 'メソッド

    End Class 'CIpsecError

End Namespace
