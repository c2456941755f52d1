''' <summary>
''' The progress window that ShowProgress shows, fills and hides; its controls come only from
''' the designer file.
''' </summary>
Public Class frmProgress

End Class
