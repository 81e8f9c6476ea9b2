' Holds the binary-division (split size) setting as a Boolean-as-text enable flag and a
' division-size string, both serialized to XML. DispDivisionSize is excluded from the XML; it
' shows the stored size in units of 100 and converts back on write, so the displayed and stored
' numbers differ by a factor of 100. Copy and Equals act only on the two stored strings.
Option Explicit On
Option Strict On
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="BinaryDivision")> _
    Public Class CBinaryDivision

#Region "Member"
        ''' <summary>分割サイズ使用</summary>
        Private myEnable As String
        ''' <summary>分割サイズ値</summary>
        Private myDivisionSize As String

        '固定値
        Private Const DIVISIONSIZE_MIN As Double = 100
#End Region

#Region "Property"

        ''' <summary>Enable</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>分割サイズ値</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DivisionSize() As String
            Get
                Return myDivisionSize
            End Get
            Set(ByVal value As String)
                myDivisionSize = value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The setting starts disabled with no size, and an empty size displays as 1.
            Me.myEnable = "False"
            Me.myDivisionSize = ""
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBinaryDivision
            Dim objNew As New CBinaryDivision

            With objNew
                .Enable = Me.Enable
                .DivisionSize = Me.DivisionSize

            End With

            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CBinaryDivision) As Boolean
            With objInfo
                ' The comparison is ordinal on the raw stored strings, so "500" and "500.0"
                ' differ. objInfo and this instance's fields must be non-Nothing.
                If (Not (Me.Enable.Equals(.Enable))) Then
                    Return False
                End If
                If (Not (Me.DivisionSize.Equals(.DivisionSize))) Then
                    Return False
                End If

            End With

            Return True
        End Function

        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' CBool must be able to parse the stored text, such as the "False" set by the
                ' constructor; other text makes the getter throw.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' 分割サイズ表示オブジェクト
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property DispDivisionSize() As String
            Get
                ' A numeric size of at least 100 is divided by 100 and rounded by CInt to the
                ' nearest whole number, with ties going to the even number. For example, "250"
                ' shows "2", "350" shows "4" and "1000" shows "10".
                If (IsNumeric(Me.myDivisionSize)) Then
                    If (CDbl(Me.myDivisionSize) >= DIVISIONSIZE_MIN) Then
                        Return CStr(CInt(CDbl(Me.myDivisionSize) / DIVISIONSIZE_MIN))
                    End If
                End If
                ' Sizes that are non-numeric, empty or below 100, such as "50", all display as 1.
                Return CStr(1)
            End Get
            Set(ByVal value As String)
                If (IsNumeric(value)) Then
                    ' The display value is multiplied by 100, so "5" is stored as "500". CInt
                    ' rounds fractional input first, so "2.5" stores "200".
                    Me.myDivisionSize = CStr(CInt(value) * CInt(DIVISIONSIZE_MIN))
                Else
                    ' Non-numeric text is stored unchanged, and the getter then shows it as 1.
                    Me.myDivisionSize = value
                End If
            End Set
        End Property

#End Region
    End Class
End Namespace
