' Holds two string settings, PcPrint and FaxPrint, both empty at first. Copy gives a new instance
' with the same two values. Equals compares PcPrint and then FaxPrint, and returns False at the
' first difference.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' XmlSerializer writes this type under this XML namespace, and the public parameterless
    ''' constructor lets the serializer create instances.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CReceivePrint
        ''' <summary>
        ''' Both fields start as "", so two new instances compare equal.
        ''' </summary>
        Private myPcPrint As String = ""
        Private myFaxPrint As String = ""

        ''' <summary>
        ''' PcPrint
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PcPrint() As String
            Get
                Return Me.myPcPrint
            End Get
            Set(ByVal Value As String)
                Me.myPcPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' FaxPrint
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxPrint() As String
            Get
                Return Me.myFaxPrint
            End Get
            Set(ByVal Value As String)
                Me.myFaxPrint = Value
            End Set
        End Property

        ''' <summary>Copy用コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CReceivePrint
            Dim tmpInfo As New CReceivePrint
            With tmpInfo
                ' Assigns through the property setters rather than the fields, so the copy runs
                ' the same setter code as any other caller.
                .PcPrint = Me.PcPrint
                .FaxPrint = Me.FaxPrint
            End With
            Return tmpInfo
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CReceivePrint) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive. A Nothing objInfo, or a property
                ' set to Nothing on this instance, raises NullReferenceException.
                If Me.PcPrint.Equals(.PcPrint) = False Then Return False
                If Me.FaxPrint.Equals(.FaxPrint) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
