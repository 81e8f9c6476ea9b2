' Holds two text values about deletion, one for deleting everything and one for deleting specified
' items. Both are initialised to the empty string. Copy moves the values into a new instance and
' Equals compares them ordinally in the order DeleteAll, DeleteNo. The values are opaque text to
' this class; nothing parses them.
Option Strict On
Option Explicit On

Namespace Common
    ''' <summary>
    ''' 機器の全てのページ共通のデータエリアのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Common")> _
    Public Class CCommonDeleteFlg
#Region "インスタンス変数"
        ''' <summary>すべてを削除可</summary>
        ''' <remarks></remarks>
        Private myDeleteAll As String
        ''' <summary>指定したものを削除可</summary>
        ''' <remarks></remarks>
        Private myDeleteNo As String
#End Region 'インスタンス変数

#Region "プロパティ"
        ''' <summary>すべてを削除可を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeleteAll() As String
            Get
                Return myDeleteAll
            End Get
            Set(ByVal Value As String)
                ' Any string is stored as given, including Nothing, which would make this object's
                ' Equals throw.
                myDeleteAll = Value
            End Set
        End Property
        ''' <summary>指定したものを削除可を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeleteNo() As String
            Get
                Return myDeleteNo
            End Get
            Set(ByVal Value As String)
                ' DeleteNo is stored as text, so a number such as "3" is compared as characters,
                ' not as a numeric value.
                myDeleteNo = Value
            End Set
        End Property
#End Region 'プロパティ

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'データ初期化
            'すべてを削除可をコピー
            myDeleteAll = ""
            '指定したものを削除可をコピー
            myDeleteNo = ""

        End Sub
#End Region 'コンストラクタ

#Region "メソッド"
        ''' <summary>指定したクラスのデータを自クラスにコピーする</summary>
        ''' <returns>CCommonDeleteFlg</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonDeleteFlg
            'CCommonDeleteFlgの新規インスタンス生成
            Dim objNew As New CCommonDeleteFlg

            '新しいインスタンスに値をコピーする
            With objNew
                ' Copying string references is enough here because strings cannot be changed in
                ' place.
                .DeleteAll = DeleteAll      'すべてを削除可をコピー
                .DeleteNo = DeleteNo      '指定したものを削除可をコピー
            End With

            'クローンを返す
            Return objNew
        End Function
        ''' <summary>指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す</summary>
        ''' <returns>True=等しい/False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
            ' An Overloads of Object.Equals that applies only to CCommonDeleteFlg arguments;
            ' objInfo must be non-Nothing.
            Dim objTarget As CCommonDeleteFlg     '比較元

            objTarget = objInfo
            'すべてを削除可が不一致の場合False
            If (Not DeleteAll.Equals(objTarget.DeleteAll)) Then
                Return False
            End If
            '指定したものを削除可が不一致の場合False
            If (Not DeleteNo.Equals(objTarget.DeleteNo)) Then
                Return False
            End If

            ' Both deletion values matched exactly.
            Return True
        End Function


#End Region

    End Class
End Namespace
