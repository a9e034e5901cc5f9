''' <summary>
''' The program's constants. The files import this module; none of its names is in use at
''' present.
''' </summary>
Public Module modConstantes
End Module
