''' <summary>
''' Two empty public classes with default constructors, which the regasm stub registers.
''' </summary>
Public Class Widget
End Class

Public Class Gadget
End Class
