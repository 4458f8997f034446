''' <summary>
''' Declares an empty public class with no fields, methods or event handlers.
''' </summary>
Public Class FormWaitingForConnection

End Class
