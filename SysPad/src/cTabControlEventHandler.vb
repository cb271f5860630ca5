''' <summary>
''' Signature for handlers taking a sender and cTabControlEventArgs.
''' </summary>
Public Delegate Sub cTabControlEventHandler(ByVal sender As Object, ByVal e As cTabControlEventArgs)
