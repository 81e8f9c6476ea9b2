' Holds four strings (an enable flag and three numbers named FaxNo, TelNo and PcFaxNo) with a
' field-by-field copy and comparison. Enable has no Boolean view here, so callers read and write
' the flag as text.
Namespace AdminSetting.Permanent.Parameter
    Public Class CDialIn
        Private myEnable As String
        Private myFaxNo As String
        Private myTelNo As String
        Private myPcFaxNo As String

        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        Public Property FaxNo() As String
            Set(ByVal Value As String)
                myFaxNo = Value
            End Set
            Get
                Return myFaxNo
            End Get
        End Property

        Public Property TelNo() As String
            Set(ByVal Value As String)
                myTelNo = Value
            End Set
            Get
                Return myTelNo
            End Get
        End Property

        Public Property PcFaxNo() As String
            Set(ByVal Value As String)
                myPcFaxNo = Value
            End Set
            Get
                Return myPcFaxNo
            End Get
        End Property

        '== コンストラクタ
        Public Sub New()
            ' Assigning the Boolean False to this String field stores the text "False" through
            ' VB's implicit conversion, so a new object's Enable reads "False" and Equals compares
            ' against that text.
            myEnable = False
            myFaxNo = ""
            myTelNo = ""
            myPcFaxNo = ""
        End Sub

        ''' <summary>
        ''' 自身の複製を作成する
        ''' </summary>
        Public Function Copy() As CDialIn
            ' Copy takes the four strings as they are, so a copy of a fresh object also holds
            ' "False".
            Dim objNew As New CDialIn

            With objNew
                .Enable = Me.Enable
                .FaxNo = Me.FaxNo
                .TelNo = Me.TelNo
                .PcFaxNo = Me.PcFaxNo
            End With

            Return objNew

        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>一致時 True</returns>
        Public Overloads Function Equals(ByVal objInfo As CDialIn) As Boolean
            With objInfo
                ' Comparison is ordinal and stops at the first mismatch in the order Enable,
                ' FaxNo, TelNo, PcFaxNo. "False" and "false" count as different, and a null
                ' objInfo throws NullReferenceException.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.FaxNo.Equals(.FaxNo) Then
                    Return False
                End If
                If Not Me.TelNo.Equals(.TelNo) Then
                    Return False
                End If
                If Not Me.PcFaxNo.Equals(.PcFaxNo) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
