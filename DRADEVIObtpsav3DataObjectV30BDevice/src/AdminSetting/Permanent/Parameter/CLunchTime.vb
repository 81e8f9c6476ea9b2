' Represents a lunch-time setting: an enable flag kept as text, plus on and off times held in
' CCommonTimeAccessValue objects. XmlSerializer writes Enable, OnTime and OffTime, while IsEnable
' is excluded and only converts the same stored text to and from Boolean. Copy and Equals hand the
' two time objects to their own Copy and Equals. Both time properties must therefore be
' non-Nothing when either method is called.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' ランチタイム設定
    ''' </summary>
    <XmlType(namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CLunchTime
        ''' <summary>
        ''' The default "False" lets IsEnable be read on a new instance; CBool parses "True" and
        ''' "False", while a text such as "" raises InvalidCastException.
        ''' </summary>
        Private myEnable As String = "False"
        Private myOnTime As New CCommonTimeAccessValue
        Private myOffTime As New CCommonTimeAccessValue

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property OnTime() As CCommonTimeAccessValue
            Get
                Return myOnTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                myOnTime = Value
            End Set
        End Property
        Public Property OffTime() As CCommonTimeAccessValue
            Get
                Return myOffTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                myOffTime = Value
            End Set
        End Property
        '=========================================================================
        ' サービス様向けコード（flow エラー GUI.Fax.Scan_To_Mail の発生を抑止する）
        '=========================================================================
        <XmlIgnoreAttribute()> Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False", so after a set through IsEnable the Enable text
                ' is one of those two exact strings.
                myEnable = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' copy
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CLunchTime
            Dim objInfo As New CLunchTime

            With objInfo
                .Enable = Me.Enable
                ' The time objects go through their own Copy rather than being assigned, unlike
                ' the Enable string.
                .OnTime = Me.OnTime.Copy
                .OffTime = Me.OffTime.Copy
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLunchTime) As Boolean
            With objInfo

                If Not Enable.Equals(.Enable) = True Then
                    Return False
                End If
                If Not Me.OnTime.Equals(.OnTime) = True Then
                    Return False
                End If
                If Not Me.OffTime.Equals(.OffTime) = True Then
                    Return False
                End If
                Return True
            End With
        End Function
    End Class
End Namespace
