''' <summary>
''' Names two Integer-backed modes, Percentage as 0 and CustomText as 1.
''' </summary>
Public Enum ProgressBarDisplayText As Integer
  Percentage = 0
  CustomText = 1
End Enum
