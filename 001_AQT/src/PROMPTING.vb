''' <summary>
''' Whether a database lets statements other than SELECT run: ask first, yes, or no (read-only
''' mode gives 2, which refuses).
''' </summary>
Public Enum PROMPTING As Short
    PROMPT = 0
    YES = 1
    NO = 2
End Enum
