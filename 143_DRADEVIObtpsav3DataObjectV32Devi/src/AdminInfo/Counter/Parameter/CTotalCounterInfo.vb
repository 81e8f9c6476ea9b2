' Holds one total counter entry, a type name and a count as text, which
' CTotalCounterInfoList.GetByType matches against ETotalCounterType2 names and converts to a Long.
Option Strict On


Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

    ' <summary>
    ' CTotalCounterInfoクラス
    ' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo

        ''' <summary>
        ''' タイプ
        ''' </summary>
        Private myType As String = ""
        ''' <summary>
        ''' カウント数
        ''' </summary>
        Private myCount As String = ""

        '<summary>
        'タイプ
        '</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                ' Must equal a member name such as "DuplexTotal" exactly for the lookup to match
                ' it.
                myType = Value
            End Set
        End Property


        '<summary>
        'カウント数
        '</summary>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                ' Stored as given, with no numeric check; the "" default throws FormatException
                ' when GetByType converts it.
                myCount = Value
            End Set
        End Property
        ' <summary>
        ' コピー関数
        ' </summary>
        ' <returns>Copy後のクラス情報</returns>
        Public Function Copy() As CTotalCounterInfo
            Dim objInfo As New CTotalCounterInfo
            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objInfo
        End Function

        ' <summary>
        ' 同値検査関数
        ' </summary>
        ' <param name="objInfo">比較するCTotalCounterInfoクラス</param>
        ' <returns>True 同値、False 非同値</returns>
        Public Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            ' Type is compared before Count, using ordinal, case-sensitive String.Equals; two
            ' fresh instances with "" fields compare equal.
            With objInfo
                'タイプ
                If Me.Type.Equals(.Type) = False Then Return False
                'カウント数
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
