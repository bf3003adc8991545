''' <summary>
''' Four pointer states held in one byte, numbered zero to three.
''' </summary>
Friend Enum MouseState As Byte
    None = 0
    Over = 1
    Down = 2
    Block = 3
End Enum
