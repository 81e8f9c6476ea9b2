' Describes one extension by three strings, Id, Type and Name, which the constructor sets to empty
' and which are exposed for XML serialization. Copy duplicates all three into a new instance.
' Equals checks Id, then Type, then Name, and returns False on the first one that differs.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' 拡張機能の設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV53.Device.UserAuth.Parameter")> _
    Public Class CExtensionSetting
        ''' <summary>
        ''' Every field starts as an empty string so that Equals can call String.Equals on this
        ''' instance's members.
        ''' </summary>
        Public Sub New()
            'インスタンス生成時は常にデフォルト値で作成
            mId = ""
            mType = ""
            mName = ""
        End Sub

        ''' <summary>
        ''' コピーします.
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CExtensionSetting

            Dim objInfo As New CExtensionSetting
            With objInfo
                ' Strings are immutable, so copying the references gives a copy that later edits
                ' to either object cannot affect.
                .Id = Me.Id
                .Type = Me.Type
                .Name = Me.Name
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' すべてのプロパティーについて情報が一致するか確認します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のコピー元オブジェクトを指定します.</param>
        ''' <returns>等しいとき True, 異なるとき False</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CExtensionSetting) As Boolean
            ' objInfo must not be Nothing. Matching is ordinal and case-sensitive on all three
            ' fields, and Id alone does not decide equality. For example, the same Id with Name
            ' "Scan" versus "scan" is unequal.
            With objInfo
                If Not Me.Id.Equals(.Id) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' ID番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Id() As String
            Get
                Return Me.mId
            End Get
            Set(ByVal value As String)
                Me.mId = value
            End Set
        End Property
        ''' <summary>
        ''' Nothing checks that the value is numeric; any string, including Nothing, is stored as
        ''' given.
        ''' </summary>
        Private mId As String

        ''' <summary>
        ''' Type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return Me.mType
            End Get
            Set(ByVal value As String)
                Me.mType = value
            End Set
        End Property
        Private mType As String

        ''' <summary>
        ''' Name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return Me.mName
            End Get
            Set(ByVal value As String)
                Me.mName = value
            End Set
        End Property
        Private mName As String

    End Class

End Namespace
