' Describes the timer for one day of the week: an enable flag kept as the text "True" or "False",
' a day code, and on and off times held as CCommonTimeAccessValue objects created with the
' instance. XmlSerializer writes Enable as a string element, while IsEnable, marked XmlIgnore,
' offers the same field to code as a Boolean. Copy and Equals pass over the same four properties
' and hand the two time values to CCommonTimeAccessValue's own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' 週間タイマー設定クラス
  ''' </summary>
  <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
  Public Class CWeeklyTimerSetting

    ''' <summary>
    ''' 月曜日
    ''' </summary>
    Public Const Week_Monday As String = "Mon"

    ''' <summary>
    ''' 火曜日
    ''' </summary>
    Public Const Week_Tuesday As String = "Tue"

    ''' <summary>
    ''' 水曜日
    ''' </summary>
    Public Const Week_Wednesday As String = "Wed"

    ''' <summary>
    ''' 木曜日
    ''' </summary>
    Public Const Week_Thursday As String = "Thu"

    ''' <summary>
    ''' 金曜日
    ''' </summary>
    Public Const Week_Friday As String = "Fri"

    ''' <summary>
    ''' 土曜日
    ''' </summary>
    Public Const Week_Saturday As String = "Sat"

    ''' <summary>
    ''' 日曜日
    ''' </summary>
    Public Const Week_Sunday As String = "Sun"

#Region "ProtectedメンバーVariables"
    ''' <summary>使用可/不可</summary>
    Private myEnable As String = "False"

    ''' <summary>曜日</summary>
    Private myWeek As String = ""

    ''' <summary>実効時間</summary>
    Private myOnTime As New CCommonTimeAccessValue

    ''' <summary>無効時間</summary>
    Private myOffTime As New CCommonTimeAccessValue
#End Region

#Region "Propertyの定義"
    ''' <summary>使用可/不可</summary>
    Public Property Enable() As String
      Get
        Return Me.myEnable
      End Get
      Set(ByVal value As String)
        Me.myEnable = value
      End Set
    End Property

    ''' <summary>曜日</summary>
    Public Property Week() As String
      Get
        Return Me.myWeek
      End Get
      Set(ByVal value As String)
        Me.myWeek = value
      End Set
    End Property

    ''' <summary>開始時間</summary>
    Public Property OnTime() As CCommonTimeAccessValue
      Get
        Return Me.myOnTime
      End Get
      Set(ByVal value As CCommonTimeAccessValue)
        Me.myOnTime = value
      End Set
    End Property

    ''' <summary>終了時間</summary>
    Public Property OffTime() As CCommonTimeAccessValue
      Get
        Return Me.myOffTime
      End Get
      Set(ByVal value As CCommonTimeAccessValue)
        Me.myOffTime = value
      End Set
    End Property
#End Region

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

    End Sub


    ''' <summary>
    ''' 値のコピーを返す
    ''' </summary>
    ''' <returns>クラスのコピー</returns>
    Public Function Copy() As CWeeklyTimerSetting
      ' The time objects go through their Copy method rather than being assigned, so the copy does
      ' not hold the same OnTime or OffTime reference as this instance.
      Dim retInfo As New CWeeklyTimerSetting
      With retInfo
        .Enable = Me.Enable
        .Week = Me.Week
        .OnTime = Me.OnTime.Copy
        .OffTime = Me.OffTime.Copy
      End With
      Return retInfo
    End Function

    ''' <summary>
    ''' 値の比較
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>True：同一内容である/False：異なる内容である</returns>
    Public Function Equals(ByVal objInfo As CWeeklyTimerSetting) As Boolean
      ' Enable and Week are compared as exact, case-sensitive strings, so "true" and "True" differ
      ' even though IsEnable reads both as True. OnTime and OffTime use
      ' CCommonTimeAccessValue.Equals, and a Nothing objInfo raises NullReferenceException when
      ' its members are read.
      With objInfo
        If Not Me.Enable.Equals(.Enable) Then
          Return False
        End If
        If Not Me.Week.Equals(.Week) Then
          Return False
        End If
        If Not Me.OnTime.Equals(.OnTime) Then
          Return False
        End If
        If Not Me.OffTime.Equals(.OffTime) Then
          Return False
        End If
      End With
      Return True
    End Function


    ''' <summary>使用可/不可</summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        ' Visual Basic converts the stored text to Boolean on read, so "True" or "False" in any
        ' letter case, or a numeric string, converts. Any other text, including an empty string,
        ' raises InvalidCastException.
        Return Me.myEnable
      End Get
      Set(ByVal Value As Boolean)
        ' Writing a Boolean stores "True" or "False", so setting IsEnable and then reading Enable
        ' gives exactly that text.
        Me.myEnable = Value
      End Set
    End Property

  End Class
End Namespace
