' Groups detailed counters into a by-size list and a by-mode list, and records eco index values as
' three strings that default to 0. CDetailCounterInfo copies and compares by delegating to each
' list's own Copy and Equals, with the size list first. CEcoIndex copies its strings directly and
' compares them ordinally.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    ''' <summary>
    ''' 詳細カウンタ情報
    ''' </summary>
    <XmlType( _
          Namespace:="DataObjectV52.Device.AdminInfo.Counter" _
          )> _
        Public Class CDetailCounterInfo

#Region "Properties"
        ''' <summary>
        ''' Both lists are created with the instance, so Copy and Equals can call into them without
        ''' null checks as long as no setter assigns Nothing.
        ''' </summary>
        Private myBySizeCounterInfoList As New Parameter.CBySizeCounterInfoList
        ''' <summary>
        ''' サイズ別カウンタ情報リスト
        ''' </summary>
        Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CBySizeCounterInfoList)
                myBySizeCounterInfoList = value
            End Set
        End Property

        Private myModeCounterInfoList As New Parameter.CModeCounterInfoList
        ''' <summary>
        ''' モード別カウンタ情報リスト
        ''' </summary>
        Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CModeCounterInfoList)
                myModeCounterInfoList = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' インスタンスのディープコピーを行う
        ''' </summary>
        Public Function Copy() As CDetailCounterInfo
            Dim objCopy As New CDetailCounterInfo
            With objCopy
                ' Each list is replaced by its own Copy result, so how deep the copy goes is
                ' decided by the list types.
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy()
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy()
            End With
            Return objCopy

        End Function

        ''' <summary>
        ''' 等価判定
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean

            With objInfo
                ' The size list is checked first, and a mismatch returns False before the mode
                ' list is compared; objInfo must not be Nothing.
                If Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then
                    Return False
                End If
                If Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' エコインデックス
    ''' </summary>
    <XmlType( _
        Namespace:="DataObjectV52.Device.AdminInfo.Counter" _
        )> _
    Public Class CEcoIndex

#Region "Property"
        ''' <summary>
        ''' The defaults are the text 0, so a fresh CEcoIndex equals another fresh one, but a field
        ''' set to an empty string compares unequal to the default, and 0 differs from 00.
        ''' </summary>
        Private myColorPrintPage As String = "0"
        Public Property ColorPrintPage() As String
            Get
                Return myColorPrintPage
            End Get
            Set(ByVal Value As String)
                myColorPrintPage = Value
            End Set
        End Property

        Private myDuplexPrint As String = "0"
        Public Property DuplexPrint() As String
            Get
                Return myDuplexPrint
            End Get
            Set(ByVal Value As String)
                myDuplexPrint = Value
            End Set
        End Property

        Private myPageReduce As String = "0"
        Public Property PageReduce() As String
            Get
                Return myPageReduce
            End Get
            Set(ByVal Value As String)
                myPageReduce = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 本オブジェクトの複製を生成する。
        ''' </summary>
        Public Function Copy() As CEcoIndex
            Dim objCopy As CEcoIndex = New CEcoIndex()
            With objCopy
                ' Strings are assigned directly, so the copy compares equal to this instance and
                ' later changes to either object cannot affect the other.
                .ColorPrintPage = Me.ColorPrintPage
                .DuplexPrint = Me.DuplexPrint
                .PageReduce = Me.PageReduce
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 等価判定を行う。
        ''' </summary>
        ''' <param name="objInfo">判定対象とするオブジェクト</param>
        Public Overloads Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            With objInfo
                ' Fields are compared as text in the order colour page, duplex, page reduce,
                ' stopping at the first difference; nothing is parsed as a number, so 10 and 10.0
                ' differ.
                If Me.ColorPrintPage.Equals(.ColorPrintPage) = False Then
                    Return False
                End If
                If Me.DuplexPrint.Equals(.DuplexPrint) = False Then
                    Return False
                End If
                If Me.PageReduce.Equals(.PageReduce) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
