''' <summary>
''' Holds the shared BarcodePrint1 instance and starts by opening the print dialog.
''' </summary>
Module SampleModule1
    Public BarcodePrint1 As New BarcodePrint

    Sub Main()
        BarcodePrint1.PrintDocument()
    End Sub
End Module
