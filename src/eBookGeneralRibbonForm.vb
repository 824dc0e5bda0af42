Namespace Global.LORVAVEX.MINETRA.WinForms

    ''' <summary>
    ''' The form that hosts the controls. SetProgramMessage shows a message in the status line at its
    ''' bottom; an empty message clears it.
    ''' </summary>
    Public Class eBookGeneralRibbonForm
        Inherits Form

        Private ReadOnly lblProgramMessage As New Label With {.Name = "lblProgramMessage", .Dock = DockStyle.Bottom, .BorderStyle = BorderStyle.Fixed3D}

        Public Sub New()
            Controls.Add(lblProgramMessage)
        End Sub

        Public Sub SetProgramMessage(message As String)
            lblProgramMessage.Text = message
        End Sub
    End Class

End Namespace
