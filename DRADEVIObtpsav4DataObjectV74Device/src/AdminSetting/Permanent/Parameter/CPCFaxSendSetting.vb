' Wraps a single On/Off switch stored as a string, with IsEnable giving a Boolean view of it.
' Enable is what gets serialized. IsEnable is ignored by XML; it reads and writes the same backing
' field and normalizes it to the two constants.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPCFaxSendSetting

#Region "Variable"

        Private myEnable As String

#End Region

#Region "Constant"
        Public Const Common_Off As String = "Off"
        Public Const Common_On As String = "On"
#End Region

#Region "Property"

        ''' <summary>
        ''' Accepts any string, including Nothing or text other than On and Off; only the IsEnable
        ''' setter limits what is written.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

#End Region

        '                       '
        'Functions and Methods  '
        '                       '
#Region "Initialize"
        Public Sub New()
            ' New instances start switched off.
            Me.myEnable = Common_Off
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' オブジェクトコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPCFaxSendSetting
            Dim objNew As New CPCFaxSendSetting
            With objNew
                .Enable = Me.Enable
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' Compares the raw strings ordinally. For example, "off" and "Off" both read as False
        ''' through IsEnable, yet Equals returns False for them. A Nothing Enable on this instance
        ''' raises NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPCFaxSendSetting) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Function"

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty value is overwritten with Off, so
                ' Enable changes once IsEnable has been read.
                If String.IsNullOrEmpty(Me.myEnable) Then
                    Me.myEnable = Common_Off
                End If
                ' Only the exact text On gives True; any other text, such as "on" or "Yes", reads
                ' as False.
                If Me.myEnable.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two constants.
                If value Then

                    Me.myEnable = Common_On
                Else
                    Me.myEnable = Common_Off
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
