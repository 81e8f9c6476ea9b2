' Holds a user's colour-print settings as text, so XML serialization writes them as stored: two
' flags kept as "True"/"False" and a limit kept as free text. Typed Boolean and Integer wrappers,
' hidden from XML, convert to and from that same text, so setting either view changes the other at
' once. The constructor and SetDefault leave the same starting state, Copy gives an independent
' instance, and the typed Equals compares the stored texts field by field.
Namespace UserAuth.Parameter

    ''' <summary>ユーザー認証の認証ユーザー設定/カラー印刷設定情報</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CColorPrint

        ''' <summary>内部格納変数(LimitOn)</summary>
        ''' <remarks></remarks>
        Private myLimitOn As String

        ''' <summary>内部格納変数(Print)</summary>
        ''' <remarks></remarks>
        Private myPrint As String

        ''' <summary>内部格納変数(Limit)</summary>
        ''' <remarks></remarks>
        Private myLimit As String

        ''' <summary>プロパティ(LimitOn)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LimitOn() As String
            Set(ByVal value As String)
                myLimitOn = value
            End Set
            Get
                Return myLimitOn
            End Get
        End Property

        ''' <summary>プロパティ(Print)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Print() As String
            Set(ByVal value As String)
                myPrint = value
            End Set
            Get
                Return myPrint
            End Get
        End Property

        ''' <summary>プロパティ(Limit)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Limit() As String
            Set(ByVal value As String)
                myLimit = value
            End Set
            Get
                Return myLimit
            End Get
        End Property

        '==========================================================================
        '---オリジナルメソッド
        '==========================================================================

        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Defaults: both flags off and no limit. LimitValue then reads 0, because empty text
            ' is not numeric.
            myLimitOn = "False"
            myPrint = "False"
            myLimit = ""
        End Sub

        ''' <summary>自身のインスタンスを複製する</summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CColorPrint
            ' Assigning through the public properties gives the new instance the same texts.
            ' Strings are immutable, so later changes to either instance don't reach the other.
            Dim wCColorPrint As CColorPrint
            wCColorPrint = New CColorPrint()
            With wCColorPrint
                .LimitOn = Me.LimitOn
                .Print = Me.Print
                .Limit = Me.Limit
            End With
            Return wCColorPrint
        End Function

        ''' <summary>メンバー変数値の比較</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CColorPrint) As Boolean

            ' The comparison is ordinal and case-sensitive on the stored text, so "True" and
            ' "true" differ even though IsLimitOn reads both as True. objInfo and the three fields
            ' must not be Nothing, since each check calls Equals on them. This is an overload, so
            ' calls typed as Object still use reference equality.
            With objInfo
                If (Me.LimitOn.Equals(.LimitOn) = False) Then
                    Return False
                End If
                If (Me.Print.Equals(.Print) = False) Then
                    Return False
                End If
                If (Me.Limit.Equals(.Limit) = False) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>インスタン生成後のデフォルト値を再設定する</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Gives the same texts as the constructor, because CStr(False) yields "False".
            myLimitOn = CStr(False)
            myPrint = CStr(False)
            myLimit = ""
        End Sub

        ''' <summary>プロパティ(IsLimitOn)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", the same form the constructor uses, so the serialized
                ' LimitOn stays readable by CBool.
                myLimitOn = CStr(value)
            End Set
            Get
                ' CBool accepts "True"/"False" in any case, and numeric text, where non-zero reads
                ' True. Other text, such as an empty value, makes it throw InvalidCastException.
                Return CBool(myLimitOn)
            End Get
        End Property

        ''' <summary>プロパティ(IsPrint)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrint() As Boolean
            Set(ByVal value As Boolean)
                myPrint = CStr(value)
            End Set
            Get
                Return CBool(myPrint)
            End Get
        End Property

        ''' <summary>プロパティ(LimitValue)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property LimitValue() As Integer
            Set(ByVal value As Integer)
                ' Stores the decimal text of the number, e.g. 100 becomes "100", which the getter
                ' reads back unchanged.
                myLimit = CStr(value)
            End Set
            Get
                ' Non-numeric text, including the empty default, reads as 0 rather than throwing.
                ' For example, "" gives 0, "50" gives 50, and "12.7" is rounded by CInt to 13.
                If IsNumeric(myLimit) = False Then
                    Return 0
                Else
                    Return CInt(myLimit)
                End If
            End Get
        End Property

    End Class
End Namespace
