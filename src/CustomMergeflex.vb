''' <summary>
''' Adds nothing to C1FlexGrid; it is that grid under another type name.
''' </summary>
Public Class CustomMergeflex
    Inherits C1.Win.C1FlexGrid.C1FlexGrid
End Class
