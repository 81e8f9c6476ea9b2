' Holds one On/Off switch as the string SendSetting, with IsSendSetting as a Boolean view over the
' same field. Only the string goes to XML, because the Boolean view carries XmlIgnore; Copy and
' Equals work on the string alone.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter

Namespace AdminSetting.Permanent.Parameter

    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")>
    Public Class CFunctionCountSetting

        Private mySendSetting As String

        Public Const Common_Off As String = "Off"
        Public Const Common_On As String = "On"

        Public Property SendSetting() As String
            Get
                Return mySendSetting
            End Get
            Set(ByVal value As String)
                mySendSetting = value
            End Set
        End Property

        Public Sub New()
            mySendSetting = Common_Off
        End Sub

        Public Function Copy() As CFunctionCountSetting
            Dim returnValue As New CFunctionCountSetting

            With returnValue
                .SendSetting = SendSetting
            End With

            Return returnValue
        End Function

        Public Function Equals(ByVal objInfo As CFunctionCountSetting) As Boolean
            With objInfo
                ' Compares the raw strings, so "" and "Off" differ here even though both read as
                ' False through IsSendSetting.
                If SendSetting.Equals(.SendSetting) = False Then Return False

            End With

            Return True
        End Function

        ''' <summary>
        ''' Reading this normalizes the field: Nothing or "" becomes "Off" and the getter returns
        ''' False, so after one read SendSetting reports "Off". Only the exact text "On" gives True,
        ''' while "on" or "ON" gives False. Setting True or False writes "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSendSetting() As Boolean
            Get
                If String.IsNullOrEmpty(mySendSetting) Then
                    mySendSetting = CFunctionCountSetting.Common_Off
                End If

                If mySendSetting.Equals(CFunctionCountSetting.Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySendSetting = CFunctionCountSetting.Common_On
                Else
                    mySendSetting = CFunctionCountSetting.Common_Off
                End If
            End Set
        End Property

    End Class

End Namespace
