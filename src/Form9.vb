''' <summary>
''' Works through ListBox1 as a queue of files to delete, one per Timer1 tick. Once the list is
''' empty, it stops the timer and announces the end.
''' </summary>
Public Class Form9

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If ListBox1.Items.Count = 0 Then
            Timer1.Stop()
            MsgBox("Threats has been removed!", MsgBoxStyle.Information)
        Else
            Try
                Kill(ListBox1.Items(0))
            Catch ex As Exception
                MsgBox("The threat could not be removed: " & ListBox1.Items(0), MsgBoxStyle.Critical)
            End Try
            ' Runs after a failure too, so one undeletable file cannot stall the queue.
            ListBox1.Items.RemoveAt(0)
        End If
    End Sub
End Class
