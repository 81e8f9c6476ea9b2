' Holds one day-of-week timer entry: an enabled flag kept as text, a day code, on and off times,
' and an edit flag. IsEnable reads and writes the same text field as a Boolean, and the XML
' serializer skips it, so serialized data carries only Enable. Copy builds a new instance field by
' field, and Equals compares the fields in turn, stopping at the first difference. Entries are
' stored in CWeeklyTimerSettingCollection and found there by matching Week against one of the day
' codes below.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    '*****************************************************************************
    '*　機能：WeeklyTimerSetting
    '*****************************************************************************
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWeeklyTimerSetting

        ''' <summary>
        ''' Day codes for Week; GetItemByWeek in the collection compares Week with the = operator,
        ''' so a lookup with "Mon" finds only an entry whose Week holds that text.
        ''' </summary>
        Public Const Week_Monday As String = "Mon"
        Public Const Week_Tuesday As String = "Tue"
        Public Const Week_Wednesday As String = "Wed"
        Public Const Week_Thursday As String = "Thu"
        Public Const Week_Friday As String = "Fri"
        Public Const Week_Saturday As String = "Sat"
        Public Const Week_Sunday As String = "Sun"

        '----------------------------------------------
        ' Activate
        '----------------------------------------------
        Private myEnable As String = "False"

        ''' <summary>   'ActivateRole
        ''' ブロック削除対応
        ''' Enableフィールドのプロパティを削除しました.
        ''' String型TRUE、FALSEで返しているEnableフィールドを元本が同じ
        ''' Boolean型TRUE、FALSEになるようIsEnableのプロパティを追加しました.
        ''' </summary>
        Public Property Enable() As String
            Get
                ' Returns the raw text, which starts as "False", so a new instance also reads as
                ' disabled through IsEnable.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property


        '----------------------------------------------
        ' Week
        '----------------------------------------------
        Private myWeek As String = ""

        ''' <summary>
        ''' Week is not validated; it defaults to an empty string, and Equals calls Week.Equals, so
        ''' Week must hold a string, not Nothing, when instances are compared.
        ''' </summary>
        Public Property Week() As String
            Get
                Return myWeek
            End Get
            Set(ByVal Value As String)
                myWeek = Value
            End Set
        End Property

        '----------------------------------------------
        ' OnTime
        '----------------------------------------------
        Private myOnTime As CCommonTimeAccessValue = New CCommonTimeAccessValue()

        ''' <summary>
        ''' Each instance starts with its own time object, but the setter stores the given
        ''' reference, so two settings can share one time object unless Copy is used.
        ''' </summary>
        Public Property OnTime() As CCommonTimeAccessValue
            Get
                Return myOnTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                myOnTime = Value
            End Set
        End Property

        '----------------------------------------------
        ' OffTime
        '----------------------------------------------
        Private myOffTime As CCommonTimeAccessValue = New CCommonTimeAccessValue()

        Public Property OffTime() As CCommonTimeAccessValue
            Get
                Return myOffTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                myOffTime = Value
            End Set
        End Property

        '----------------------------------------------
        ' IsEditFlag
        '----------------------------------------------
        Private myIsEditFlag As Boolean = False

        ''' <summary>
        ''' IsEditFlag takes part in both Copy and Equals, so two entries with the same schedule but
        ''' different flags compare unequal.
        ''' </summary>
        Public Property IsEditFlag() As Boolean
            Get
                Return myIsEditFlag
            End Get
            Set(ByVal Value As Boolean)
                myIsEditFlag = Value
            End Set
        End Property


        '----------------------------------------------
        ' Constructor
        ' Create a new instance
        '----------------------------------------------
        Public Sub New()
            ' BodyAction:
            ' This constructor currently does nothing.

        End Sub

        '****************************************************************************
        '*　機能：オブジェクトのコピーを作成するメソッド
        '*　引数：なし
        '*　戻値：複製されたオブジェクト
        '****************************************************************************
        Public Function Copy() As CWeeklyTimerSetting

            ' CopyTo a new instance 
            Dim instance As New CWeeklyTimerSetting

            With instance
                ' copy from this
                .Enable = Enable
                .Week = Week
                ' The copy holds the objects returned by OnTime.Copy and OffTime.Copy rather than
                ' the references held here.
                .OnTime = OnTime.Copy()
                .OffTime = OffTime.Copy()
                .IsEditFlag = IsEditFlag
            End With

            ' Return
            Return instance

        End Function

        '****************************************************************************
        '*　機能：オブジェクトの等価演算を行うメソッド
        '*　引数：比較するオブジェクト
        '*　戻値：TRUE, FALSE
        '****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CWeeklyTimerSetting) As Boolean

            ' check
            With objInfo
                ' Enable
                If Not (Me.IsEnable.Equals(.IsEnable)) Then
                    ' objInfo must not be Nothing, since the With block reads its members. Enable
                    ' is compared through IsEnable, so "True" and "true" count as equal, while
                    ' text that CBool cannot convert on either side makes the comparison throw.
                    Return False
                End If

                ' Week
                If Not (Me.Week.Equals(.Week)) Then
                    ' Checks run in the order Enable, Week, OnTime, OffTime, IsEditFlag, and the
                    ' first mismatch ends the method.
                    Return False
                End If

                ' OnTime
                If Not (Me.OnTime.Equals(.OnTime)) Then
                    Return False
                End If

                ' OffTime
                If Not (Me.OffTime.Equals(.OffTime)) Then
                    Return False
                End If

                ' IsEditFlag
                If Not (Me.IsEditFlag.Equals(.IsEditFlag)) Then
                    Return False
                End If

            End With

            ' Reached only when all five fields matched.
            Return True
        End Function

        '''--------------------------------------------------------------------
        ''' ブロック削除対応プロパティ追加
        '''   String型TRUE、FALSE で保持しているEnableフィールドを
        '''   元本が同じBoolean型TRUE、FALSEにするプロパティです 
        '''--------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text. For example, Enable set to "TRUE" reads back as
                ' True, but text it cannot convert, including an empty string, throws here.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) stores "True", so a value set through IsEnable is serialized through
                ' Enable as "True" or "False".
                myEnable = CStr(Value)
            End Set
        End Property

    End Class '  Class CWeeklyTimerSetting

End Namespace
