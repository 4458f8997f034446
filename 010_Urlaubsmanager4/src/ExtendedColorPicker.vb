''' <summary>
''' Declares a class that adds no members of its own and has only the default constructor.
''' </summary>
Public Class ExtendedColorPicker

End Class
