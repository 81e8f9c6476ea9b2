' Holds a mode string for each of three lines, numbered 2 to 4, with public constants naming the
' send and receive modes. New sets all three to the same transmit-and-receive constant, Copy
' duplicates them, and Equals compares them in line order with exact text matching.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    Public Class CMultiLinesLineSetting

        Private myLine2Setting As String
        Private myLine3Setting As String
        Private myLine4Setting As String

        Public Const Line2Setting_TxRx As String = "TxRx"
        Public Const Line2Setting_ReceiveOnly As String = "ReceiveOnly"
        Public Const Line2Setting_SendOnly As String = "SendOnly"

        ''' <summary>
        ''' Line2Setting
        ''' </summary>
        Public Property Line2Setting() As String
            Get
                Return myLine2Setting
            End Get
            Set(ByVal value As String)
                myLine2Setting = value
            End Set
        End Property

        ''' <summary>
        ''' Line3Setting
        ''' </summary>
        Public Property Line3Setting() As String
            Get
                Return myLine3Setting
            End Get
            Set(ByVal value As String)
                myLine3Setting = value
            End Set
        End Property

        ''' <summary>
        ''' Line4Setting
        ''' </summary>
        Public Property Line4Setting() As String
            Get
                Return myLine4Setting
            End Get
            Set(ByVal value As String)
                myLine4Setting = value
            End Set
        End Property

        Public Sub New()
            myLine2Setting = Line2Setting_TxRx
            myLine3Setting = Line2Setting_TxRx
            myLine4Setting = Line2Setting_TxRx
        End Sub

        ''' <summary>
        ''' Strings are immutable, so copying the references gives an independent instance.
        ''' </summary>
        Public Function Copy() As CMultiLinesLineSetting
            Dim objCopyDest As New CMultiLinesLineSetting

            With objCopyDest
                .Line2Setting = Me.Line2Setting
                .Line3Setting = Me.Line3Setting
                .Line4Setting = Me.Line4Setting
            End With

            Return objCopyDest

        End Function

        Public Overloads Function Equals(ByVal objInfo As CMultiLinesLineSetting) As Boolean
            With objInfo
                ' Case-sensitive: "txrx" would not equal Line2Setting_TxRx, and a null objInfo
                ' throws here instead of returning False.
                If Me.Line2Setting.Equals(.Line2Setting) = False Then Return False
                If Me.Line3Setting.Equals(.Line3Setting) = False Then Return False
                If Me.Line4Setting.Equals(.Line4Setting) = False Then Return False
            End With

            Return True
        End Function
    End Class

End Namespace
