' Holds a current box count and a maximum box count, both as text. The constructor sets both to
' empty strings so that Copy and Equals work on a fresh instance. Equals compares the raw text, so
' the two numbers are never parsed or checked against each other here.
Imports System.Xml.Serialization
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Box

    ''' <summary>
    ''' ボックス数の設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Box")> _
    Public Class CBoxConfigurationSetting
        ''' <summary>
        ''' ボックス数
        ''' </summary>
        ''' <remarks></remarks>
        Private myNumberOfBox As String
        ''' <summary>
        ''' Stored as text. "5" and "05" count as different values in Equals, and nothing checks
        ''' that it stays at or below MaxNumberOfBox.
        ''' </summary>
        Public Property NumberOfBox() As String
            Get
                NumberOfBox = myNumberOfBox
            End Get
            Set(ByVal Value As String)
                myNumberOfBox = Value
            End Set
        End Property

        ''' <summary>
        ''' 最大ボックス数
        ''' </summary>
        ''' <remarks></remarks>
        Private myMaxNumberOfBox As String
        Public Property MaxNumberOfBox() As String
            Get
                MaxNumberOfBox = myMaxNumberOfBox
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfBox = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty rather than Nothing, because Equals calls String.Equals on these fields.
            myNumberOfBox = ""
            myMaxNumberOfBox = ""
        End Sub

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxConfigurationSetting
            Dim _retInst As New CBoxConfigurationSetting
            With _retInst
                .NumberOfBox = Me.NumberOfBox
                .MaxNumberOfBox = Me.MaxNumberOfBox
            End With
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
            With objInfo
                ' Ordinal text comparison. Setting either field to Nothing on Me makes this line
                ' throw.
                If Not Me.NumberOfBox.Equals(.NumberOfBox) Then Return False
                If Not Me.MaxNumberOfBox.Equals(.MaxNumberOfBox) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
