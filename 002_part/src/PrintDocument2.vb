Public Class PrintDocument2
    Inherits System.Drawing.Printing.PrintDocument
    Protected Overrides Sub OnPrintPage(ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        MyBase.OnPrintPage(ev)
        Dim Sub_PrintPage As Boolean
        ' Routes every page through the shared BarcodePrint1 instance, for both print and preview.
        Sub_PrintPage = BarcodePrint1.PrintRoutineProcess(ev)
        If Sub_PrintPage = True Then
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
        End If
    End Sub
End Class
