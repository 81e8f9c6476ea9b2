' Holds one weekly timer entry, serialized as XML. It has an Enable flag and a Week day as
' strings, plus on and off times held in CCommonTimeAccessValue objects. Copy and the Equals
' overload compare and copy the strings directly and hand the two time objects to that type's own
' Copy and Equals. IsEnable is an XML-ignored Boolean view over the same Enable text, so setting
' either property changes what the other reads.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
'--------------------------------------------------------------------------------------------------------------------
' Class Outline:10.49.	システム設定 (Parameter)
'--------------------------------------------------------------------------------------------------------------------
''' <summary>
''' 10.49.	システム設定
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
Public Class CWeeklyTimerSetting

#Region "変数 Property"
    ''' <summary>
    ''' Starts as "False" so IsEnable can convert a new instance's flag without failing.
    ''' </summary>
    Private myEnable As String = "False"
    Private myWeek As String = ""
    ''' <summary>
    ''' Both time objects are built with the instance, so Copy and Equals can call into them on a
    ''' fresh object.
    ''' </summary>
    Private myOnTime As New CCommonTimeAccessValue
    Private myOffTime As New CCommonTimeAccessValue
#End Region

#Region "定数定義"
    ''' <summary>
    ''' Week stores any string; nothing in this class checks it against these three-letter day
    ''' texts.
    ''' </summary>
    Public Const Week_Monday As String = "Mon"
    Public Const Week_Tuesday As String = "Tue"
    Public Const Week_Wednesday As String = "Wed"
    Public Const Week_Thursday As String = "Thu"
    Public Const Week_Friday As String = "Fri"
    Public Const Week_Saturday As String = "Sat"
    Public Const Week_Sunday As String = "Sun"
#End Region

#Region "Property"

    ''' <summary>Enable Property</summary>
    ''' <value>Enableにセットする値</value>
    ''' <returns>Enableプロパティの値</returns>
    Public Property Enable() As [String]
        Get
            Return myEnable
        End Get
        Set(ByVal value As [String])
            myEnable = value
        End Set
    End Property

    ''' <summary>Week Property</summary>
    ''' <value>Weekにセットする値</value>
    ''' <returns>Weekプロパティの値</returns>
    Public Property Week() As [String]
        Get
            Return myWeek
        End Get
        Set(ByVal value As [String])
            myWeek = value
        End Set
    End Property


    ''' <summary>OnTime Property</summary>
    ''' <value>OnTimeにセットする値</value>
    ''' <returns>OnTimeプロパティの値</returns>
    Public Property OnTime() As CCommonTimeAccessValue
        Get
            Return myOnTime
        End Get
        Set(ByVal value As CCommonTimeAccessValue)
            myOnTime = value
        End Set
    End Property


    ''' <summary>OffTime Property</summary>
    ''' <value>OffTimeにセットする値</value>
    ''' <returns>OffTimeプロパティの値</returns>
    Public Property OffTime() As CCommonTimeAccessValue
        Get
            Return myOffTime
        End Get
        Set(ByVal value As CCommonTimeAccessValue)
            myOffTime = value
        End Set
    End Property

#End Region

#Region "Method"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns>複製情報</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CWeeklyTimerSetting
        Dim copyInfo As New CWeeklyTimerSetting
        With copyInfo
            .Enable = Enable
            .Week = Week
            ' Clones through CCommonTimeAccessValue.Copy rather than handing over the same
            ' reference.
            .OnTime = OnTime.Copy
            .OffTime = OffTime.Copy
        End With
        Return copyInfo
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <returns>true:一致 false:不一致</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CWeeklyTimerSetting) As Boolean
        With objInfo
            If Not (Enable.Equals(.Enable)) Then
                Return False
            End If
            If Not (Week.Equals(.Week)) Then
                Return False
            End If
            ' CCommonTimeAccessValue's Equals decides how the on and off times match.
            If Not (OnTime.Equals(.OnTime)) Then
                Return False
            End If
            If Not (OffTime.Equals(.OffTime)) Then
                Return False
            End If
            Return True
        End With
    End Function

#End Region

#Region "IsMethod"

    ''' <summary>
    ''' Enable check
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As [Boolean]
        Get
            ' CBool parses the text case-insensitively, so "False", "true" and "TRUE" all convert.
            ' Empty or non-Boolean text throws InvalidCastException.
            Return CBool(myEnable)
        End Get
        Set(ByVal value As [Boolean])
            ' CStr writes back "True" or "False", so after a set through IsEnable the Enable text
            ' has that spelling. For example, IsEnable = True stores "True".
            myEnable = CStr(value)
        End Set
    End Property

#End Region

End Class
End Namespace
