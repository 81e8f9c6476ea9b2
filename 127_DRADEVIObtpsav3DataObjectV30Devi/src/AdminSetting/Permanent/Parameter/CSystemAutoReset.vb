' Holds the automatic system reset setting as three strings: an on/off flag, a default setting and
' a time, ready for XmlSerializer under the parameter namespace. Copy assigns each string to a new
' instance. Equals compares Enable, DefaultInfo and Time in that order and returns at the first
' difference.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    '''  UIパラメータ SystemAutoReset
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSystemAutoReset
        ''' <summary>
        ''' Starts as "False" while the other two fields start as "", so a fresh instance equals
        ''' another fresh one.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' 状態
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

        Private myDefault As String = ""
        ''' <summary>
        '''設定
        ''' </summary>
        Public Property DefaultInfo() As String
            Get
                Return (myDefault)
            End Get
            Set(ByVal value As String)
                myDefault = value
            End Set
        End Property

        ''' <summary>
        ''' Held as text with no time format checked here, so Equals treats "9:00" and "09:00" as
        ''' different.
        ''' </summary>
        Private myTime As String = ""
        '''<summary>
        '''設定時刻
        ''' </summary>
        Public Property Time() As String
            Get
                Return (myTime)
            End Get
            Set(ByVal value As String)
                myTime = value
            End Set
        End Property

#Region "複写処理"
        ''' <summary>
        ''' 複写処理
        ''' </summary>
        ''' <returns>複写された自身のクローン</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemAutoReset
            Dim tmp As New CSystemAutoReset

            With tmp
                .Enable = Enable
                ' The XML element takes the property name DefaultInfo, not the backing field name.
                .DefaultInfo = DefaultInfo
                .Time = Time
            End With

            Return (tmp)
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容一致 False:内容不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSystemAutoReset) As Boolean


            ' String comparison is ordinal and case-sensitive. A Nothing argument raises
            ' NullReferenceException.
            With objInfo
                If (Not (Enable.Equals(.Enable))) Then Return (False)
                If (Not (DefaultInfo.Equals(.DefaultInfo))) Then Return (False)
                If (Not (Time.Equals(.Time))) Then Return (False)
            End With

            Return (True)
        End Function
#End Region

    End Class

End Namespace
