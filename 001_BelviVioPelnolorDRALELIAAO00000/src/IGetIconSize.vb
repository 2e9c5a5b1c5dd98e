''' <summary>
''' Lets an implementer expose an icon size that can be read and set.
''' </summary>
Public Interface IGetIconSize
    Property IconSize As Size
End Interface
