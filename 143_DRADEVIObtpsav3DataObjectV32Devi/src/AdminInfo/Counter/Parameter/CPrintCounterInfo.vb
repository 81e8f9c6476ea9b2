' Holds one print counter entry: a type name, which CPrintCounterInfoList.GetByType matches
' against ETotalPrintCounterType names, and a count kept as text, which GetByType converts to a
' number.
Option Strict On


Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

    ' <summary>
    ' CPrintCounterInfoクラス
    ' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo

        ''' <summary>
        ''' タイプ
        ''' </summary>
        Private myType As String = ""
        ''' <summary>
        ''' カウント数
        ''' </summary>
        Private myCount As String = ""

        '<summary>
        'タイプ
        '</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                ' Type must spell an enum member name exactly, for example "BwTotal", for the
                ' lookup to find this entry.
                myType = Value
            End Set
        End Property


        '<summary>
        'カウント数
        '</summary>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                ' Stored without checking; text that is not a whole number only fails later when
                ' GetByType converts it.
                myCount = Value
            End Set
        End Property
        '<summary>
        'コピーメソッド
        '</summary>
        '<returns>コピーしたCPrintCounterInfoオブジェクトを返す</returns>
        Public Function Copy() As CPrintCounterInfo
            Dim objInfo As New CPrintCounterInfo
            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objInfo
        End Function
        '<summary>
        '同値比較メソッド
        '</summary>
        '<param name="objInfo">比較するCPrintCounterInfoオブジェクト</param>
        '<returns>True 同値、False 非同値</returns>
        Public Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
            ' Fields are compared with ordinal, case-sensitive String.Equals, Type first, and the
            ' first difference returns False.
            With objInfo
                'タイプ
                If Me.Type.Equals(.Type) = False Then Return False
                'カウント数
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
