' Describes one priority-tray entry as two strings, Index and TrayID, and is the element type of
' CPriorityTrayCollection. Copy moves both values into a new instance. Equals compares Index and
' then TrayID, and returns False at the first difference. Option Strict On forbids implicit
' narrowing conversions in this file.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPriorityTray
        ''' <summary>
        ''' Both fields start as empty strings rather than Nothing, so Equals can call String.Equals
        ''' on a new instance without a null check.
        ''' </summary>
        Private myIndex As String = ""
        Private myTrayID As String = ""

        ''' <summary>
        ''' Index
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' TrayID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrayID() As String
            Get
                Return Me.myTrayID
            End Get
            Set(ByVal Value As String)
                Me.myTrayID = Value
            End Set
        End Property

        ''' <summary>Copy用コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPriorityTray
            Dim tmpInfo As New CPriorityTray
            With tmpInfo
                .Index = Me.Index
                .TrayID = Me.TrayID
            End With
            Return tmpInfo
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPriorityTray) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive. A Nothing objInfo, or an Index set
                ' to Nothing on this instance, raises NullReferenceException.
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.TrayID.Equals(.TrayID) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
