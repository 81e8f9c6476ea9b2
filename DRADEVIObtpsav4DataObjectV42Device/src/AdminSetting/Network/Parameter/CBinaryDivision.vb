' Holds the binary division setting as two strings, both written by XmlSerializer: an enable state
' starting "False" and a division size in bytes starting empty. Two serializer-skipped views
' convert them. IsEnable converts to and from Boolean, and DispDivisionSize converts to and from a
' display value that is the byte size divided by 100. Copy and Equals cover the two stored strings
' only.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' SNMP V3バイナリ分割設定を保持するクラス
    ''' </summary>
    <XmlType(TypeName:="BinaryDivision")> _
     Public Class CBinaryDivision

#Region "Constants"
        ''' <summary>
        ''' 設定可能な最小の分割サイズ。
        ''' </summary>
        Private Const DIVISIONSIZE_MIN As Double = 100
#End Region

#Region " Property "

        ''' <summary>
        ''' SNMP バイナリ分割機能の設定値
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' SNMP バイナリ分割機能の設定値
        ''' </summary>
        Public Property [Enable]() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                ' Stored as given; IsEnable converts it to Boolean, so text other than "True" or
                ' "False" cannot be read back through that property.
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' SNMP バイナリ分割機能の分割サイズ
        ''' </summary>
        Private myDivisionSize As String = ""
        ''' <summary>
        ''' SNMP バイナリ分割機能の分割サイズ
        ''' </summary>
        Public Property DivisionSize() As String
            Get
                DivisionSize = myDivisionSize
            End Get
            Set(ByVal Value As String)
                ' Equals compares this raw text, so "1500" and "1500.0" differ although
                ' DispDivisionSize shows 15 for both.
                myDivisionSize = Value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            '何もしない
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' クラスのコピーを作成する
        ''' </summary>
        Public Function Copy() As CBinaryDivision

            ' Assigning the two strings is enough for an independent copy, since strings are
            ' immutable.
            Dim cpy As New CBinaryDivision
            With cpy
                .Enable = Enable
                .DivisionSize = DivisionSize
            End With

            Copy = cpy

        End Function

        ''' <summary>
        ''' 指定されたクラスの内容と等価であるかを返す
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBinaryDivision) As Boolean

            ' objInfo must not be Nothing, since reading .Enable from it throws.
            With objInfo

                If Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If DivisionSize.Equals(.DivisionSize) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

#End Region

#Region " Properties Using In Sharp "

        ''' <summary>
        ''' SNMP バイナリ分割機能の設定(True:ON)
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Text-to-Boolean conversion; the default "False" reads as False.
                IsEnable = myEnable
            End Get
            Set(ByVal Value As Boolean)
                ' Stores the Boolean as its text form, "True" or "False".
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' SNMP バイナリ分割機能の設定値
        ''' </summary>
        ''' <remarks>分割サイズBytes数の100分の1を返す</remarks>
        <XmlIgnore()> _
        Public Property DispDivisionSize() As String
            Get
                ' Non-numeric text, including the empty default, and any size under 100 both show
                ' as 1: "" gives "1" and "50" gives "1".
                If Not IsNumeric(myDivisionSize) OrElse CDbl(myDivisionSize) < DIVISIONSIZE_MIN Then
                    Return 1
                Else
                    ' CInt rounds halves to even, so "1500" shows as 15, "250" as 2 and "350" as
                    ' 4; the Integer result is returned as text.
                    Return CInt(CDbl(myDivisionSize) / DIVISIONSIZE_MIN)
                End If
            End Get
            Set(ByVal Value As String)
                ' Non-numeric input is stored unchanged, and the getter then shows it as 1.
                ' Numeric input is turned back into bytes with Integer arithmetic: "15" stores
                ' "1500", "2.5" first rounds to 2 and stores "200", and a value above 21474836
                ' overflows and throws OverflowException.
                If Not IsNumeric(Value) Then
                    myDivisionSize = Value
                Else
                    'Bytes数の100分の1でセットされているので、もとに戻す
                    myDivisionSize = CInt(Value) * 100
                End If
            End Set
        End Property
#End Region


    End Class
End Namespace
