''' <summary>
''' Declares the frmRegenDisplay class with no fields, methods or behaviour defined here.
''' </summary>
Public Class frmRegenDisplay

End Class
