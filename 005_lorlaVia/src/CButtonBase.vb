''' <summary>
''' Names the button kinds, plus single-bit flags (1, 2, 4) meant to be combined with Or.
''' </summary>
Public Enum enumBtnType
    Non = 0
    MnItm = 1
    Price = 2
    Prop = 3
    Cat = 4
End Enum
Public Enum enumBtnBit
    Non = 0
    BitBack = 1 << 0
    BitCatShortCut = 1 << 1
    BitSkip = 1 << 2
End Enum
