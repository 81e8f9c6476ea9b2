Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter

    Public Class CMultiLinesLineSetting
        Private myLine2Setting As String
        Private myLine3Setting As String
        Private myLine4Setting As String

        ''' <summary>
        ''' The Line2Setting_ constants are also the values used for Line3Setting and Line4Setting.
        ''' </summary>
        Public Const Line2Setting_TxRx As String = "TxRx"
        Public Const Line2Setting_ReceiveOnly As String = "ReceiveOnly"
        Public Const Line2Setting_SendOnly As String = "SendOnly"

        Public Property Line2Setting() As String
            Get
                Return Me.myLine2Setting
            End Get
            Set(ByVal Value As String)
                Me.myLine2Setting = Value
            End Set
        End Property
        Public Property Line3Setting() As String
            Get
                Return Me.myLine3Setting
            End Get
            Set(ByVal Value As String)
                Me.myLine3Setting = Value
            End Set
        End Property
        Public Property Line4Setting() As String
            Get
                Return Me.myLine4Setting
            End Get
            Set(ByVal Value As String)
                Me.myLine4Setting = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' All three lines start as TxRx. XmlSerializer runs this constructor before reading,
            ' so a missing line element stays TxRx.
            Me.myLine2Setting = CMultiLinesLineSetting.Line2Setting_TxRx
            Me.myLine3Setting = CMultiLinesLineSetting.Line2Setting_TxRx
            Me.myLine4Setting = CMultiLinesLineSetting.Line2Setting_TxRx
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CMultiLinesLineSetting
            Dim sendObj As New CMultiLinesLineSetting
            With sendObj
                ' Strings are immutable, so plain assignment keeps the copy independent.
                .Line2Setting = Me.Line2Setting
                .Line3Setting = Me.Line3Setting
                .Line4Setting = Me.Line4Setting
            End With
            Return sendObj
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMultiLinesLineSetting) As Boolean
            With objInfo
                ' objInfo and all three strings must not be Nothing. Comparison is case-sensitive,
                ' so "txrx" differs from "TxRx".
                If Not Me.Line2Setting.Equals(.Line2Setting) Then Return False
                If Not Me.Line3Setting.Equals(.Line3Setting) Then Return False
                If Not Me.Line4Setting.Equals(.Line4Setting) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
