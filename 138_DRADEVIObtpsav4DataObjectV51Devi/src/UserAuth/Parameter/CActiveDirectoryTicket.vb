Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' The XML type name is fixed here, so renaming the class does not change the type name written
    ''' to or read from saved settings.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName := "ActiveDirectoryTicket")> _
    Public Class CActiveDirectoryTicket
        '時刻転送
        '    有効時間
        Private myReusableTime As String = "60"
        ''' <summary>
        ''' Kept as text with a default of "60". Nothing here checks that it is numeric or within a
        ''' range.
        ''' </summary>
        Public Property ReusableTime() As String
            Get
                Return myReusableTime
            End Get
            Set(ByVal value As String)
                myReusableTime = value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ' 関数名 : CActiveDirectoryTicket
        ' 機能   : コンストラクタ
        ' 引数   : (I) なし
        '          (O) なし
        ' 戻り値 : 戻り値なし
        '--------------------------------------------------------------------------------
        Sub New()
        End Sub

        '--------------------------------------------------------------------------------
        ' 関数名 : Copy
        ' 機能   : オブジェクトのコピー
        ' 引数   : (I) Nothing - CActiveDirectoryTicketオブジェクト
        '        : (O) Nothing - なし
        ' 戻り値 : Nothing - CActiveDirectoryTicketオブジェクト
        '--------------------------------------------------------------------------------
        Function Copy() As CActiveDirectoryTicket
            ' The only member is a string, so assigning it gives a copy that shares no changeable
            ' state with this object.
            Dim objInfo As New CActiveDirectoryTicket

            With objInfo
                .ReusableTime = Me.ReusableTime
            End With

            Copy = objInfo

        End Function

        '--------------------------------------------------------------------------------
        ' 関数名 : Equals
        ' 機能   : オブジェクトの比較
        ' 引数   : (I) CActiveDirectoryTicketオブジェクト
        ' 戻り値 : (O) True-等しい
        '          (O) False-異なる
        '--------------------------------------------------------------------------------
        Function Equals(objInfo As CActiveDirectoryTicket) As Boolean
            ' This overloads Object.Equals rather than overriding it, so lists and hash lookups
            ' still compare by reference. The check is ordinal and case-sensitive. A Nothing
            ' argument or a Nothing ReusableTime throws NullReferenceException.
            With objInfo
                ' 有効時間
                If Not Me.ReusableTime.Equals(.ReusableTime) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
