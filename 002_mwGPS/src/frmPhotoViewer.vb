''' <summary>
''' Form class whose body adds no fields, handlers or methods.
''' </summary>
Public Class frmPhotoViewer

End Class
