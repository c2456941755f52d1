Partial Class frmDiagMotion
    Inherits System.Windows.Forms.Form

    Public WithEvents optStage As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents txtSlider As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
End Class
