' Pairs a version's name with its code as two strings. Copy duplicates both into a new object, and
' Equals compares both, name first.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' バージョン情報
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo")> _
    Public Class CVersion

        ''' <summary>
        ''' Both fields start empty, so Equals on a fresh instance cannot dereference Nothing unless
        ''' a setter stored it.
        ''' </summary>
        Private myName As String = ""
        Private myCode As String = ""

        ''' <summary>
        ''' 名称
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' コード
        ''' </summary>
        Public Property Code() As String
            Get
                Return myCode
            End Get
            Set(ByVal value As String)
                myCode = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 現在のオブジェクトと同じ値を持つオブジェクトを生成します.
        ''' </summary>
        ''' <returns>生成された値を持つオブジェクト</returns>
        Public Function Copy() As CVersion

            ' The copy shares no mutable state with the original because strings are immutable,
            ' which lets CVersionCollection.Copy build an independent list from these copies.
            Dim objInfo As New CVersion
            With objInfo
                .Name = Me.Name
                .Code = Me.Code
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 指定されたオブジェクトと値が等しいかどうかを判定します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>値が等しい場合、Trueを返します.</returns>
        Public Function Equals(ByVal objInfo As CVersion) As Boolean
            With objInfo
                ' Ordinal comparison, so Code "1.0" and "1.00" are different strings and therefore
                ' different versions here.
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Code.Equals(.Code) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
