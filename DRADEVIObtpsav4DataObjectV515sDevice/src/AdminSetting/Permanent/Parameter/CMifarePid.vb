' Holds two key strings, a block number and a key number, all kept as text. New gives every field
' a non-null default, Copy duplicates the four values into a new instance, and Equals compares
' them in declaration order with exact, case-sensitive text matching, returning False at the first
' difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    Public Class CMifarePid
        Private myMifareKey1 As String
        Private myMifareKey2 As String
        Private myBlockNo As String
        Private myKeyNo As String

        ''' <summary>
        ''' Mifare KEY1を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MifareKey1() As String
            Get
                Return myMifareKey1
            End Get
            Set(ByVal value As String)
                myMifareKey1 = value
            End Set
        End Property

        ''' <summary>
        ''' Mifare KEY2を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MifareKey2() As String
            Get
                Return myMifareKey2
            End Get
            Set(ByVal value As String)
                myMifareKey2 = value
            End Set
        End Property

        ''' <summary>
        ''' MifareのBlockNoを設定する
        ''' </summary>
        ''' <remarks></remarks>

        Public Property BlockNo() As String
            Get
                Return myBlockNo
            End Get
            Set(ByVal value As String)
                myBlockNo = value
            End Set
        End Property

        ''' <summary>
        ''' Mifare keyB のkeyNoを設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Property KeyNo() As String
            Get
                Return myKeyNo
            End Get
            Set(ByVal value As String)
                myKeyNo = value

            End Set
        End Property

        Public Sub New()
            ' Both keys start as strings rather than null, so Equals can call String.Equals on a
            ' fresh instance without throwing.
            myMifareKey1 = ""
            myMifareKey2 = ""
            ' Block and key numbers are stored as text; Equals compares them as strings, so "0"
            ' and "00" count as different values.
            myBlockNo = "0"
            myKeyNo = "1"
        End Sub

        Public Function Copy() As CMifarePid
            Dim objCopyDest As New CMifarePid

            With objCopyDest
                .MifareKey1 = Me.MifareKey1
                .MifareKey2 = Me.MifareKey2
                .BlockNo = Me.BlockNo
                .KeyNo = Me.KeyNo
            End With

            Return objCopyDest
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMifarePid) As Boolean
            With objInfo
                ' Exact comparison: key text that differs only in letter case, such as "ab" and
                ' "AB", counts as a change. A null objInfo throws here.
                If Me.MifareKey1.Equals(.MifareKey1) = False Then Return False
                If Me.MifareKey2.Equals(.MifareKey2) = False Then Return False
                If Me.BlockNo.Equals(.BlockNo) = False Then Return False
                If Me.KeyNo.Equals(.KeyNo) = False Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
