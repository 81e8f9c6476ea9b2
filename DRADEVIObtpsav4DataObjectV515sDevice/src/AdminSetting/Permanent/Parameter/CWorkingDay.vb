' Holds one calendar day: year, month, day and an enabled flag, each kept as text for XML.
' IsEnable gives a Boolean view of the same Enable field and is skipped by the serializer. Copy
' assigns each field to a new instance. Equals compares the date text exactly and the flag by
' value. CWorkingDaySettingCollection parses Year and Month for its range getters and matches them
' as text when selecting a month.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    '*****************************************************************************
    '*　機能：WorkingDay情報を一まとめにした構造体
    '*****************************************************************************
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWorkingDay

        ''' <summary>
        ''' Defaults to "0". The collection parses Year with Convert.ToInt32 and matches it against
        ''' Int32.ToString, so it must be plain digits with no leading zeros.
        ''' </summary>
        Private myYear As String = "0"

        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property

        ''' <summary>
        ''' Same rule as Year. GetMonthlySetting with month 3 looks for "3", so an entry stored as
        ''' "03" is not returned.
        ''' </summary>
        Private myMonth As String = "0"

        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property

        ''' <summary>
        ''' Day is only compared as text here; "5" and "05" are different days to Equals.
        ''' </summary>
        Private myDay As String = "0"

        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property

        Private myEnable As String = "False"

        ''' <summary>   'ActivateRole
        ''' ブロック削除対応
        ''' Enableフィールドのプロパティを削除しました.
        ''' String型TRUE、FALSEで返しているEnableフィールドを元本が同じ
        ''' Boolean型TRUE、FALSEになるようIsEnableのプロパティを追加しました.
        ''' </summary>
        Public Property Enable() As String
            Get
                ' Raw text, "False" until set; IsEnable parses it.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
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
        Public Function Copy() As CWorkingDay

            ' CopyTo a new instance 
            Dim instance As New CWorkingDay

            ' Strings cannot be changed in place, so assigning them directly gives a copy that is
            ' independent of this one.
            With instance
                ' copy from this
                .Year = Year
                .Month = Month
                .Day = Day
                .Enable = Enable
            End With

            ' Return
            Return instance

        End Function

        '****************************************************************************
        '*　機能：オブジェクトの等価演算を行うメソッド
        '*　引数：比較するオブジェクト
        '*　戻値：TRUE, FALSE
        '****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CWorkingDay) As Boolean

            ' check
            With objInfo
                ' Year
                If Not (Me.Year.Equals(.Year)) Then
                    ' objInfo must not be Nothing, and the date fields must hold strings, since
                    ' String.Equals is called on them. The comparison is exact, so "3" and "03"
                    ' differ.
                    Return False
                End If

                ' Month
                If Not (Me.Month.Equals(.Month)) Then
                    Return False
                End If

                ' Day
                If Not (Me.Day.Equals(.Day)) Then
                    Return False
                End If

                ' Enable
                If Not (Me.IsEnable.Equals(.IsEnable)) Then
                    ' Compared through IsEnable, so "false" and "False" are equal, while text that
                    ' CBool cannot convert throws.
                    Return False
                End If
            End With

            ' True only when Year, Month, Day and the enabled state all match.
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
                ' CBool parses the stored text and throws when it cannot convert it.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", which is what gets serialized.
                myEnable = CStr(Value)
            End Set
        End Property


    End Class ' CWorkingDay

End Namespace
