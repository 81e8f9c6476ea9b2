' Holds two box error settings as strings, both starting empty. The summaries label the first as
' box numbers of four or more digits and the second as unregistered boxes. Copy produces a new
' instance with the same text, and Equals compares the two strings case-sensitively.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    '''ボックスエラークラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CBoxError
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Set to "" rather than left Nothing so Equals can call String.Equals on a fresh
            ' instance without throwing.
            myOver4Digit = ""
            myUnregisteredBox = ""
        End Sub

        ''' <summary>
        '''4桁以上Box番号
        ''' </summary>
        ''' <remarks></remarks>
        Dim myOver4Digit As String
        Public Property Over4Digit() As String
            Get
                Return myOver4Digit
            End Get
            Set(ByVal Value As String)
                myOver4Digit = Value
            End Set
        End Property

        ''' <summary>
        '''未登録Box
        ''' </summary>
        ''' <remarks></remarks>
        Dim myUnregisteredBox As String
        Public Property UnregisteredBox() As String
            Get
                Return myUnregisteredBox
            End Get
            Set(ByVal Value As String)
                myUnregisteredBox = Value
            End Set
        End Property


        ''' <summary>
        ''' コピー生成<br/>
        ''' 内容を複製したインスタンスを生成する
        ''' </summary>
        ''' <returns>生成されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxError
            ' The new instance starts with "" from its constructor and then receives these
            ' strings. Strings are immutable, so sharing them does not link the two objects.
            Dim objInfo As New CBoxError()
            With objInfo
                .Over4Digit = Over4Digit
                .UnregisteredBox = UnregisteredBox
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
        Public Function [Equals](ByVal objInfo As CBoxError) As Boolean
            ' objInfo must not be Nothing. The first differing string returns False.
            With objInfo
                If Me.Over4Digit.Equals(.Over4Digit) = False Then
                    Return (False)
                End If
                If Me.UnregisteredBox.Equals(.UnregisteredBox) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
    End Class
End Namespace
