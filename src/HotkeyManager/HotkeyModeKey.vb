Namespace HotkeyManager
''' <summary>
''' Kombination aus verschiedenen Modifiern.
''' Alt + Ctrl -> 1+2
''' Shift + Winkey -> 4+8
''' </summary>
Public Enum HotkeyModeKey As Short
    ''' <summary>
    ''' Each value is its own bit, so Or combines modifiers uniquely.
    ''' </summary>
    Alt = 1
    Ctrl = 2
    Shift = 4
    Winkey = 8
End Enum
End Namespace
