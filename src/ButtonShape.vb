''' <summary>
''' Four shape choices: rounded, rectangular, or rounded on only the left or right.
''' </summary>
Public Enum ButtonShape
    Rounded
    Rectangular
    LeftRounded
    RightRounded
End Enum
