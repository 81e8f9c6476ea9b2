' Holds six I-Fax report print switches, each stored as "True" or "False" text, which is the form
' XML serialization keeps. Each switch has a Boolean wrapper, hidden from XML, that reads the text
' with CBool and writes it with CStr. Copy duplicates the six strings, and Equals compares them in
' the same order, stopping at the first difference. A new switch needs its string property, its
' wrapper, a Copy line and an Equals check.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' I-Faxの送受信レポート設定
    ''' </summary>
    <XmlType(namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CIfaxPermanentReport
        ''' <summary>
        ''' CStr(True) and CStr(False) produce "True" and "False", so five switches start as True
        ''' and only DsnMessagePrint starts as False.
        ''' </summary>
        Private myMdnMessagePrint As String = CStr(True)
        Private myDsnMessagePrint As String = CStr(False)
        Private myMailBodyPrint As String = CStr(True)
        Private myErrorMailPrint As String = CStr(True)
        Private mySendErrorReportPrint As String = CStr(True)
        Private myReceiveErrorReportPrint As String = CStr(True)

        ' MDN MESSAGE Print 
        Public Property MdnMessagePrint() As String
            Get
                Return myMdnMessagePrint
            End Get
            Set(ByVal Value As String)
                myMdnMessagePrint = Value
            End Set
        End Property

        ' DSN MESSAGE Print 
        Public Property DsnMessagePrint() As String
            Get
                Return myDsnMessagePrint
            End Get
            Set(ByVal Value As String)
                myDsnMessagePrint = Value
            End Set
        End Property

        ' Mail BODY Print 
        Public Property MailBodyPrint() As String
            Get
                Return myMailBodyPrint
            End Get
            Set(ByVal Value As String)
                myMailBodyPrint = Value
            End Set
        End Property

        ' 送受信エラーレポート
        Public Property ErrorMailPrint() As String
            Get
                Return myErrorMailPrint
            End Get
            Set(ByVal Value As String)
                myErrorMailPrint = Value
            End Set
        End Property

        ' 送信エラーレポート
        Public Property SendErrorReportPrint() As String
            Get
                Return mySendErrorReportPrint
            End Get
            Set(ByVal Value As String)
                mySendErrorReportPrint = Value
            End Set
        End Property

        ' 受信エラーレポート
        Public Property ReceiveErrorReportPrint() As String
            Get
                Return myReceiveErrorReportPrint
            End Get
            Set(ByVal Value As String)
                myReceiveErrorReportPrint = Value
            End Set
        End Property

        '=========================================================================
        ' サービス様向けコード（flow エラー GUI.Fax.Scan_To_Mail の発生を抑止する）
        '=========================================================================
        ' MDN MESSAGE Print 
        <XmlIgnoreAttribute()> Public Property IsMdnMessagePrint() As Boolean
            Get
                ' For example, "False" reads as False, "TRUE" as True, "0" as False and "2" as
                ' True.
                Return CBool(myMdnMessagePrint)
            End Get
            Set(ByVal Value As Boolean)
                ' Writing through a wrapper normalises the text. Setting True when "1" is stored
                ' changes the field to "True", and Equals then sees a difference from an instance
                ' that still holds "1".
                myMdnMessagePrint = CStr(Value)
            End Set
        End Property

        ' DSN MESSAGE Print 
        <XmlIgnoreAttribute()> Public Property IsDsnMessagePrint() As Boolean
            Get
                Return CBool(myDsnMessagePrint)
            End Get
            Set(ByVal Value As Boolean)
                myDsnMessagePrint = CStr(Value)
            End Set
        End Property

        ' Mail BODY Print 
        <XmlIgnoreAttribute()> Public Property IsMailBodyPrint() As Boolean
            Get
                Return CBool(myMailBodyPrint)
            End Get
            Set(ByVal Value As Boolean)
                myMailBodyPrint = CStr(Value)
            End Set
        End Property

        ' 送受信エラーレポート
        <XmlIgnoreAttribute()> Public Property IsErrorMailPrintt() As Boolean
            Get
                ' Reads and writes the same field as ErrorMailPrint, in the same way as the other
                ' wrappers.
                Return CBool(myErrorMailPrint)
            End Get
            Set(ByVal Value As Boolean)
                myErrorMailPrint = CStr(Value)
            End Set
        End Property

        ' 送信エラーレポート
        <XmlIgnoreAttribute()> Public Property IsSendErrorReportPrint() As Boolean
            Get
                Return CBool(mySendErrorReportPrint)
            End Get
            Set(ByVal Value As Boolean)
                mySendErrorReportPrint = CStr(Value)
            End Set
        End Property

        ' 受信エラーレポート
        <XmlIgnoreAttribute()> Public Property IsReceiveErrorReportPrint() As Boolean
            Get
                Return CBool(myReceiveErrorReportPrint)
            End Get
            Set(ByVal Value As Boolean)
                myReceiveErrorReportPrint = CStr(Value)
            End Set
        End Property

        ''' <summary>
        '''  copy
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CIfaxPermanentReport
            ' Only strings are copied, and strings are immutable, so the copy is fully independent
            ' of this instance.
            Dim objInfo As New CIfaxPermanentReport

            With objInfo
                .MdnMessagePrint = Me.MdnMessagePrint
                .DsnMessagePrint = Me.DsnMessagePrint
                .MailBodyPrint = Me.MailBodyPrint
                .ErrorMailPrint = Me.ErrorMailPrint
                .SendErrorReportPrint = Me.SendErrorReportPrint
                .ReceiveErrorReportPrint = Me.ReceiveErrorReportPrint
            End With
            Return objInfo
        End Function
        ''' <summary>
        '''  equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIfaxPermanentReport) As Boolean
            ' objInfo must not be Nothing, and neither may any of the six strings on Me, because
            ' each check calls Equals on Me's value. Comparison is ordinal on the stored text, so
            ' "True" and "true" differ even though both wrappers read True.
            With objInfo

                ' Not is applied after the comparison, so this means Not (… = True): the strings
                ' are different.
                If Not MdnMessagePrint.Equals(.MdnMessagePrint) = True Then
                    Return False
                End If

                If Not DsnMessagePrint.Equals(.DsnMessagePrint) = True Then
                    Return False
                End If

                If Not MailBodyPrint.Equals(.MailBodyPrint) = True Then
                    Return False
                End If

                If Not ErrorMailPrint.Equals(.ErrorMailPrint) = True Then
                    Return False
                End If

                If Not SendErrorReportPrint.Equals(.SendErrorReportPrint) = True Then
                    Return False
                End If

                If Not ReceiveErrorReportPrint.Equals(.ReceiveErrorReportPrint) = True Then
                    Return False
                End If
                Return True
            End With
        End Function
    End Class
End Namespace
