''' <summary>
''' Callback signature for hot-key notifications, passing a name and a tag string.
''' </summary>
Public Delegate Sub HotKeyMsgHandler(ByVal name As String, ByVal tag As String)
