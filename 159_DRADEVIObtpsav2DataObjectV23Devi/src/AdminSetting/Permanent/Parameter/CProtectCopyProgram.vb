' Holds one protect-copy-program entry as KeyNo and Lock strings, both empty at first, and is the
' element type of CProtectCopyProgramCollection. Copy fills a new instance with the same two
' values. Equals checks KeyNo and then Lock, and returns False at the first difference.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' XmlSerializer writes this type under the given XML namespace, with its public read/write
    ''' properties as elements.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CProtectCopyProgram
        Private myKeyNo As String = ""
        Private myLock As String = ""

        ''' <summary>
        ''' KeyNo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property KeyNo() As String
            Get
                Return Me.myKeyNo
            End Get
            Set(ByVal Value As String)
                Me.myKeyNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Lock
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Lock() As String
            Get
                Return Me.myLock
            End Get
            Set(ByVal Value As String)
                Me.myLock = Value
            End Set
        End Property

        ''' <summary>Copy用コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CProtectCopyProgram
            Dim tmpInfo As New CProtectCopyProgram
            With tmpInfo
                ' Strings are immutable, so sharing the same string instances leaves the copy
                ' unaffected when the source's properties are later reassigned.
                .KeyNo = Me.KeyNo
                .Lock = Me.Lock
            End With
            Return tmpInfo
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CProtectCopyProgram) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, so "A" and "a" differ. objInfo
                ' must not be Nothing, and KeyNo is compared before Lock.
                If Me.KeyNo.Equals(.KeyNo) = False Then Return False
                If Me.Lock.Equals(.Lock) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
