''' <summary>
''' Callback that frmProcessing runs on a background worker, receiving the form itself.
''' </summary>
Public Delegate Sub ProcessCallbackDelegate(sender As frmProcessing, e As EventArgs)
