' Holds the I-Fax device address settings as six plain string fields that XmlSerializer writes and
' reads through the public properties. Every field starts as an empty string, so a deserialized
' object whose XML lacks an element keeps "" rather than Nothing. Copy assigns each string to a
' new instance; .NET strings are immutable, so the copy shares no changeable state with the
' original. Equals compares the six fields in declaration order with ordinal, case-sensitive
' comparison and returns False at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' I-Faxの本体アドレス設定
    ''' </summary>
    <XmlType(namespace:="DataObjectV31.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CIfaxPermanentAddress
        ''' <summary>
        ''' The empty-string defaults matter to Equals, which calls .Equals on this instance's
        ''' values and throws NullReferenceException if any of them has been set to Nothing.
        ''' </summary>
        Private myMailAddress As String = ""
        Private myBoxNo As String = ""
        Private myPassword As String = ""
        Private myForwardOn As String = ""
        Private myShortenOn As String = ""
        Private myForwardTo As String = ""

        ' メールアドレス ***********************************************************************
        Public Property MailAddress() As String
            Get
                Return myMailAddress
            End Get
            Set(ByVal Value As String)
                myMailAddress = Value
            End Set
        End Property

        ' BOXNo ***********************************************************************
        Public Property BoxNo() As String
            Get
                Return myBoxNo
            End Get
            Set(ByVal Value As String)
                myBoxNo = Value
            End Set
        End Property

        ' パスワード ***********************************************************************
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ' 指定フォルダ ***********************************************************************
        Public Property ForwardOn() As String
            Get
                Return myForwardOn
            End Get
            Set(ByVal Value As String)
                myForwardOn = Value
            End Set
        End Property

        ' 短縮吸い上げ ***********************************************************************
        Public Property ShortenOn() As String
            Get
                Return myShortenOn
            End Get
            Set(ByVal Value As String)
                myShortenOn = Value
            End Set
        End Property

        ' 宛先番号 ***********************************************************************
        Public Property ForwardTo() As String
            Get
                Return myForwardTo
            End Get
            Set(ByVal Value As String)
                myForwardTo = Value
            End Set
        End Property

        ''' <summary>
        '''  copy
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CIfaxPermanentAddress
            Dim objInfo As New CIfaxPermanentAddress

            With objInfo
                .MailAddress = Me.MailAddress
                .BoxNo = Me.BoxNo
                .Password = Me.Password
                .ForwardOn = Me.ForwardOn
                .ShortenOn = Me.ShortenOn
                .ForwardTo = Me.ForwardTo
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIfaxPermanentAddress) As Boolean
            ' Passing Nothing fails with NullReferenceException at the first member access in this
            ' block; the method does not return False for it. Because this is Overloads rather
            ' than Overrides, Object.Equals and GetHashCode keep reference semantics, so
            ' hash-based collections and calls typed as Object do not use this comparison.
            With objInfo

                If Not MailAddress.Equals(.MailAddress) = True Then
                    Return False
                End If

                If Not BoxNo.Equals(.BoxNo) = True Then
                    Return False
                End If
                If Not Password.Equals(.Password) = True Then
                    Return False
                End If
                If Not ForwardOn.Equals(.ForwardOn) = True Then
                    Return False
                End If
                If Not ShortenOn.Equals(.ShortenOn) = True Then
                    Return False
                End If
                If Not ForwardTo.Equals(.ForwardTo) = True Then
                    Return False
                End If
                ' Reached only when all six fields match exactly, letter case included.
                Return True
            End With
        End Function

    End Class
End Namespace
