Namespace Exp

    ''' <summary>
    ''' ネットワーク（LAN上のDB）に接続できないときの例外
    ''' </summary>
    Public Class clsNetworkErrorExp
        Inherits Exception

        ''' <summary>
        ''' The message is passed to Exception unchanged; no inner exception is kept.
        ''' </summary>
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
