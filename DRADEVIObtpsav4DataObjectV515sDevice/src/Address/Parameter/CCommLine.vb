' Holds a communication line choice as two strings for XML serialization: an auto flag, written as
' the Auto element, and a line name. A derived CommLine view folds the two into one of five line
' constants. Callers can set the raw strings directly or go through IsAutoInfo and CommLine, and
' the CommLine setter keeps the pair consistent. Copy duplicates the raw strings, while Equals
' compares the auto flag ignoring case and then the derived CommLine. The constructor and
' SetDefault produce the same state: auto off and Line1.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' 通信回線情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CCommLine

#Region "Fields"
        ''' <summary>オート情報</summary>
        Private myAutoInfo As String
        ''' <summary>通信回線</summary>
        Private myLine As String
#End Region

#Region "定数定義"
        ''' <summary>通信回線：None</summary>
        Public Const CommLineNone As String = "None"
        ''' <summary>通信回線：Line1</summary>
        Public Const CommLine1 As String = "Line1"
        ''' <summary>通信回線：Line2</summary>
        Public Const CommLine2 As String = "Line2"
        ''' <summary>通信回線：Line3</summary>
        Public Const CommLine3 As String = "Line3"
        ''' <summary>通信回線：Line4</summary>
        Public Const CommLine4 As String = "Line4"
#End Region

#Region "Property"
        ''' <summary>
        ''' オート情報 プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal Value As String)
                myAutoInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' 通信回線 プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Line() As String
            Get
                Return myLine
            End Get
            Set(ByVal Value As String)
                myLine = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Assigning False to the String field stores its text form "False", which the Boolean
            ' conversions in IsAutoInfo and CommLine read back.
            myAutoInfo = False
            myLine = CommLine1
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns>複製されたCCommLineオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommLine
            Dim Ret As New CCommLine()

            With Ret
                ' Copies the raw strings rather than CommLine, so a line name outside the
                ' constants survives the copy unchanged.
                .AutoInfo = Me.AutoInfo
                .Line = Me.Line
            End With

            Return Ret
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象のCCommLineオブジェクト</param>
        ''' <returns>True：一致、False：不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommLine) As Boolean
            ' objInfo must not be Nothing, and both objects need a non-Nothing AutoInfo, or the
            ' ToUpper calls throw a NullReferenceException.
            With objInfo

                If Not Me.AutoInfo.ToUpper.Equals(.AutoInfo.ToUpper) Then
                    Return False
                End If

                ' Compares the derived value, not the raw Line: with AutoInfo "True" on both sides
                ' the result is None whatever Line holds, and lines "Line5" and "X" both read as
                ' None and so count as equal.
                If Not Me.CommLine.Equals(.CommLine) Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' Boolean型 AutoInfo用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' Converts the stored text with the VB string-to-Boolean rules, so "True" or
                ' "False" read back as expected while text that is neither a Boolean nor a number
                ' makes the conversion throw.
                Return CType(Me.myAutoInfo, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myAutoInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' 通信回線 プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property CommLine() As String
            Get
                ' An auto flag that converts to True wins over the stored line and reports None.
                If myAutoInfo Then
                    Return CommLineNone
                End If

                ' Example: AutoInfo "False" and Line "Line3" give Line3, while Line "Line7" gives
                ' None.
                Select Case Me.myLine
                    Case CommLine1, CommLine2, CommLine3, CommLine4
                        Return myLine
                    Case Else
                        Return CommLineNone
                End Select
            End Get
            Set(ByVal Value As String)
                ' Setting None turns auto on and sets the line to None, and a Line1 to Line4 value
                ' turns auto off; any other value falls through the Select and leaves both fields
                ' unchanged.
                Select Case Value
                    Case CommLineNone
                        myAutoInfo = True
                        myLine = CommLineNone
                    Case CommLine1, CommLine2, CommLine3, CommLine4
                        myAutoInfo = False
                        myLine = Value
                End Select
            End Set
        End Property

        ''' <summary>
        ''' Restores the same state as the constructor, so keep the two in step when changing a
        ''' default.
        ''' </summary>
        Public Sub SetDefault()
            myAutoInfo = False
            myLine = CommLine1
        End Sub
#End Region

    End Class
End Namespace
