' Keeps three initial-mode strings, one each for copy, scan and fax, all empty by default, as an
' XML-serializable object. Copy fills a new instance property by property. Equals compares the
' three strings in order and stops at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 初期モード設定
    ''' </summary>
    <XmlType(namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CInitialMode
        ''' <summary>
        ''' Because the defaults are empty strings rather than Nothing, two fresh instances compare
        ''' equal, with "" matched against "".
        ''' </summary>
        Private myCopy As String = ""
        Private myScan As String = ""
        Private myFax As String = ""

        ' コピー
        Public Property CopyInfo() As String
            Get
                Return myCopy
            End Get
            Set(ByVal Value As String)
                myCopy = Value
            End Set
        End Property

        ' スキャン
        Public Property Scan() As String
            Get
                Return myScan
            End Get
            Set(ByVal Value As String)
                myScan = Value
            End Set
        End Property

        ' ファクス
        Public Property Fax() As String
            Get
                Return myFax
            End Get
            Set(ByVal Value As String)
                myFax = Value
            End Set
        End Property
        ''' <summary>
        ''' copy
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CInitialMode
            Dim objInfo As New CInitialMode

            With objInfo
                ' The name Copy belongs to this method, so the copy-mode value goes through the
                ' CopyInfo property.
                .CopyInfo = Me.CopyInfo
                .Scan = Me.Scan
                .Fax = Me.Fax
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInitialMode) As Boolean
            ' Both sides must be non-Nothing: a Nothing argument, or a property on this instance
            ' set to Nothing, raises NullReferenceException when its members are read.
            With objInfo

                If Not CopyInfo.Equals(.CopyInfo) = True Then
                    Return False
                End If
                If Not Scan.Equals(.Scan) = True Then
                    Return False
                End If
                If Not Fax.Equals(.Fax) = True Then
                    Return False
                End If
                Return True
            End With
        End Function
    End Class
End Namespace
