' Holds a device's storage state as two parts, a Storage.CStorage and a Storage.CHardDiskList,
' each behind a read/write property so XmlSerializer can fill them under the
' DataObjectV34.Device.AdminInfo XML namespace. The constructor creates both parts, so a new or
' deserialized object starts with non-Nothing members. Copy and Equals depend on that, because
' they call each part's own Copy or Equals without checking for Nothing.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo
    ''' <summary>ストレージ情報クラス</summary>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo")> _
    Public Class CStorageInf

#Region " Declarations "
        ''' <summary>ストレージ</summary>
        Private myStorage As Storage.CStorage
        ''' <summary>HDD情報リスト</summary>
        Private myHardDiskList As Storage.CHardDiskList
#End Region

#Region " Public Properties "
        ''' <summary>ストレージを取得または設定します。</summary>
        ''' <value>ストレージ(Storage)</value>
        ''' <returns>ストレージを返します。</returns>
        Public Property Storage() As Storage.CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As Storage.CStorage)
                myStorage = Value
            End Set
        End Property

        ''' <summary>内蔵HDD情報リストを取得または設定します。</summary>
        ''' <value>内蔵HDD情報リスト(HardDiskList)</value>
        ''' <returns>内蔵HDD情報リストを返します。</returns>
        Public Property HardDiskList() As Storage.CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal Value As Storage.CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' ストレージ情報のインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
            'メンバの初期化
            myStorage = New Storage.CStorage
            ' Both parts exist from construction on. Setting either property to Nothing afterwards
            ' makes Copy and Equals throw NullReferenceException.
            myHardDiskList = New Storage.CHardDiskList
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>ストレージ情報のコピーを作成します。</summary>
        ''' <returns>ストレージ情報</returns>
        Public Function Copy() As CStorageInf
            Dim retInfo As New CStorageInf    'コピー先オブジェクト

            With retInfo
                'プロパティの値をコピー
                .Storage = Me.Storage.Copy
                ' The copy's constructor already made fresh parts, but they are replaced here by
                ' the results of each part's own Copy rather than filled in.
                .HardDiskList = Me.HardDiskList.Copy
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                ' objInfo must not be Nothing, because the With block reads its properties
                ' directly. Storage is checked before HardDiskList, and the first mismatch returns
                ' False without looking at the rest.
                If Me.Storage.Equals(.Storage) = False Then
                    Return False
                End If
                If Me.HardDiskList.Equals(.HardDiskList) = False Then
                    Return False
                End If
            End With
            ' Reached only when both parts report equality through their own Equals methods.
            Return True
        End Function
#End Region
    End Class
End Namespace
