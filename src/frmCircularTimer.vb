''' <summary>
''' Declares a form class whose body holds no code of its own.
''' </summary>
Public Class frmCircularTimer

End Class
