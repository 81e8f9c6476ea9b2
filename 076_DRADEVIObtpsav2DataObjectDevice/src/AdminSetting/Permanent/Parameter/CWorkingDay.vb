' Represents one calendar day setting as year, month and day text plus an enable flag, all kept as
' strings that XmlSerializer writes as elements. A new instance holds "0" for each date part and
' "False" for Enable. CWorkingDaySettingCollection converts Year and Month to numbers and matches
' them against Integer.ToString, so the date parts have to be plain decimal digits for its queries
' to work.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' 稼働日設定クラス
  ''' </summary>
  <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
  Public Class CWorkingDay

#Region "ProtectedメンバーVariables"
    ''' <summary>年</summary>
    Private myYear As String = "0"

    ''' <summary>月</summary>
    Private myMonth As String = "0"

    ''' <summary>日</summary>
    Private myDay As String = "0"

    ''' <summary>使用可/不可</summary>
    Private myEnable As String = "False"
#End Region

#Region "Propertyの定義"
    ''' <summary>年</summary>
    Public Property Year() As String
      Get
        Return Me.myYear
      End Get
      Set(ByVal value As String)
        Me.myYear = value
      End Set
    End Property

    ''' <summary>月</summary>
    Public Property Month() As String
      Get
        Return Me.myMonth
      End Get
      Set(ByVal value As String)
        Me.myMonth = value
      End Set
    End Property

    ''' <summary>日</summary>
    Public Property Day() As String
      Get
        Return Me.myDay
      End Get
      Set(ByVal value As String)
        Me.myDay = value
      End Set
    End Property

    ''' <summary>使用可/不可</summary>
    Public Property Enable() As String
      Get
        Return myEnable
      End Get
      Set(ByVal value As String)
        myEnable = value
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
    Public Function Copy() As CWorkingDay
      ' All four fields are strings, so copying each property gives a fully separate object.
      Dim retInfo As New CWorkingDay
      With retInfo
        .Year = Me.Year
        .Month = Me.Month
        .Day = Me.Day
        .Enable = Me.Enable
      End With
      Return retInfo
    End Function

    ''' <summary>
    ''' 値の比較
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>True：同一内容である/False：異なる内容である</returns>
    Public Function Equals(ByVal objInfo As CWorkingDay) As Boolean
      ' Exact, case-sensitive string comparison, so a Month of "03" differs from "3". A Nothing
      ' objInfo raises NullReferenceException.
      With objInfo
        If Not Me.Year.Equals(.Year) Then
          Return False
        End If
        If Not Me.Month.Equals(.Month) Then
          Return False
        End If
        If Not Me.Day.Equals(.Day) Then
          Return False
        End If
        If Not Me.Enable.Equals(.Enable) Then
          Return False
        End If
      End With
      Return True
    End Function

    ''' <summary>使用可/不可</summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        ' Excluded from XML. It converts the Enable text to Boolean on read and raises
        ' InvalidCastException for text that is neither a Boolean word nor a number; writing
        ' stores "True" or "False".
        Return Me.myEnable
      End Get
      Set(ByVal Value As Boolean)
        Me.myEnable = Value
      End Set
    End Property

  End Class
End Namespace
