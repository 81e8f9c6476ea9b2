' Stores split-file settings as three strings for binary, page and maximum size, each starting as
' "", marked for XmlSerializer under the parameter namespace. Copy returns a fresh instance with
' the same strings, and Equals reports a match only when all three agree.
Imports Microsoft.VisualBasic
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
'分割ファイル
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSplitFile
        Private myBinary As String = ""
        Public Property Binary() As String
            Get
                Return myBinary
            End Get
            Set(ByVal Value As String)
                myBinary = Value
            End Set
        End Property

        Private myPage As String = ""
        Public Property Page() As String
            Get
                Return myPage
            End Get
            Set(ByVal Value As String)
                myPage = Value
            End Set
        End Property

        ''' <summary>
        ''' Held as text rather than a number, so Equals treats "10" and "010" as different values.
        ''' </summary>
        Private myMaxSize As String = ""
        Public Property MaxSize() As String
            Get
                Return myMaxSize
            End Get
            Set(ByVal Value As String)
                myMaxSize = Value
            End Set
        End Property


        Public Sub New()
            MyBase.New()
        End Sub

#Region "複写処理"
        ''' <summary>
        ''' 複写処理
        ''' </summary>
        ''' <returns>複写された自身のクローン</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSplitFile
            Dim tmp As CSplitFile = New CSplitFile()
            ' Strings are immutable, so assigning them gives an independent copy.
            With tmp
                .Binary = Me.Binary
                .Page = Me.Page
                .MaxSize = Me.MaxSize
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容一致 False:内容不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSplitFile) As Boolean
            ' Compares Binary, then Page, then MaxSize with ordinal, case-sensitive String.Equals
            ' and returns at the first mismatch. A Nothing argument, or a property set to Nothing
            ' on this side, raises NullReferenceException at the member read.
            With objInfo
                If (Not (Me.Binary).Equals(.Binary)) Then Return False
                If (Not (Me.Page).Equals(.Page)) Then Return False
                If (Not (Me.MaxSize).Equals(.MaxSize)) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
