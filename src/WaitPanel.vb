''' <summary>
''' Shows a 48 by 48 picture box holding a resource image, and on each paint draws a bold loading
''' message centred by measuring it in the panel's font. Resizing moves the picture to the vertical
''' centre, with its left edge at (Width - 240) / 2, so a 400-pixel-wide panel places it at 80.
''' </summary>
Public Class WaitPanel
    Inherits Panel
    Private pb As PictureBox

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        pb = New PictureBox
        pb.Width = 48
        pb.Height = 48
        pb.Image = My.Resources.Loading
        Me.Controls.Add(pb)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Using boldFont As New Font(Font, FontStyle.Bold)
            Dim textSize As SizeF = e.Graphics.MeasureString("Loading. Please Wait...", boldFont)
            e.Graphics.DrawString("Loading. Please Wait...", boldFont, Brushes.Black, New Point((Width - textSize.Width) / 2, (Height - textSize.Height) / 2))
        End Using
    End Sub

    Private Sub WaitPanel_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
            pb.Left = (Me.Width - 240) / 2
            pb.Top = (Me.Height - 48) / 2
        Catch ex As Exception
        End Try
    End Sub
End Class
