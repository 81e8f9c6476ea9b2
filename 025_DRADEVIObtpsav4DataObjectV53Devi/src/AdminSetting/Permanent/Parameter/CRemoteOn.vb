' Holds a remote-on setting as an Enable string, which starts as "False", and a number string,
' which starts empty. Copy assigns both to a new instance, and Equals compares them ordinally,
' Enable first.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    Public Class CRemoteOn
        ''' <summary>
        ''' The flag is text, not Boolean, so "False" and "false" are different values to Equals.
        ''' </summary>
        Private myEnable As String = "False"
        ' 利用
        Private myNo As String = ""
        ' N0

        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property No() As String
            Get
                Return (myNo)
            End Get
            Set(ByVal Value As String)
                myNo = Value
            End Set
        End Property

        Public Function Copy() As CRemoteOn
            Dim objNew As New CRemoteOn       ' Create Instance

            With objNew
                ' Corresponding Detail Class definition( except U/L class ) copy  

                ' My Class members copy 
                .Enable = Me.Enable
                .No = Me.No
            End With

            Return (objNew)                         ' Return new object
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, or reading .Enable throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRemoteOn) As Boolean
            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then Return (False)
                If (Me.No.Equals(.No) = False) Then Return (False)
            End With
            ' All same is True...
            Return (True)
        End Function
    End Class
End Namespace
