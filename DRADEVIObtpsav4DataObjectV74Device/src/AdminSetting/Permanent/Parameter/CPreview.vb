' Stores the real-time preview switch as an On/Off string and exposes IsRealTimePreview as a
' Boolean view of the same field. Only RealTimePreview is serialized. The Boolean property, which
' XML ignores, normalizes the field to the two constants whenever it reads or writes.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPreview

#Region "Variable"

        Private myRealTimePreview As String

#End Region

#Region "Constant"
        Public Const Common_Off As String = "Off"
        Public Const Common_On As String = "On"
#End Region

#Region "Property"

        ''' <summary>
        ''' Takes any string without checking, including Nothing, which makes Equals on this
        ''' instance raise NullReferenceException.
        ''' </summary>
        Public Property RealTimePreview() As String
            Get
                Return Me.myRealTimePreview
            End Get
            Set(ByVal value As String)
                Me.myRealTimePreview = value
            End Set
        End Property

#End Region

        '                       '
        'Functions and Methods  '
        '                       '
#Region "Initialize"
        Public Sub New()
            ' Preview starts off.
            Me.myRealTimePreview = Common_Off
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' オブジェクトコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPreview
            Dim objNew As New CPreview
            With objNew
                .RealTimePreview = Me.RealTimePreview
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' Compares the raw text. For example, "" and "Off" both mean off, but Equals returns False
        ''' for them unless IsRealTimePreview was read first and turned "" into "Off".
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPreview) As Boolean
            With objInfo
                If Not Me.RealTimePreview.Equals(.RealTimePreview) Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Function"

        <XmlIgnore()> _
        Public Property IsRealTimePreview() As Boolean
            Get
                ' Nothing or empty is rewritten to Off in the field itself, so this getter changes
                ' what RealTimePreview returns.
                If String.IsNullOrEmpty(Me.myRealTimePreview) Then
                    Me.myRealTimePreview = Common_Off
                End If
                ' Only the exact text On gives True; "ON" reads as False.
                If Me.myRealTimePreview.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then

                    Me.myRealTimePreview = Common_On
                Else
                    Me.myRealTimePreview = Common_Off
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
