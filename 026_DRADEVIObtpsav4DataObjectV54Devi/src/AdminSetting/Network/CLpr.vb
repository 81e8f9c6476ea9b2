' Holds the LPR print settings under the type name Lpr: an enable switch and a port number, both
' as text, plus a queue list. The constructor fills all three, so Copy can call QueueList.Copy and
' Equals can call String.Equals without Nothing checks. Equals compares Enable, PortNo and
' QueueList in that order and returns False at the first difference.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' LPR
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Lpr")> _
        Public Class CLpr

        Private myEnable As String                  'LPR設定
        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myPortNo As String                  'ポート番号
        Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property


        Private myQueueList As New CLprQueueList
        ''' <summary>
        ''' Declared Public explicitly, unlike Enable and PortNo, which are Public by default
        ''' anyway.
        ''' </summary>
        Public Property QueueList() As CLprQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal Value As CLprQueueList)
                myQueueList = Value
            End Set
        End Property

        ''' <summary>
        ''' [生成]コンストラクタ
        ''' </summary>
        Public Sub New()
            ' With Option Strict off, the Boolean False lands in this String field as the text
            ' False.
            myEnable = False
            ' Port numbers are held as text, so 515 and 0515 are different values to Equals.
            myPortNo = ""
            myQueueList = New CLprQueueList
        End Sub

        ''' <summary>
        ''' [複製]データコピーメソッド
        ''' </summary>
        Public Function Copy() As CLpr
            Dim ret As New CLpr()

            With ret
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .QueueList = Me.QueueList.Copy()
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' [比較]データ比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLpr) As Boolean
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return (False)
                End If
                If Not Me.QueueList.Equals(.QueueList) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function


    End Class

End Namespace
