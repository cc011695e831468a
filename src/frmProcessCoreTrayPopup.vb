''' <summary>
''' Declares a class that defines no fields, methods or behavior.
''' </summary>
Public Class frmProcessCoreTrayPopup

End Class
