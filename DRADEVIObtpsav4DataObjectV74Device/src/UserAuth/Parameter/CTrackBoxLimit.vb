' Keeps a box-count limit and its on/off switch as text for XML, with the switch written as one of
' the CServerSetting constants COMMON_ON or COMMON_OFF rather than Boolean text. IsLimitOn and
' LimitValue give typed views of the two strings and are ignored by XmlSerializer; SetDefault
' restores the same off-and-"0" state the constructor sets.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' ボックス数制限のクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CTrackBoxLimit

        Private myLimitOn As String
        Private myLimit As String

        ''' <summary>
        ''' ボックス数制限をつけるか否か
        ''' </summary>
        ''' <value>On/Off</value>
        ''' <returns>On/Off</returns>
        ''' <remarks>On/Off</remarks>
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal value As String)
                myLimitOn = value
            End Set
        End Property

        ''' <summary>
        ''' ボックス数の制限
        ''' </summary>
        ''' <value>制限</value>
        ''' <returns>制限</returns>
        ''' <remarks>制限</remarks>
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal value As String)
                myLimit = value
            End Set
        End Property

        ''' <summary>
        ''' ボックス数制限の初期化
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both fields start non-Nothing, so Equals can call String.Equals on this instance's
            ' values.
            myLimitOn = CServerSetting.COMMON_OFF
            myLimit = "0"

        End Sub

        ''' <summary>
        ''' ボックス数制限の内容を複製する
        ''' </summary>
        ''' <returns>制限</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackBoxLimit

            Dim objTracks As New CTrackBoxLimit

            With objTracks
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With

            Return objTracks

        End Function

        ''' <summary>
        ''' ボックス数制限の内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較制限クラス</param>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrackBoxLimit) As Boolean

            With objInfo

                ' The raw switch text is compared, not IsLimitOn, so two different strings that
                ' both read as on still make the objects unequal; objInfo must not be Nothing.
                If Not Me.LimitOn.Equals(.LimitOn) Then
                    Return False
                End If

                ' The limit text matters only while the switch is on: two off objects with limits
                ' "0" and "20" compare equal.
                If Me.IsLimitOn Then
                    If Not Me.Limit.Equals(.Limit) Then
                        Return False
                    End If
                End If

            End With
            Return True

        End Function

        ''' <summary>
        ''' ボックス数制限の初期化
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myLimitOn = CServerSetting.COMMON_OFF
            myLimit = "0"
        End Sub

        ''' <summary>
        ''' ボックス数制限のOn/Offを決められた型で返却
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>On/Off</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
         Public Property IsLimitOn() As Boolean
            Get
                ' Only the exact COMMON_OFF text reads as off; the = comparison is case-sensitive
                ' under the default binary compare, and every other value, including unexpected
                ' text, reads as on.
                If myLimitOn = CServerSetting.COMMON_OFF Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' The setter always stores one of the two constants, so a switch set through
                ' LimitOn in another form is normalised once written back through here.
                If value Then
                    myLimitOn = CServerSetting.COMMON_ON
                Else
                    myLimitOn = CServerSetting.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 決められた型でボックス数制限を返却
        ''' </summary>
        ''' <value>Integer</value>
        ''' <returns>制限</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
         Public Property LimitValue() As Integer
            Get
                ' Non-numeric text reads as 0 and numeric text is rounded by CInt, so "7" gives 7;
                ' text beyond the Integer range makes CInt throw OverflowException.
                If IsNumeric(Me.myLimit) Then
                    Return CInt(Me.myLimit)
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Integer)
                Me.myLimit = CStr(value)
            End Set
        End Property
    End Class
End Namespace
