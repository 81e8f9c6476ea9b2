' Groups the power saving settings: a LowPower object, a SleepMode object, and a string key whose
' known values are the two public constants. The class serialises under the XML type name Power.
' The constructor creates both mode objects and picks the LowPower constant as the key. Copy
' duplicates the mode objects through their own Copy and carries the key string across. Equals
' checks low power, then sleep mode, then the key, and returns False at the first difference.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 節電設定を扱うクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Power")> _
    Public Class CPower

#Region "変数定数"
        Private myLowPower As Permanent.Parameter.CLowPower
        Private mySleepMode As Permanent.Parameter.CSleepMode
        ''' <summary>
        ''' The setter does not check this value, so any string, including Nothing, can be stored.
        ''' Equals then calls String.Equals on it, which throws when this side holds Nothing.
        ''' </summary>
        Private mySavePowerKey As String
        ''' <summary>
        ''' These two constants are the only key values this class itself produces; the constructor
        ''' uses the first.
        ''' </summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' 低電力モードを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LowPower() As Permanent.Parameter.CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As Permanent.Parameter.CLowPower)
                myLowPower = Value
            End Set
        End Property
        ''' <summary>
        ''' SleepModeを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SleepMode() As Permanent.Parameter.CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal Value As Permanent.Parameter.CSleepMode)
                mySleepMode = Value
            End Set
        End Property
        ''' <summary>
        ''' SavePowerKeyを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SavePowerKey() As String
            Get
                Return mySavePowerKey
            End Get
            Set(ByVal Value As String)
                mySavePowerKey = Value
            End Set
        End Property
#End Region

#Region "パブリックメソッド(コンストラクタ)"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            myLowPower = New Permanent.Parameter.CLowPower()
            mySleepMode = New Permanent.Parameter.CSleepMode()
            ' Because the default is fixed, two freshly built instances compare equal on the key.
            mySavePowerKey = SavePowerKey_LowPower
        End Sub
#End Region

#Region "パブリックメソッド(その他)"
        ''' <summary>
        ''' 節電情報クラスの値をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPower
            Dim myObject As New CPower()
            With myObject
                ' The mode objects go through their own Copy, while the key string is assigned
                ' directly, which is enough because .NET strings are immutable.
                .LowPower = Me.LowPower.Copy()
                .SleepMode = Me.SleepMode.Copy()
                .SavePowerKey = Me.SavePowerKey
            End With
            Return myObject
        End Function

        ''' <summary>
        ''' このオブジェクトと指定されたオブジェクトの値を比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>EqualならTrue</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPower) As Boolean
            ' objInfo must not be Nothing, and neither may any member on this side, since each
            ' line calls Equals on this instance's member.
            With objInfo
                If Me.LowPower.Equals(.LowPower) = False Then Return False
                If Me.SleepMode.Equals(.SleepMode) = False Then Return False
                ' String.Equals is ordinal and case-sensitive, so "lowpower" does not match
                ' "LowPower".
                If Me.SavePowerKey.Equals(.SavePowerKey) = False Then Return False
                Return True
            End With
        End Function
#End Region

    End Class

End Namespace
