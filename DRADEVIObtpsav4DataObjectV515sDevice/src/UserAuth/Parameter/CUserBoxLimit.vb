' Holds a user's limit on boxes as two strings, an on/off flag and a numeric limit, which are the
' values the XML serializer reads and writes. IsLimitOn and LimitValue are typed views of the same
' two fields and are excluded from XML, so callers can use either form. Copy and Equals treat the
' limit as meaningful only while the flag is on.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''     ユーザの連携保存ボックス使用設定情報(XML対応) </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [WZYF01013] 2007.11.14
    '''    セルフテストをリリース用に修正
    ''' </history>
    ''' -----------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV515s.Device.UserAuth.Parameter")> _
    Public Class CUserBoxLimit
        Private myLimitOn As String
        Private myLimit As String

        ' 連携保存ボックス上限設定のON/OFF状態
        ' Onの場合は"On"、Offの場合は"Off"
        ' 省略時は"Off"の扱い
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal Value As String)
                myLimitOn = Value
            End Set
        End Property

        ' 連携保存ボックス上限
        ' 省略時は0
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal Value As String)
                myLimit = Value
            End Set
        End Property

#Region "コンストラクタ"
        Public Sub New()
            ' 連携保存ボックス上限設定のON/OFF状態
            ' Onの場合は"On"、Offの場合は"Off"
            ' 省略時は"Off"の扱い
            myLimitOn = "Off"
            ' 連携保存ボックス上限
            ' 省略時は0
            myLimit = "0"
        End Sub

#End Region

#Region "Copy"
        Public Function Copy() As CUserBoxLimit
            Dim objInfo As New CUserBoxLimit
            With objInfo
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With
            Return objInfo
        End Function

#End Region

#Region "Equals"
        ' objInfo と中身が等しければ True を返す
        Public Function Equals(ByVal objInfo As CUserBoxLimit) As Boolean
            With objInfo
                ' The flag is compared ignoring case, so "ON" equals "on". A Nothing argument
                ' raises NullReferenceException, and so does a Nothing flag on either side.
                If Not Me.LimitOn.ToLower.Equals(.LimitOn.ToLower) Then Return False
                ' Limit is compared only while this side's flag is on. With both flags "Off",
                ' limits "5" and "0" still count as equal.
                If Me.IsLimitOn = True Then
                    If Not Me.Limit.Equals(.Limit) Then Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region "Default"
        Public Sub SetDefault()
            myLimitOn = "Off"
            myLimit = "0"
        End Sub

#End Region

#Region "Tools"
        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' Only the exact text "Off" reads as off, and "off", "" or any other text reads as
                ' on. A flag that Equals treats as matching "Off" can therefore still count as on
                ' here.
                If myLimitOn = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myLimitOn = "On"
                Else
                    myLimitOn = "Off"
                End If
            End Set
        End Property
        <XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' Non-numeric text such as "" or "abc" yields 0. Numeric text goes through CInt,
                ' which rounds "2.5" to 2 and "3.7" to 4 and throws OverflowException beyond the
                ' Integer range.
                If IsNumeric(myLimit) = False Then
                    Return 0
                Else
                    Return CInt(myLimit)
                End If
            End Get
            Set(ByVal Value As Integer)
                ' Stores the decimal text of the value, so 25 becomes "25", which the getter reads
                ' back as 25.
                myLimit = CStr(Value)
            End Set
        End Property
#End Region

    End Class
End Namespace
