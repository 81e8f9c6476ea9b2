' Stores one on/off flag as the text "True" or "False", defaulting to False. The flag is exposed
' both as the serialized Enable string and as the XmlIgnore Boolean IsEnable over the same field.
' Copy and Equals work on the string only.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' ダイヤルトーン設定
    ''' </summary>
    <XmlType(namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesCircuitMonitorSound
        ''' <summary>
        ''' CStr(False) yields "False", which CBool in IsEnable reads back as False.
        ''' </summary>
        Private myEnable As String = CStr(False)

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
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
                ' Writes the standard text, so Enable becomes exactly "True" or "False" after any
                ' set through IsEnable.
                myEnable = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' copy
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CMultiLinesCircuitMonitorSound
            Dim objInfo As New CMultiLinesCircuitMonitorSound

            With objInfo
                .Enable = Me.Enable
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMultiLinesCircuitMonitorSound) As Boolean
            With objInfo

                ' The comparison is on text, so an Enable of "false" differs from "False" even
                ' though IsEnable returns False for both.
                If Not Enable.Equals(.Enable) = True Then
                    Return False
                End If
                Return True
            End With
        End Function
    End Class
End Namespace
