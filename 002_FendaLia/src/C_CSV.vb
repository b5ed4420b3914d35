''' <summary>
''' Declares an empty public class C_CSV that holds no fields, methods or behavior.
''' </summary>
Public Class C_CSV

End Class
