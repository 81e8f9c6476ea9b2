' Holds the automatic power-off setting as an "On"/"Off" text flag plus a CTimeValue time,
' serialized under the XML type name AutoPowerOff. IsEnable is a Boolean view of the same text
' field and is marked XmlIgnore, so only the text reaches XML. Copy copies the flag and takes
' Time.Copy for the time, while Equals compares the flag ordinally and then defers to CTimeValue's
' Equals. Reading IsEnable can rewrite an empty flag to "Off", so calling it before Copy or Equals
' can change their outcome.
#Region " Imports "

Imports System.Xml.Serialization

#End Region

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 自動電源OFF設定詳細
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("AutoPowerOff")> _
    Public Class CAutoPowerOff

        ''' <summary> 有効 </summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary> 無効 </summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>有効無効</summary>
        Private myEnable As String = COMMON_OFF

        ''' <summary>時、分</summary>
        Private myTime As New CTimeValue


        ''' <summary>有効無効</summary>
        Public Property Enable() As String
            Get
                ' Returns the raw text; values other than COMMON_ON and COMMON_OFF are kept and
                ' returned as given.
                Return myEnable
            End Get
            Set(ByVal value As String)
                ' No normalization happens here; an empty string or Nothing is only replaced when
                ' IsEnable is read.
                myEnable = value
            End Set
        End Property

        ''' <summary>時、分</summary>
        Public Property Time() As CTimeValue
            Get
                ' The CTimeValue is created with New at construction, so it is non-Nothing unless
                ' a caller assigns Nothing.
                Return myTime
            End Get
            Set(ByVal value As CTimeValue)
                myTime = value
            End Set
        End Property


        ''' <summary>
        ''' インスタンスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CAutoPowerOff
            ' Built from a default instance whose two values are then overwritten.
            Dim objInstance As New CAutoPowerOff
            With objInstance
                .Enable = Me.Enable
                ' The time comes from CTimeValue's own Copy rather than the source's reference.
                .Time = Me.Time.Copy
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 内容が等しいかをチェックする
        ''' </summary>
        ''' <param name="objInfo">対象</param>
        ''' <returns>
        '''   true  = 等しい
        '''   false = 等しくない
        ''' </returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAutoPowerOff) As Boolean
            ' objInfo must not be Nothing; the flag is compared ordinally before the time.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf Me.Time.Equals(.Time) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 有効無効フラグアクセサ
        ''' </summary>
        ''' <remarks>XMLシリアライザの対象外となる</remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The getter writes to the field: Nothing or "" becomes "Off". For example, after
                ' Enable = "", reading IsEnable returns False and Enable then reads "Off", which
                ' also changes what Equals and the XML output see.
                If myEnable Is Nothing OrElse myEnable = String.Empty Then
                    myEnable = COMMON_OFF
                End If
                ' String.Equals is ordinal, so only "On" gives True; "on" or "ON" read as False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only COMMON_ON or COMMON_OFF, so values set this way always
                ' satisfy the test above.
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
