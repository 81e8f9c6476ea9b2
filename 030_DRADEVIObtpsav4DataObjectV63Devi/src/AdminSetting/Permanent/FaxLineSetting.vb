' Holds a fax line's network setting, whose only value is a signal-detection mode string, inside
' an outer fax-line setting object. The inner class defaults the mode to "Number", and the outer
' class creates one inner instance in its constructor. In both classes, Copy creates a fresh
' object and copies either the mode or the nested setting. The outer Equals delegates to the inner
' Equals, which compares the mode strings exactly.
Namespace AdminSetting.Permanent
''' FaxLine Network設定情報

    Public Class CFaxLineNetworkSetting
#Region "Constants"
        ''' <summary>
        ''' These are the two mode values the class defines. The setter does not check against them,
        ''' so any string can be stored and compared.
        ''' </summary>
        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"
#End Region

#Region "Property"

        Private mySignalDetectionMode As String
        Public Property SignalDetectionMode() As String
            Get
                Return mySignalDetectionMode
            End Get
            Set(ByVal value As String)
                mySignalDetectionMode = value
            End Set
        End Property

#End Region

#Region "Method"
        ''' コンストラクタ.
        Public Sub New()
            ' Starting from "Number" gives Equals a non-Nothing string on every new instance.
            SignalDetectionMode = SignalDetectionMode_Number
        End Sub

        ''' オブジェクト複製
        Public Function Copy() As CFaxLineNetworkSetting

            Dim objNew As CFaxLineNetworkSetting = New CFaxLineNetworkSetting
            With objNew
                .SignalDetectionMode = SignalDetectionMode
            End With
            Return objNew

        End Function

        ''' 等価比較
        Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean

            ' Needs a non-Nothing argument and a non-Nothing mode on this instance. The comparison
            ' is ordinal, so "number" and "Number" are treated as different.
            With objInfo
                'デバイス設定
                If Not SignalDetectionMode.Equals(.SignalDetectionMode) Then
                    Return False
                End If
            End With
            Return True

        End Function
#End Region
    End Class


''' ファックス回線設定情報
Public Class CFaxLineSetting

#Region "Property(Native)"
    Private myNetworkSetting As CFaxLineNetworkSetting
    Public Property NetworkSetting() As CFaxLineNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal value As CFaxLineNetworkSetting)
            myNetworkSetting = value
        End Set
    End Property

#End Region

#Region "Method"
    ''' コンストラクタ.

    Public Sub New()
        ' Copy and Equals call into this inner object without checking for Nothing, so it is
        ' created here.
        NetworkSetting = New CFaxLineNetworkSetting
    End Sub

    ''' オブジェクト複製

    Public Function Copy() As CFaxLineSetting

        Dim objNew As CFaxLineSetting = New CFaxLineSetting
        With objNew
            ' Replaces the new instance's default inner setting with a fresh copy, so the two
            ' outer objects never share one inner object.
            .NetworkSetting = NetworkSetting.Copy
        End With
        Return objNew

    End Function

    ''' 等価比較

    Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean

        ' Needs a non-Nothing argument. The result is exactly the inner setting's mode comparison.
        With objInfo
            'デバイス設定
            If Not NetworkSetting.Equals(.NetworkSetting) Then
                Return False
            End If
        End With
        Return True

    End Function

#End Region

End Class
End Namespace
