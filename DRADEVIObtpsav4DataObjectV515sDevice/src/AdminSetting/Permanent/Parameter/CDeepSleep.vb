' Stores the Deep Sleep setting as the string On or Off for XML serialization, with IsEnable as a
' Boolean view over the same field that the serializer ignores. The constructor starts the setting
' at Off. The IsEnable getter turns a missing or empty value back into Off before testing it.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Deep Sleepを表す
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CDeepSleep

        '' Deep Sleep
        Private myEnable As String

        Public Sub New()
            myEnable = COMMON_OFF
        End Sub

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        '' Deep Sleep の取得・設定をします
        Public Property Enable() As String
            Get
                Return myEnable
            End Get

            Set(ByVal Value As String)
                ' No check is made here, so any string, including Nothing, can be stored; only the
                ' IsEnable getter normalizes it.
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 現在のオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeepSleep
            Dim objInfo As New CDeepSleep

            With objInfo
                .Enable = Me.Enable
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 現在のオブジェクトが指定されたオブジェクトと等しいかどうか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeepSleep) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive; objInfo must not be Nothing and
                ' this object's Enable must be set, or the call throws.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function


        ''' <summary>
        ''' DeepSleepのOn/Off
        ''' </summary>
        ''' <value></value>
        ''' <returns>
        ''' True：On False:Off
        ''' </returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If myEnable Is Nothing OrElse myEnable = String.Empty Then
                    ' Reading has a side effect: the stored value is rewritten to Off, so a later
                    ' Enable read returns Off instead of Nothing or empty.
                    myEnable = COMMON_OFF
                End If

                ' Only the exact text On counts as enabled; on, ON or any other value reads as
                ' False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal _value As Boolean)
                If _value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If

            End Set
        End Property
    End Class

End Namespace
