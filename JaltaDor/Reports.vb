''' <summary>A window that shows one report in its viewer.</summary>
Public Class Reports

End Class
