''' <summary>
''' Declares an empty public class that adds no members or behavior.
''' </summary>
Public Class Form_Schema_Elec
End Class
