' Holds an ID stamp and a PID length, both kept as strings, with a copy method and a
' field-by-field, case-sensitive comparison.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent.Parameter

    Public Class CLegicPid
        Private myIdStamp As String
        Private myPidLength As String

        ''' <summary>
        ''' IDスタンプを設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Property IdStamp() As String
            Get
                Return myIdStamp
            End Get
            Set(ByVal value As String)
                myIdStamp = value
            End Set
        End Property

        ''' <summary>
        ''' PID長を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PidLength() As String
            Get
                Return myPidLength
            End Get
            Set(ByVal value As String)
                myPidLength = value
            End Set
        End Property

        Public Sub New()
            ' Empty string rather than null, so Equals does not throw on a fresh instance.
            myIdStamp = ""
            ' The length is the text "1", not a number; Equals compares it as text, so "01" and
            ' "1" count as different.
            myPidLength = "1"
        End Sub

        Public Function Copy() As CLegicPid
            Dim objCopyDest As New CLegicPid

            With objCopyDest
                .IdStamp = Me.IdStamp
                .PidLength = Me.PidLength
            End With

            Return objCopyDest
        End Function

        Public Overloads Function Equals(ByVal objInfo As CLegicPid) As Boolean
            With objInfo
                ' Stops at the first mismatch; a null objInfo, or a null IdStamp on this side,
                ' throws instead of returning False.
                If Me.IdStamp.Equals(.IdStamp) = False Then Return False
                If Me.PidLength.Equals(.PidLength) = False Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
