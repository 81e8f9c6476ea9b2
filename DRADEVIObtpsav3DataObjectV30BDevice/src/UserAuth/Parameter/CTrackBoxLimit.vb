' Describes a limit on the number of user boxes as two XML-serialized strings, an On/Off switch
' and a count, starting as "Off" and "0". IsLimitOn and LimitValue give typed access to the same
' fields and are not serialized. Equals treats the count as relevant only while this object's
' switch reads as on, so two objects that are both off compare equal whatever their counts.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>e-filing権限詳細権限設定</summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CTrackBoxLimit
        Private myLimitOn As String    'LimitOn
        Private myLimit As String      'Limit

    #Region " プロパティ "


        ''' <summary>ユーザーBOX数制限 使用/未使用</summary>
        ''' <remarks></remarks>
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal Value As String)
                myLimitOn = Value
            End Set
        End Property


        ''' <summary>ユーザーBOX数制限 数量</summary>
        ''' <remarks></remarks>
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal Value As String)
                myLimit = Value
            End Set
        End Property


    #End Region

    #Region "Constructor"
        ''' <summary>
        ''' データオブジェクトInfo
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            ' These are the same values SetDefault restores, so a new instance and a reset one
            ' compare equal.
            myLimitOn = "Off"
            myLimit = "0"
        End Sub
    #End Region


    #Region "ユーティリティ == Wildcard用 =="

        ''' <summary>シャローコピー</summary>
        ''' <returns>コピー分</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackBoxLimit

            ' Copies both strings into a new instance. Strings are immutable, so the copy shares
            ' nothing editable with this one.
            Dim objInfo As New CTrackBoxLimit
            With objInfo
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With

            Return objInfo

        End Function

        ''' <summary>プロパティ一覧一致判定</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>すべてのプロパティ一致の場合True</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTrackBoxLimit) As Boolean

            With objInfo

                ' The switch is compared case-insensitively, so "On" and "on" match.
                If Not Me.LimitOn.ToLower.Equals(.LimitOn.ToLower) Then
                    Return False
                End If
                ' The count is checked only when this object's own switch reads as on. Example:
                ' both "On" with counts "5" and "7" returns False, while both "Off" with those
                ' counts returns True.
                If ((Me.IsLimitOn) AndAlso (Not Me.Limit.Equals(.Limit))) Then
                    Return False
                End If


            End With

            Return True

        End Function

        ''' <summary>デフォルト設定</summary>
        ''' <remarks></remarks>
        Sub SetDefault()
            myLimitOn = "Off"
            myLimit = "0"
        End Sub


        ''' <summary>ユーザーBOX数制限が有効かどうか</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean

            Get
                ' Only the exact text "Off" reads as off, so "off", "On" or an empty string all
                ' read as on. Equals, by contrast, compares the switch text ignoring case.
                If Me.myLimitOn = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    'True==On
                    myLimitOn = "On"
                Else
                    myLimitOn = "Off"
                End If
            End Set
        End Property


        ''' <summary>ユーザーBOX数制限の数量</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property LimitValue() As Integer

            Get
                ' Non-numeric text reads as 0. Numeric text is converted with CInt, which rounds
                ' fractions with halves to even and throws OverflowException beyond Integer range.
                If IsNumeric(myLimit) = False Then
                    Return 0
                Else
                    Return CInt(myLimit)
                End If
            End Get
            Set(ByVal Value As Integer)
                ' Stores the decimal text, e.g. 3 becomes "3".
                myLimit = CStr(Value)
            End Set
        End Property


    #End Region
    End Class
End Namespace
