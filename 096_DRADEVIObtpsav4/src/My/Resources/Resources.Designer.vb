Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' My/Resources/Resources.resx (embedded as DRADEVIO.bt.psa.v4.Resources): the form texts and
    ''' messages that Logger.CResourceUtility reads by name.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("DRADEVIO.bt.psa.v4.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

    End Module

End Namespace
