' Holds one size-counter entry made of three strings: an index, a size code and a media value. It
' is serialized to XML under the Parameter namespace. The constructor sets all three to empty
' strings. Copy assigns each of them to a new instance, and Equals compares them in the same
' order, stopping at the first mismatch. CSizeCounterSettingCollection calls these Copy and Equals
' on each element when it copies or compares a whole list.
Option Explicit On 

Namespace AdminSetting.Permanent.Parameter
    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSizeCounterSetting
    #Region "Bindingプロパティ 対応"
    #Region "変数"
        ''' <summary>
        ''' Index
        ''' </summary>
        Private myIndex As String
        ''' <summary>
        ''' SizeCode
        ''' </summary>
        Private mySizeCode As String
        ''' <summary>
        ''' Media
        ''' </summary>
        Private myMedia As String
    #End Region

    #Region "プロパティ"
        ''' <summary>Index</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        ''' <summary>SizeCode</summary>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property
        ''' <summary>Media</summary>
        Public Property Media() As String
            Get
                Return myMedia
            End Get
            Set(ByVal Value As String)
                myMedia = Value
            End Set
        End Property
    #End Region
    #End Region

    #Region "関数"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty strings rather than Nothing keep Equals from failing on a freshly built
            ' instance, because Equals calls String.Equals on this instance's own fields.
            myIndex = ""
            mySizeCode = ""
            myMedia = ""
        End Sub

        ''' <summary>
        ''' クラスSizeCounterSettingのコピー処理
        ''' </summary>
        ''' <returns>Object CSizeCounterSetting</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSizeCounterSetting
            ' Every field is an immutable string, so the new instance shares no changeable state
            ' with this one.
            Dim objInfo As New CSizeCounterSetting

            With objInfo
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .Media = Me.Media
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 等価比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のクラス</param>
        ''' <returns>True:等値 False:等値でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounterSetting) As Boolean
            ' All three values must match exactly, ordinal and case-sensitive; for example, Media
            ' "Plain" against "plain" gives False. objInfo must not be Nothing.
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If

                If Me.SizeCode.Equals(.SizeCode) = False Then
                    Return False
                End If

                If Me.Media.Equals(.Media) = False Then
                    Return False
                End If

            End With

            Return True
        End Function
    #End Region

    End Class
End Namespace
