''' <summary>
''' A print document that draws every page through BarcodePrint1.PrintRoutineProcess, whose Boolean
''' result decides whether another page follows.
''' </summary>
Public Class PrintDocument2
    Inherits System.Drawing.Printing.PrintDocument
    Protected Overrides Sub OnPrintPage(ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        MyBase.OnPrintPage(ev)
        If BarcodePrint1.PrintRoutineProcess(ev) = True Then
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
        End If
    End Sub
End Class
