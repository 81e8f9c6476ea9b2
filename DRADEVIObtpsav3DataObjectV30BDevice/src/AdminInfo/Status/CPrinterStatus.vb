' Holds a printer's State, Detail, ErrorCode and Description as strings for XML serialization, and
' derives two views from State. StatusByEnum maps the text to EDevicePrinterStatus, and
' GetStatusDisplayString builds a display label. Only the four strings are stored, so Copy and
' Equals deal with them alone and the enum value always follows State. Because StatusByEnum is
' read-only, XmlSerializer leaves it out of the XML.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.Status
    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Status")> _
    Public Class CPrinterStatus

        '----------------------------------------------------------------
        ' プロパティ
        '----------------------------------------------------------------
        Public Property State() As String
            Get
                Return mysState
            End Get
            Set(ByVal Value As String)
                mysState = Value
            End Set
        End Property
        Public Property Detail() As String
            Get
                Return mysDetail
            End Get
            Set(ByVal Value As String)
                mysDetail = Value
            End Set
        End Property
        Public Property ErrorCode() As String
            Get
                Return mysErrorCode
            End Get
            Set(ByVal Value As String)
                mysErrorCode = Value
            End Set
        End Property
        Public Property Description() As String
            Get
                Return mysDescription
            End Get
            Set(ByVal Value As String)
                mysDescription = Value
            End Set
        End Property
        ''' <summary>
        ''' Empty-string defaults make a new instance map to Unknown and let Equals compare fields
        ''' without a null check.
        ''' </summary>
        Private mysState As String = ""
        Private mysDetail As String = ""
        Private mysErrorCode As String = ""
        Private mysDescription As String = ""
        Public ReadOnly Property StatusByEnum() As EDevicePrinterStatus
            Get
                ' A Nothing or empty State goes to Unknown first. Any other text is matched
                ' against the seven literals, and an unlisted value such as "Busy" also gives
                ' Unknown.
                Select Case True
                    Case (Me.mysState Is Nothing) OrElse (Me.mysState.Equals(""))
                        Return EDevicePrinterStatus.Unknown
                    Case Else
                        Select Case Me.mysState
                            Case "Attention" : Return EDevicePrinterStatus.Attention
                            Case "Caution" : Return EDevicePrinterStatus.Caution
                            Case "Error1" : Return EDevicePrinterStatus.Error1
                            Case "Error2" : Return EDevicePrinterStatus.Error2
                            Case "Fatal" : Return EDevicePrinterStatus.Fatal
                            Case "NotReady" : Return EDevicePrinterStatus.NotReady
                            Case "Ready" : Return EDevicePrinterStatus.Ready
                            Case Else : Return EDevicePrinterStatus.Unknown
                        End Select
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Members take implicit values 0 to 7 in declaration order, so inserting or reordering
        ''' members changes the numeric value of every member after that point.
        ''' </summary>
        Public Enum EDevicePrinterStatus
            Attention
            Caution
            Error1
            Error2
            Fatal
            NotReady
            Ready
            Unknown
        End Enum
        '----------------------------------------------------------------
        ' コンストラクタ
        '----------------------------------------------------------------
        Public Sub New()

        End Sub
        '----------------------------------------------------------------
        ' 複製メソッド	：自身の複製を作成し返す
        '----------------------------------------------------------------
        Public Function Copy() As CPrinterStatus
            ' StatusByEnum needs no copying because it is computed from State.
            Dim objStCopy As New CPrinterStatus
            With objStCopy
                .State = me.State
                .Detail= me.Detail
                .ErrorCode = me.ErrorCode
                .Description = me.Description
            End With
            Return objStCopy
        End Function
        '----------------------------------------------------------------
        ' 同一性エバリュエータ	：受信した情報が同じかどうかを返す
        '----------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CPrinterStatus) As Boolean
            ' objInfo must not be Nothing, and each field on this side must be non-null. The
            ' strings are compared ordinally.
            With objInfo
                ' Valueを比較する()
                If Not (Me.State.Equals(.State)) Then Return False
                If Not (Me.Detail.Equals(.Detail)) Then Return False
                If Not (Me.ErrorCode.Equals(.ErrorCode)) Then Return False
                If Not (Me.Description.Equals(.Description)) Then Return False
            End With
            Return True
        End Function

        Public Function GetStatusDisplayString() As String
            ' A Ready printer shows just its State. Any other state appends Detail in parentheses:
            ' State "Error1" with Detail "D1" gives "Error1(D1)", and an empty State and Detail
            ' give "()".
            If Me.StatusByEnum = EDevicePrinterStatus.Ready Then Return Me.State
            Return Me.State + "(" + Me.Detail + ")"
        End Function
    End Class

End Namespace
