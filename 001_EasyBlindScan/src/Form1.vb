''' <summary>
''' Not the startup form; its one button comes from the designer.
''' </summary>
Public Class Form1

End Class
