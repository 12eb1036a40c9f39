Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' Called once at startup; the default frmCyreRel instance becomes the first form shown.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CyreRel.frmCyreRel
        End Sub
    End Class
End Namespace
