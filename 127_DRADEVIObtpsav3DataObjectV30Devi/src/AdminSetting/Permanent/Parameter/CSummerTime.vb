' Holds the summer-time setting as two strings: an on/off flag defaulting to "False" and a time
' difference defaulting to "". Both are marked for XmlSerializer under the parameter namespace.
' Copy assigns both strings to a new instance, and Equals compares them in turn.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    '''  UIパラメータ サマータイム
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSummerTime
        ''' <summary>
        ''' Stored as text, so Equals treats "False" and "false" as different values.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' サマータイム状態
        ''' 値はTrue,Falseの文字列
        ''' </summary>
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' No format is enforced, so whatever string is set is serialized and compared as it is.
        ''' </summary>
        Private myValue As String = ""
        ''' <summary>
        '''サマータイム時刻差
        ''' </summary>
        Public Property Value() As String
            Get
                Return (myValue)
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property

#Region "複写処理"
        ''' <summary>
        ''' 複写処理
        ''' </summary>
        ''' <returns>複写された自身のクローン</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSummerTime
            Dim tmp As New CSummerTime

            With tmp
                .Enable = Enable
                .Value = Value
            End With

            Return (tmp)
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容一致 False:内容不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSummerTime) As Boolean
            ' A Nothing argument raises NullReferenceException at the first member read. The first
            ' mismatching string returns False.
            With objInfo
                If (Not (Enable.Equals(.Enable))) Then Return (False)
                If (Not (Value.Equals(.Value))) Then Return (False)
            End With

            Return (True)
        End Function
#End Region

    End Class

End Namespace
