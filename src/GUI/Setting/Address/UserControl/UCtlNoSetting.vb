Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Panel shown for a send mode without address settings ("None" or not chosen).
''' </summary>
Public Class UCtlNoSetting

End Class
End Namespace
