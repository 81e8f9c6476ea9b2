' Holds the close setting and the password for simple receive as two strings, for XML
' serialization under the type namespace given below. Copy builds a separate instance with the
' same values. Equals compares the two instances field by field, so callers can keep a snapshot
' and later test whether the setting changed.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' かんたん受信のクローズ情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CCloseReceive
        ''' <summary>
        ''' クローズ設定
        ''' </summary>
        ''' <remarks></remarks>
        Dim myCloseOn As String
        ''' <summary>
        ''' Serialized as an element through this public property. XmlSerializer builds the object
        ''' with the parameterless constructor, so the field stays an empty string unless the XML
        ''' supplies a value.
        ''' </summary>
        Public Property CloseOn() As String
            Get
                Return myCloseOn
            End Get
            Set(ByVal Value As String)
                myCloseOn = Value
            End Set
        End Property

        ''' <summary>
        ''' パスワード
        ''' </summary>
        ''' <remarks></remarks>
        Dim myPassword As String
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both fields start as empty strings rather than Nothing, because Equals calls
            ' String.Equals on this instance's own fields.
            myCloseOn = ""
            myPassword = ""
        End Sub

        ''' <summary>
        ''' コピー生成<br/>
        ''' 内容を複製したインスタンスを生成する
        ''' </summary>
        ''' <returns>生成されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCloseReceive
            Dim objInfo As New CCloseReceive()
            With objInfo
                .CloseOn = CloseOn
                .Password = Password
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' 同一性評価<br/>
        ''' 引数のインスタンスと内容について同一かを評価する
        ''' </summary>
        ''' <param name="objInfo">評価対象のインスタンス</param>
        ''' <returns>評価結果</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CCloseReceive) As Boolean
            ' The comparison is ordinal and case-sensitive and stops at the first differing field.
            ' objInfo must not be Nothing.
            With objInfo
                If Me.CloseOn.Equals(.CloseOn) = False Then
                    Return (False)
                End If
                If Me.Password.Equals(.Password) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

    End Class
End Namespace
