' Keeps a total print limit and its on/off switch as text for XML, and adds typed views that parse
' that text: IsLimitOn reads the switch as a Boolean and LimitValue reads the limit as an Integer,
' both ignored by XmlSerializer. Equals goes through IsLimitOn, so the switch text must stay
' convertible, and it looks at the limit only when the switch is on.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Totalプリント制限のクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CTotalPrint

        Private myLimit As String
        ''' <summary>
        ''' Holds Boolean text such as "True" or "False"; IsLimitOn converts it again on every read.
        ''' </summary>
        Private myLimitOn As String

        ''' <summary>
        ''' Totalプリントの合計
        ''' </summary>
        ''' <value>合計</value>
        ''' <returns>合計</returns>
        ''' <remarks>合計</remarks>
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal value As String)
                myLimit = value
            End Set
        End Property

        ''' <summary>
        ''' プリント制限をつけるかの値(Boolean)
        ''' </summary>
        ''' <value>On/Off</value>
        ''' <returns>On/Off</returns>
        ''' <remarks>On/Off</remarks>
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal value As String)
                myLimitOn = value
            End Set
        End Property


        ''' <summary>
        ''' Totalプリント制限の初期化
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myLimit = ""
            ' "False" rather than empty text, because IsLimitOn converts this string and empty
            ' text does not convert to a Boolean.
            myLimitOn = "False"
        End Sub

        ''' <summary>
        ''' Totalプリント制限の内容を複製する
        ''' </summary>
        ''' <returns>制限</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTotalPrint

            Dim objTracks As New CTotalPrint

            With objTracks
                .Limit = Me.Limit
                .LimitOn = Me.LimitOn
            End With

            Return objTracks

        End Function

        ''' <summary>
        ''' Totalプリント制限の内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較制限クラス</param>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTotalPrint) As Boolean

            With objInfo

                ' Comparing converted values means "true" and "True" match here.
                If Not Me.IsLimitOn = .IsLimitOn Then
                    Return False
                End If

                ' With the limit off, two objects are equal whatever their limits hold, for
                ' example "" and "500".
                If Me.IsLimitOn Then
                    If Not Me.Limit.Equals(.Limit) Then
                        Return False
                    End If
                End If

            End With
            Return True

        End Function

        ''' <summary>
        ''' Totalプリント制限の初期化
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myLimit = ""
            myLimitOn = CType(False, String)
        End Sub

        ''' <summary>
        ''' 決められた型でTotalプリントを返却
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>On/Off</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
         Public Property IsLimitOn() As Boolean
            Get
                ' VB conversion accepts "True" or "False" in any case and numeric text ("0" is
                ' False, other numbers True); any other text, including empty, throws
                ' InvalidCastException.
                Return CType(myLimitOn, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myLimitOn = CType(value, String)
            End Set
        End Property


        ''' <summary>
        ''' 決められた型でプリント制限を返却
        ''' </summary>
        ''' <value>Interger</value>
        ''' <returns>制限</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
         Public Property LimitValue() As Integer
            Get
                ' Non-numeric text, including empty, reads as 0; "150" reads as 150 and "12.5"
                ' rounds to 12. Numeric text beyond the Integer range makes CInt throw
                ' OverflowException.
                If IsNumeric(Me.myLimit) Then
                    Return CInt(Me.myLimit)
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Integer)
                Me.myLimit = CType(value, String)
            End Set
        End Property


    End Class
End Namespace
