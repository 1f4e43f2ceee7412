''' <summary>
''' Lists six kinds of entry information, from ID through Title.
''' </summary>
Enum InfoType
    ID
    [Description]
    Code
    Lexer
    Category
    Title
End Enum
