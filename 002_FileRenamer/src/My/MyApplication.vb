Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' Called once at startup; the default frmFileRenamer instance becomes the first form
        ''' shown.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.FileRenamer.frmFileRenamer
        End Sub
    End Class
End Namespace
