' Groups a print-on text setting with a start time and an end time for XML serialization, each
' time held as a CCommonTimeAccessValue object. The constructor gives the text an empty string and
' creates a separate time object for each end, so Copy and Equals can call into the time objects
' straight away. Copy duplicates the time values through their own Copy method. Equals compares
' the text first, then hands each time comparison to CCommonTimeAccessValue.Equals, stopping at
' the first difference.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter

    ' ************************************************************************************************
    ''' <summary>
    ''' ナイトタイム
    ''' </summary>
    ''' <remarks></remarks>
    ' ************************************************************************************************
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CNightTime

#Region "フィールド定義"

        ' --- <PrintOn> ---
        ' *******************************************************************************************
        ' * クラス名      :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNightTime
        ' * メンバーフィールド(1) :  Private myPrintOn As string
        ' *******************************************************************************************
        ' --- </PrintOn> ---
        Private myPrintOn As String

        ' --- <HP> ---
        ' *******************************************************************************************
        ' * クラス名      :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNightTime
        ' * メンバーフィールド(2) :  Private myStartTime As CCommonTimeAccessValue ([開始時刻])
        ' *******************************************************************************************
        ' --- </HP> ---
        Private myStartTime As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonTimeAccessValue

        ' --- <HP> ---
        ' *******************************************************************************************
        ' * クラス名      :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNightTime
        ' * メンバーフィールド(3) :  Private myEndTime As CCommonTimeAccessValue (終了時刻)
        ' *******************************************************************************************
        ' --- </HP> ---
        Private myEndTime As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonTimeAccessValue

#End Region

#Region "プロパティ定義"

        ' --- <HP> ---
        ' *******************************************************************************************
        ' * クラス名      :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNightTime
        ' * プロパティ名(1) :  public PrintOn
        ' * [機能]     :  する/しないにアクセスします。
        ' * [戻り値]    ： String
        ' * [備考]      ：　なし　
        ' *******************************************************************************************
        ' --- </HP> ---
        Public Property PrintOn() As String
            Set(ByVal Value As String)
                ' Free text with no check; the empty string from the constructor is its only
                ' default.
                Me.myPrintOn = Value
            End Set
            Get
                Return Me.myPrintOn
            End Get
        End Property

        ' --- <HP> ---
        ' *******************************************************************************************
        ' * クラス名      :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNightTime
        ' * プロパティ名(2) :  public StartTime
        ' * [機能]     :  開始時刻にアクセスします。
        ' * [戻り値]    ： CCommonTimeAccessValue
        ' * [備考]      ：　なし　
        ' *******************************************************************************************
        ' --- </HP> ---
        Public Property StartTime() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonTimeAccessValue
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonTimeAccessValue)
                ' Keeps the reference it is given, so the caller and this object share one time
                ' object from then on. Nothing is accepted, but it makes Copy and Equals on this
                ' instance throw.
                Me.myStartTime = Value
            End Set
            Get
                ' Returns the held reference itself, so changes made through the returned object
                ' alter this setting.
                Return Me.myStartTime
            End Get
        End Property
        ' --- <HP> ---
        ' *******************************************************************************************
        ' * クラス名      :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNightTime
        ' * プロパティ名(3) :  public EndTime
        ' * [機能]     :  終了時刻にアクセスします。
        ' * [戻り値]    ： CCommonTimeAccessValue
        ' * [備考]      ：　なし　
        ' *******************************************************************************************
        ' --- </HP> ---
        Public Property EndTime() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonTimeAccessValue
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonTimeAccessValue)
                ' Same sharing rule as StartTime: the passed object is kept by reference, not
                ' duplicated.
                Me.myEndTime = Value
            End Set
            Get
                ' Also hands back the held reference, not a copy.
                Return Me.myEndTime
            End Get
        End Property

#End Region

#Region "コンストラクター"
        ' *******************************************************************************************
        ' * クラス名      :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNightTime
        ' * コンストラクタ(1)：Public Sub New()
        ' *　[機能]     :  プロパティの初期化します。
        ' *　[戻り値]    ： なし
        ' *　[備考]      ：　なし　
        ' *******************************************************************************************
        Public Sub New()
            Me.myPrintOn = ""
            ' Each end gets its own new time object, so StartTime and EndTime do not start out as
            ' the same instance and can be changed separately.
            Me.myStartTime = New Common.CCommonTimeAccessValue
            Me.myEndTime = New Common.CCommonTimeAccessValue
        End Sub
#End Region

#Region "コピー関数"
        ' *******************************************************************************************
        ' * クラス名      :  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNightTime
        ' * 関数(1)名   ：   Public Function Copy() As CNightTimeを作ります.
        ' * [機能]     ： 入力された値が送出します。 
        ' * [戻り値]    ： CNightTime
        ' * [備考]      ： なし
        ' *******************************************************************************************
        Public Function Copy() As CNightTime
            ' The new instance starts with its own default time objects, which the assignments
            ' below then replace.
            Dim objInfo As New CNightTime

            With objInfo
                .PrintOn = Me.PrintOn
                ' Times go through CCommonTimeAccessValue.Copy rather than plain assignment, which
                ' would leave the clone and this object holding the same time instances.
                .StartTime = Me.StartTime.Copy
                .EndTime = Me.EndTime.Copy
            End With

            Return objInfo
        End Function
#End Region

#Region "Equalsファンクション"

        ' -------------------------------------------------------------------
        ' 　機能：CNightTime の値が等しいかどうかを判断します。
        ' 　引数：[In] objInfo：対象となる値
        ' 　戻値：等しい場合、true
        ' -------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CNightTime) As Boolean
            ' objInfo must not be Nothing. PrintOn is compared ordinally and case-sensitively, so
            ' a value and its upper-case form count as different.
            With objInfo
                If Not Me.PrintOn.Equals(.PrintOn) Then
                    Return False
                End If

                ' Whether two times match is decided entirely by CCommonTimeAccessValue.Equals;
                ' this class adds no rule of its own for the time fields.
                If Not Me.StartTime.Equals(.StartTime) Then
                    Return False
                End If

                If Not Me.EndTime.Equals(.EndTime) Then
                    Return False
                End If

            End With
            ' Reached only when the text and both times compare equal.
            Return True
        End Function

#End Region

    End Class
End Namespace
