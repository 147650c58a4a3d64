''' <summary>
''' Reports an exception that a routine has caught and cannot recover from: the user sees what went
''' wrong and where, and the full details go to the trace listeners (the console when run from one).
''' </summary>
Public Module ErrorHandler

    Public Sub CatchIt(ByVal ex As Exception)
        If ex Is Nothing Then Exit Sub
        Dim where As String = ""
        If ex.TargetSite IsNot Nothing AndAlso ex.TargetSite.DeclaringType IsNot Nothing Then where = ex.TargetSite.DeclaringType.Name & "." & ex.TargetSite.Name
        System.Diagnostics.Trace.WriteLine("MC Quiz Maker error in " & where & ": " & ex.ToString())
        MsgBox(ex.Message & If(where <> "", vbCrLf & vbCrLf & "(" & where & ")", ""), MsgBoxStyle.Exclamation, "MC Quiz Maker")
    End Sub

End Module
