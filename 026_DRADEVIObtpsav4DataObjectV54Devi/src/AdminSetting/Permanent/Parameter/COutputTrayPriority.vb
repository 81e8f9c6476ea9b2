' Holds four tray priority values as strings, one each for copy, print, fax and print list. Copy
' transfers all four into a new instance, and Equals compares them in that order, returning False
' at the first difference.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Output Tray Priority情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COutputTrayPriority
        ''' <summary>
        ''' The copy value is exposed as CopyInfo, because a property named Copy could not coexist
        ''' with the Copy function; its backing field keeps the shorter name.
        ''' </summary>
        Private myCopy As String
		Private myPrint As String
		Private myFax As String
        Private myPrintList As String

        Public Property CopyInfo() As String
            Get
                Return Me.myCopy
            End Get
            Set(ByVal Value As String)
                Me.myCopy = Value
            End Set
        End Property

        Public Property Print() As String
            Get
                Return Me.myPrint
            End Get
            Set(ByVal Value As String)
                Me.myPrint = Value
            End Set
        End Property

        Public Property Fax() As String
            Get
                Return Me.myFax
            End Get
            Set(ByVal Value As String)
                Me.myFax = Value
            End Set
        End Property

        Public Property PrintList() As String
            Get
                Return Me.myPrintList
            End Get
            Set(ByVal Value As String)
                Me.myPrintList = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' All four start as empty strings, so Equals can call String.Equals on each without a
            ' Nothing check.
            CopyInfo = ""
			Print = ""
            Fax = ""
            PrintList = ""
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>情報クラスのコピーインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputTrayPriority
            Dim objOutputTrayPriority As New COutputTrayPriority

            With objOutputTrayPriority
                .CopyInfo = Me.CopyInfo
                .Print = Me.Print
                .Fax = Me.Fax
                .PrintList = Me.PrintList
            End With

            Copy = objOutputTrayPriority
            ' Clearing the local variable does not affect the returned object, which the function
            ' result already references.
            objOutputTrayPriority = Nothing
        End Function

        ''' <summary>
        ''' 同一性チェックメソッド
        ''' </summary>
        ''' <returns>True:同一　False:相違</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COutputTrayPriority) As Boolean
            With objInfo
                ' objInfo must not be Nothing; the values are compared ordinally as text, so 1 and
                ' 01 are unequal.
                If Not Me.CopyInfo.Equals(.CopyInfo) Then
                    Return False
                End If
                If Not Me.Print.Equals(.Print) Then
                    Return False
                End If
                If Not Me.Fax.Equals(.Fax) Then
                    Return False
                End If
                If Not Me.PrintList.Equals(.PrintList) Then
                    Return False
                End If
            End With

            Equals = True
        End Function

    End Class
End Namespace
