Imports System.Drawing.Printing
Imports System.Reflection

''' <summary>
''' The tests' printer: each page the program prints is drawn on a bitmap and kept in Pages.
''' Mono prints, even to a preview, only to a CUPS printer it has listed, and there is none here
''' (it says "No printers are installed"), so at the start of each job the document's printer is
''' entered in Mono's printer list under the name below; nothing else of Mono is changed.
''' </summary>
Public Class Paper
    Inherits PrintController

    Public Const PrinterName As String = "IBIS2 test paper"
    ''' <summary>The pages of the last print job, in order.</summary>
    Public ReadOnly Pages As New List(Of Bitmap)

    Public Overrides Sub OnStartPrint(ByVal document As PrintDocument, ByVal e As PrintEventArgs)
        Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance
        Dim Service = GetType(PrinterSettings).Assembly.GetType("System.Drawing.Printing.PrintingServicesUnix")
        CType(Service.GetField("installed_printers", Hidden).GetValue(Nothing), Hashtable)(PrinterName) = Nothing
        For Each Settings In {document.PrinterSettings, document.DefaultPageSettings.PrinterSettings}
            GetType(PrinterSettings).GetField("printer_name", Hidden).SetValue(Settings, PrinterName)
        Next
        Pages.Clear()
    End Sub

    Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
        Dim Page As New Bitmap(e.PageBounds.Width, e.PageBounds.Height)
        Pages.Add(Page)
        Dim Surface As Graphics = Graphics.FromImage(Page)
        Surface.Clear(Color.White)
        Return Surface
    End Function

    Public Overrides Sub OnEndPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs)
        e.Graphics.Dispose()
    End Sub
End Class
