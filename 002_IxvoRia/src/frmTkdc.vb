''' <summary>
''' Form of the tkdc command. Nothing in the plug-in tells more of its job than the command name,
''' so it only opens.
''' </summary>
Public Class frmTkdc

End Class
