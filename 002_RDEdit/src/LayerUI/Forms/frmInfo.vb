Namespace LayerUI.Forms

    ''' <summary>
    ''' Das Info-Fenster zeigt Symbol, Titel und Version des Programms.
    ''' </summary>
    Public Class frmInfo

        ''' <summary>
        ''' Fills the window from the assembly's title and version. The embedded RDEdit icon serves
        ''' both as the window icon and, through ToBitmap, as the symbol picture. The title appears
        ''' in the title bar and in the label.
        ''' </summary>
        Private Sub frmInfo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            Me.Icon = My.Resources.RDEdit
            Me.Text = My.Application.Info.Title
            Me.picSymbol.Image = My.Resources.RDEdit.ToBitmap()
            Me.lblTitel.Text = My.Application.Info.Title
            Me.lblVersion.Text = My.Application.Info.Version.ToString()
        End Sub

        ''' <summary>
        ''' Closing ends only this window.
        ''' </summary>
        Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
            Me.Close()
        End Sub

    End Class

End Namespace
