Partial Friend NotInheritable Class PdfOcrWorker

    ''' <summary>
    ''' Posted through the AsyncOperation with state {current entry, entries}; hands them to the
    ''' OCR progress handler, which may set IsProcessCanceled.
    ''' </summary>
    Private Sub OCRReportProgress(ByVal state As Object)
        Dim values As Object() = CType(state, Object())
        If _ocrReportProgress IsNot Nothing Then
            _ocrReportProgress.Invoke(Convert.ToInt32(values(0)), Convert.ToInt32(values(1)), IsProcessCanceled)
        End If
    End Sub

    ''' <summary>
    ''' Posted with state {step, steps}; hands them to the progress handler.
    ''' </summary>
    Private Sub UpdateProgressReport(ByVal state As Object)
        Dim values As Object() = CType(state, Object())
        If _updateProgress IsNot Nothing Then
            _updateProgress.Invoke(Convert.ToInt32(values(0)), Convert.ToInt32(values(1)))
        End If
    End Sub

End Class
