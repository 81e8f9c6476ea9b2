' Holds the binary file-division setting: an Enable flag stored as "True"/"False" text and a
' DivisionSize stored as text. IsEnable converts the flag to a Boolean. DispDivisionSize converts
' between the stored size and a display value that equals the stored number divided by 100. Both
' converters carry XmlIgnore, so only the raw strings are serialized, and Copy and Equals likewise
' cover only the raw strings.
Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter

    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Network.Parameter")> _
    Public Class CBinaryDivision

        ''' <summary>Enable</summary>
        Private myEnable As String = "False"
        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>DivisionSize</summary>
        Private myDivisionSize As String = ""
        ''' <summary>DivisionSize</summary>
        Public Property DivisionSize() As String
            Get
                Return myDivisionSize
            End Get
            Set(ByVal Value As String)
                myDivisionSize = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            'Do Nothing
        End Sub

        ''' <summary>
        ''' クローンの作成
        ''' </summary>
        ''' <returns>コピーしたクラス</returns>
        Public Function Copy() As CBinaryDivision
            Dim odData As New CBinaryDivision
            With odData
                .Enable = Me.Enable
                .DivisionSize = Me.DivisionSize
            End With
            Return odData
        End Function

        ''' <summary>
        ''' 同値比較
        ''' </summary>
        ''' <param name="objInfo">取得データオブジェクト</param>
        ''' <returns>True=一致,False=不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CBinaryDivision) As Boolean
            ' objInfo must not be Nothing. DivisionSize is compared as text, so "100" and "100.0"
            ' count as different although both display as "1".
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.DivisionSize.Equals(.DivisionSize) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' ''DivisionBinary''パラメータとメニューの設定値の差を吸収するためのプロパティ
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool throws InvalidCastException when Enable holds text that is neither a
                ' Boolean word nor a number.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CStr(Value)
            End Set
        End Property


        ''' <summary>
        ''' Serves both as the factor between the stored and the displayed size and as the lowest
        ''' stored size treated as valid.
        ''' </summary>
        Private Const DIVISIONSIZE_MIN As Double = 100.0
        ''' <summary>
        ''' ファイル分割サイズをパラメータ値からディスプレイ上の値に変換するため
        ''' 1:100Byte=100KByte
        ''' </summary>
        <XmlIgnore()> _
        Public Property DispDivisionSize() As String
            Get
                ' Non-numeric, empty or below-100 stored values display as "1"; for example, "abc"
                ' or "50" both give "1".
                If Not IsNumeric(Me.myDivisionSize) OrElse CDbl(Me.myDivisionSize) < DIVISIONSIZE_MIN Then
                    Return CStr(1) '値が不適正
                End If
                ' CInt rounds halves to the even number: "300" gives "3", "250" gives 2.5, which
                ' rounds to "2", and "350" gives 3.5, which rounds to "4".
                Return CStr(CInt(CDbl(Me.myDivisionSize) / DIVISIONSIZE_MIN))
            End Get
            Set(ByVal Value As String)
                ' Non-numeric input stores "100", which the getter then displays as "1".
                If Not IsNumeric(Value) Then
                    Me.myDivisionSize = CStr(DIVISIONSIZE_MIN)
                Else
                    ' CInt rounds the input before multiplying, so "2.5" stores "200" and "3"
                    ' stores "300". The product must fit in an Integer, otherwise
                    ' OverflowException is thrown.
                    Me.myDivisionSize = CStr(CInt(Value) * CInt(DIVISIONSIZE_MIN))
                End If
            End Set
        End Property

    End Class
End Namespace
