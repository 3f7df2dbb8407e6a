''' <summary>
''' Declares a class with no members in its own body.
''' </summary>
Public Class ToolsJollyLayoutDialog

End Class
