' Holds the sleep mode setting as two texts, an Enable flag stored as "True" or "False" and a
' Value, serialized to XML under the given namespace. IsEnable converts the flag to and from
' Boolean and is not serialized itself. DispValue gives the value for display, with "0" when it is
' not numeric. Copy and Equals work field by field.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' スリープモード情報
    ''' </summary>
    ''' <remarks>[V3.0]</remarks>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSleepMode
        Private myEnable As String
        Private myValue As String

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>[V3.0]</remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Value
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>[V3.0]</remarks>
        Public Property Value() As String
            Get
                Return Me.myValue
            End Get
            Set(ByVal Value As String)
                Me.myValue = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ:CSleepMode
        ''' </summary>
        ''' <remarks>[V3.0]</remarks>
        Public Sub New()
            ' Enable starts as the text "False" so that IsEnable reads False, and Value starts
            ' empty, which DispValue shows as "0".
            Me.myEnable = "False"
            Me.myValue = ""
        End Sub

        ''' <summary>
        ''' CSleepModeオブジェクトを複製する。
        ''' </summary>
        ''' <returns>複製結果</returns>
        ''' <remarks>[V3.0]</remarks>
        Public Function Copy() As CSleepMode
            Dim objInfo As New CSleepMode
            With objInfo
                .Enable = Me.Enable
                .Value = Me.Value
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 自己の値と引数で与えた特定クラスの値が等値かを判定する
        ''' </summary>
        ''' <param name="objInfo">データオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks>[V3.0]</remarks>
        Public Function Equals(ByVal objInfo As CSleepMode) As Boolean
            With objInfo
                ' String.Equals is an exact, case-sensitive compare, so "true" and "True" differ
                ' here even though IsEnable reads both as True; objInfo and both fields must be
                ' non-Nothing.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' Enable
        <XmlIgnore()> _
            Public Property IsEnable() As Boolean
            Get
                ' CBool parses the text, accepting "True" or "False" in any case, or a number;
                ' other text such as "On" or an empty string throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean writes "True" or "False", the same form the constructor uses.
                myEnable = CStr(value)
            End Set
        End Property

        ''' Value
        Public Function DispValue() As String
            Dim ret As String

            ' For example, "" or "abc" are not numeric and give "0", while "15" is returned
            ' exactly as stored.
            If Not IsNumeric(myValue) Then
                ret = "0"
            Else
                ret = myValue.ToString()
            End If

            Return (ret)
        End Function

    End Class
End Namespace
