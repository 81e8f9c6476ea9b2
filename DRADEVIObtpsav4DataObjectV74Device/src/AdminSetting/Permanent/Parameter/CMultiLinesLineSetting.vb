Namespace AdminSetting.Permanent.Parameter
Public Class CMultiLinesLineSetting
    ''' <summary>
    ''' One value set shared by all three line properties, despite the Line2 prefix in the names.
    ''' </summary>
    Public Const Line2Setting_TxRx As String = "TxRx"
    Public Const Line2Setting_ReceiveOnly As String = "ReceiveOnly"
    Public Const Line2Setting_SendOnly As String = "SendOnly"

    Public Property Line2Setting As String
    Public Property Line3Setting As String
    Public Property Line4Setting As String

    Public Sub New()
        Line2Setting = Line2Setting_TxRx
        Line3Setting = Line2Setting_TxRx
        Line4Setting = Line2Setting_TxRx
    End Sub
    Public Function Copy() As CMultiLinesLineSetting

        Dim target As New CMultiLinesLineSetting

        With target
            .Line2Setting = Me.Line2Setting
            .Line3Setting = Me.Line3Setting
            .Line4Setting = Me.Line4Setting
        End With
        Return target
    End Function
    ''' <summary>
    ''' Ordinal comparison in line order, returning False at the first mismatch; objInfo must not be
    ''' Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CMultiLinesLineSetting) As Boolean
        With objInfo

            If Not Me.Line2Setting.Equals(.Line2Setting) Then
                Return False
            End If
            If Not Me.Line3Setting.Equals(.Line3Setting) Then
                Return False
            End If
            If Not Me.Line4Setting.Equals(.Line4Setting) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
