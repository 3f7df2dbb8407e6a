''' <summary>
''' Class named for a progress dialog; its body declares no members.
''' </summary>
Public Class ProgressDialog

End Class
