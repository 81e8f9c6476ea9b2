' Stores three on/off display options as the strings "On" or "Off", which is the form written by
' XML serialization, and exposes each of them again as a Boolean property that the serializer
' skips. New starts all three at "Off". Copy and Equals work only on the string form. Equals
' compares with ordinal, case-sensitive String.Equals, so "on" and "Off" compare unequal even
' though both read as False through the Boolean view.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CEnlargedDisplay
        ''' <summary>
        ''' These are the backing strings for the three options. Each Boolean getter rewrites a
        ''' Nothing or empty value here to "Off" as a side effect of being read.
        ''' </summary>
        Private myInitialEnlargedDisplay As String
        Private myResetOperation As String
        Private myStandardDisplayTakeover As String

        Public Sub New()
            ' Uses the class constants so that a fresh instance serializes as "Off" for every
            ' option, rather than leaving the string fields as Nothing.
            myInitialEnlargedDisplay = Common_Off
            myResetOperation = Common_Off
            myStandardDisplayTakeover = Common_Off
        End Sub

        Public Function Copy() As CEnlargedDisplay
            Dim copyValue As New CEnlargedDisplay
            With copyValue
                ' Strings are immutable, so copying the three references gives an instance that
                ' cannot be changed through the source.
                .InitialEnlargedDisplay = Me.InitialEnlargedDisplay
                .ResetOperation = Me.ResetOperation
                .StandardDisplayTakeover = Me.StandardDisplayTakeover
            End With
            Return copyValue
        End Function

        Public Function Equals(ByVal objInfo As CEnlargedDisplay) As Boolean
            With objInfo
                ' The first mismatch returns False; the remaining options are not checked.
                If Not Me.InitialEnlargedDisplay.Equals(.InitialEnlargedDisplay) Then Return False
                If Not Me.ResetOperation.Equals(.ResetOperation) Then Return False
                If Not Me.StandardDisplayTakeover.Equals(.StandardDisplayTakeover) Then Return False
            End With

            Return True
        End Function


        ''' <summary>初期拡大画面の状態 プロパティ</summary>
        Public Property InitialEnlargedDisplay() As String
            Get
                Return myInitialEnlargedDisplay
            End Get
            Set(ByVal value As String)
                myInitialEnlargedDisplay = value
            End Set
        End Property
        ''' <summary>
        ''' These are the only two values the Boolean setters ever write. Any other string set
        ''' through the String properties reads back as False.
        ''' </summary>
        Public Const Common_Off As String = "Off"
        Public Const Common_On As String = "On"

        ''' <summary>操作リセットの状態 プロパティ</summary>
        Public Property ResetOperation() As String
            Get
                Return myResetOperation
            End Get
            Set(ByVal value As String)
                myResetOperation = value
            End Set
        End Property

        ''' <summary>標準画面を引き継ぐの状態 プロパティ</summary>
        Public Property StandardDisplayTakeover() As String
            Get
                Return myStandardDisplayTakeover
            End Get
            Set(ByVal value As String)
                myStandardDisplayTakeover = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsInitialEnlargedDisplay() As Boolean
            Get
                ' Reading the Boolean normalizes Nothing or "" to "Off" in the field, so a later
                ' Equals, Copy or serialization sees "Off" instead of the empty value.
                If String.IsNullOrEmpty(myInitialEnlargedDisplay) = True Then
                    myInitialEnlargedDisplay = Common_Off
                End If

                ' Only an exact "On" gives True; for example, "ON" or "1" gives False.
                If myInitialEnlargedDisplay.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                ' The setter writes only the two constants, so a value passed through the Boolean
                ' view replaces any other spelling held before.
                If value Then
                    myInitialEnlargedDisplay = Common_On
                Else
                    myInitialEnlargedDisplay = Common_Off
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsResetOperation() As Boolean
            Get
                If String.IsNullOrEmpty(myResetOperation) = True Then
                    myResetOperation = Common_Off
                End If

                If myResetOperation.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    myResetOperation = Common_On
                Else
                    myResetOperation = Common_Off
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsStandardDisplayTakeover() As Boolean
            Get
                If String.IsNullOrEmpty(myStandardDisplayTakeover) = True Then
                    myStandardDisplayTakeover = Common_Off
                End If

                If myStandardDisplayTakeover.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    myStandardDisplayTakeover = Common_On
                Else
                    myStandardDisplayTakeover = Common_Off
                End If
            End Set
        End Property
    End Class

End Namespace
