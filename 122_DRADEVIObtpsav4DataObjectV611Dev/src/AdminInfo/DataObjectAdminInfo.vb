Imports System

'*****************************************************************************
' DataObjectAdminInfoクラス
'
Namespace AdminInfo
#Region "DataObjectAdminInfoオブジェクト"
    ''' <summary>IEEE802.1x 状態情報</summary>
    <System.Xml.Serialization.XmlType("Ieee8021xStatus")> _
    Public Class CIeee8021xStatus
        ''' <summary>
        ''' ConnectStatus_Error and AuthenticateStatus_Error share the text "Error", so the property
        ''' that holds it, not the value, tells which state it describes.
        ''' </summary>
        Public Const ConnectStatus_Connected As String = "Connected"        '接続
        Public Const ConnectStatus_Adhoc As String = "Adhoc"                '未使用(アドホック)
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"      '未使用(アドホック)
        Public Const ConnectStatus_NotConnected As String = "NotConnected"  '未使用(非接続状態)
        Public Const ConnectStatus_DisConnected As String = "DisConnected"  '未使用(切断)
        Public Const ConnectStatus_Error As String = "Error"                '未使用(エラー)
        ''' <summary>
        ''' Values compare ordinally in Equals, so a status equals a constant only when spelling and
        ''' case match exactly, "Authenticateing" included.
        ''' </summary>
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"   '認証完了
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"   '認証中
        Public Const AuthenticateStatus_Waiting As String = "Waiting"              '待機中
        Public Const AuthenticateStatus_Disabled As String = "Disabled"         '無効
        Public Const AuthenticateStatus_Error As String = "Error"               'エラー

        ''' <summary>
        ''' Both start as empty strings, which match none of the constants, so a new object reports
        ''' neither a connection nor an authentication state.
        ''' </summary>
        Private myConnectStatus As String = ""          '接続状況
        Private myAuthenticateStatus As String = ""     '認証状況

        ''' <summary>接続状況</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返します</returns>
        Public Property ConnectStatus() As String
            Get
                Return myConnectStatus
            End Get
            Set(ByVal Value As String)
                ' Any string is stored, including ones that match no constant.
                myConnectStatus = Value
            End Set
        End Property

        ''' <summary>認証状況</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返します</returns>
        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal Value As String)
                myAuthenticateStatus = Value
            End Set
        End Property

        '*****************************************************************************
        ' クラス         : CIeee8021xStatus
        ' 機能           : コンストラクタ
        ' 返り値         : なし
        ' 機能説明       : 新しいCIeee8021xStatusオブジェクトの初期化を行う
        ' 備考           : なし
        '*****************************************************************************
        Public Sub New()

        End Sub

        '*****************************************************************************
        ' クラス         : CIeee8021xStatus
        ' 関数名         : Copy
        ' 機能           : 内容を別オブジェクトにコピー
        ' 返り値         : CIeee8021xStatusオブジェクト
        ' 機能説明       : 内容を別オブジェクトにコピーします。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Copy() As CIeee8021xStatus
            ' Inside the With block a leading dot targets cInfo, while the unqualified
            ' ConnectStatus on the right reads this object, so each line copies from Me into the
            ' new instance.
            Dim cInfo As New CIeee8021xStatus
            With cInfo
                .ConnectStatus = ConnectStatus
                .AuthenticateStatus = AuthenticateStatus
            End With
            Return cInfo
        End Function

        '*****************************************************************************
        ' クラス         : CIeee8021xStatus
        ' 関数名         : Equals
        ' 機能           : 値の比較
        ' 返り値         : True（同じ）, False（異なる）
        ' 機能説明       : clsに指定された情報と一致するかを返します。
        ' 備考           : なし
        '*****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            ' objInfo must not be Nothing; both states are compared ordinally, connection first,
            ' and the first difference returns False.
            With objInfo
                If Me.ConnectStatus.Equals(.ConnectStatus) = False Then Return False
                If Me.AuthenticateStatus.Equals(.AuthenticateStatus) = False Then Return False
            End With
            ' Reached only when both states matched exactly.
            Return True
        End Function
        
    End Class


    ''' <summary>ExternalCertificateInfoオブジェクトリストクラス</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList
        Inherits System.Collections.CollectionBase

        '*****************************************************************************
        ' クラス         : CExternalCertificateInfoList
        ' 機能           : コンストラクタ
        ' 返り値         : なし
        ' 機能説明       : 新しいCExternalCertificateInfoListオブジェクトの初期化を行う
        ' 備考           : なし
        '*****************************************************************************
        Public Sub New()
            'なし
        End Sub

        '*****************************************************************************
        ' クラス         : CExternalCertificateInfoList
        ' 機能           : 値の取得、書き込み
        ' 返り値         : CExternalCertificateInfoオブジェクト
        ' 機能説明       : 指定されたインデックスの要素を取得、設定する
        ' 備考           : なし
        '*****************************************************************************
        Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
            Get
                ' The Object from List becomes the element type by implicit conversion rather than
                ' CType; a stored object of another type raises InvalidCastException at this
                ' point. An index outside 0 to Count - 1 throws.
                Return List.Item(index)
            End Get
            Set(ByVal Value As ExternalCertificateInfo.CExternalCertificateInfo)
                ' Set through List, so CollectionBase validation rejects Nothing.
                List.Item(index) = Value
            End Set
        End Property

        '*****************************************************************************
        ' クラス         : CExternalCertificateInfoList
        ' 機能           : オブジェクトを追加する
        ' 返り値         : 追加した位置のインデックス
        ' 機能説明       : CExternalCertificateInfoオブジェクトを追加する
        ' 備考           : なし
        '*****************************************************************************
        Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            ' Appends and returns the new element's index, which equals the previous Count.
            Return (List.Add(value))
        End Function

        '*****************************************************************************
        ' クラス         : CExternalCertificateInfoList
        ' 機能           : オブジェクトのインデックスを返す
        ' 返り値         : インデックス
        ' 機能説明       : CExternalCertificateInfoオブジェクトのインデックスを返す
        ' 備考           : なし
        '*****************************************************************************
        Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            ' Searches by Equals(Object) on the stored entries and returns -1 when none matches.
            Return (List.IndexOf(value))
        End Function

        '*****************************************************************************
        ' クラス         : CExternalCertificateInfoList
        ' 機能           : オブジェクトを挿入する
        ' 返り値         : なし
        ' 機能説明       : CExternalCertificateInfoオブジェクトを挿入する
        ' 備考           : なし
        '*****************************************************************************
        Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            ' index may be 0 to Count; entries from index onward shift up by one.
            List.Insert(index, value)
        End Sub

        '*****************************************************************************
        ' クラス         : CExternalCertificateInfoList
        ' 機能           : オブジェクトを削除する
        ' 返り値         : なし
        ' 機能説明       : CExternalCertificateInfoオブジェクトを削除する
        ' 備考           : なし
        '*****************************************************************************
        Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            ' An absent value raises ArgumentException from CollectionBase.
            List.Remove(value)
        End Sub

        '*****************************************************************************
        ' クラス         : CExternalCertificateInfoList
        ' 機能           : オブジェクトがリスト中にあるかを検査する
        ' 返り値         : リストにあればTrue
        ' 機能説明       : CExternalCertificateInfoオブジェクトがリスト中にあるかを検査する
        ' 備考           : なし
        '*****************************************************************************
        Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            ' True exactly when IndexOf would find the value, using the same Equals(Object) test.
            Return List.Contains(value)
        End Function

        '*****************************************************************************
        ' クラス         : CExternalCertificateInfoList
        ' 関数名         : Copy
        ' 機能           : 内容を別オブジェクトにコピー
        ' 返り値         : CExternalCertificateInfoListオブジェクト
        ' 機能説明       : 内容を別オブジェクトにコピーします。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Copy() As CExternalCertificateInfoList
            ' Deep copy: each entry's own Copy is added in the original order. No entry can be
            ' Nothing, because every write path rejects it.
            Dim cInfoList As New CExternalCertificateInfoList
            For intIndex As Integer = 0 To Me.Count - 1
                cInfoList.Add(Me.Item(intIndex).Copy())
            Next
            Return cInfoList
        End Function

        '*****************************************************************************
        ' クラス         : CExternalCertificateInfoList
        ' 関数名         : Equals
        ' 機能           : 値の比較
        ' 返り値         : True（同じ） False（異なる）
        ' 機能説明       : clsに指定された情報と一致するかを返します。
        ' 備考           : なし
        '*****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
            ' A Nothing argument gives False, not an exception.
            If objInfo Is Nothing Then
                Return False
            End If
            ' Lists of different lengths are unequal without looking at entries; two empty lists
            ' pass through to True.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If
            For intIndex As Integer = 0 To Me.Count - 1
                ' Element i of the argument calls its Equals with element i of this list, so the
                ' same entries in another order give False.
                If objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False Then
                    Return False
                End If
            Next
            ' Every position held an equal entry.
            Return True
        End Function

    End Class

#End Region


End Namespace
