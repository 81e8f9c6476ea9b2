' Stores a sleep-mode setting as an enable flag and a value, both kept as strings so serialization
' writes them as text. IsEnable gives a Boolean view of the same enable field. DispValue turns the
' value into display text by replacing anything non-numeric with "0". Copy and Equals work on the
' two string properties only.
Option Explicit On 

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace AdminSetting.Permanent.Parameter

    '*********************************************************************************
    '* [クラス名]                                                                    *
    '*      CSleepMode                                                               *
    '*                                                                               *
    '* [変更履歴]                                                                    *
    '*                                                                               *
    '*********************************************************************************
    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSleepMode
#Region "Bindingプロパティ 対応"
#Region "変数"
        ''' <summary>
        ''' Enable
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Value
        ''' </summary>
        Private myValue As String
#End Region

#Region "プロパティ"
        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>Value</summary>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property
#End Region
#End Region

#Region "関数"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Enable starts as "False", which CBool in IsEnable reads back as False. Value starts
            ' empty, so DispValue returns "0" for a new instance.
            myEnable = "False"
            myValue = ""
        End Sub
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSleepMode
            Dim objInfo As New CSleepMode

            With objInfo
                .Enable = Me.Enable
                .Value = Me.Value
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True:等価 False:等価でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSleepMode) As Boolean
            With objInfo
                ' objInfo and both of Me's properties must not be Nothing. The comparison is
                ' ordinal, so "False" and "false" are unequal here even though IsEnable reads both
                ' as False.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Me.Value.Equals(.Value) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary> 有効/無効</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reads the same field as Enable; XmlIgnore keeps this Boolean view out of XML so
                ' the flag is written only once. CBool accepts "True" or "False" in any case and
                ' numeric text, and any other text throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr always writes "True" or "False", so a value set here is read back the same
                ' way by CBool and compares as expected in Equals.
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 表示用時間設定値取得処理
        ''' </summary>
        ''' <returns>数値以外のものは"0"としてかえす</returns>
        ''' <remarks></remarks>
        Public Function DispValue() As String
            ' IsNumeric returns False for the empty default and for text such as "abc", so both
            ' display as "0". Text such as "30" passes through unchanged.
            If Not IsNumeric(myValue) Then
                Return "0"
            End If

            Return myValue.ToString
        End Function
#End Region

    End Class

End Namespace
