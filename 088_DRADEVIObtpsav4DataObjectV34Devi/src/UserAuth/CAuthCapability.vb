' Holds a single capability value, MaxEntry, stored as a string with a default of "0", and adds a
' copy method and a value comparison. The XmlType attribute gives the class its own XML namespace
' when serialized.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Constraints

Namespace UserAuth
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.UserAuth")> Public Class CAuthCapability
#Region "メンバー定数"
#End Region

#Region "メンバー変数"
    ''' <summary>
    ''' Kept as a string, not a number, so Equals compares text: "0" and "00" count as different.
    ''' </summary>
    Private myMaxEntry As String = "0"
#End Region

#Region "プロパティ"
    ''' <summary>マルチユーザー認証情報最大軽減有無条件</summary>
    ''' <value>マルチユーザー認証情報最大軽減有無条件</value>
    ''' <returns>マルチユーザー認証情報最大軽減有無条件</returns>
    ''' <remarks>マルチユーザー認証情報最大軽減有無条件</remarks>
    Public Property MaxEntry() As String
        Get
            Return Me.myMaxEntry
        End Get
        Set(ByVal value As String)
            Me.myMaxEntry = value
        End Set
    End Property
#End Region

#Region "コンストラクタ・デストラクタ"
#End Region

#Region "メソッド"
    ''' <summary>ディープコピー</summary>
    ''' <returns>CAuthCapability</returns>
    ''' <remarks>インスタンスをコピーする</remarks>
    Public Function Copy() As CAuthCapability
        ' A string is immutable, so copying the one field is enough to give a fully independent
        ' instance.
        Dim dstCls As CAuthCapability = New CAuthCapability
        With dstCls
            .MaxEntry = Me.MaxEntry
        End With
        Return dstCls
    End Function

    ''' <summary>対象と等しいかを返す</summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>対象の値と等しい場合は true、それ以外は false</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthCapability) As Boolean
        ' objInfo must not be Nothing, and MaxEntry on this instance must not be Nothing, or the
        ' comparison throws NullReferenceException.
        With objInfo
            If Not (Me.MaxEntry.Equals(.MaxEntry)) Then Return False

        End With
        Return True
    End Function
#End Region

End Class
End Namespace
