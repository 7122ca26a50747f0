''' <summary>
''' Three recording states, Off, Normal and Temp, stored as integers 0, 1 and 2.
''' </summary>
Public Enum RecordingMode As Integer
    Off = 0
    Normal = 1
    Temp = 2
End Enum
