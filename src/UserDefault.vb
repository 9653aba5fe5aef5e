' Stand-in for the DirectX library.
Namespace UserDefault

    Public Class cUserDefault

        Public MYMK2DDRAW As New cMK2DDraw
        ''' <summary>
        ''' Taste keeps the character code of the last key pressed; reading it does not reset it, so
        ''' the same code comes back until another key is pressed.
        ''' </summary>
        Dim Fenster As Form, Taste%

        Public Sub ShowDirectX2DForm()
            Fenster = New Form With {.Text = "Beispiel", .ClientSize = New Size(640, 400)}
            AddHandler Fenster.KeyPress, Sub(Sender, e) Taste = AscW(e.KeyChar)
            Fenster.Show()
        End Sub
        Public Function GetDirectX2DForm() As Form
            Return Fenster
        End Function
        Public Function GetKeyAsci%()
            ' Pumping pending window messages here lets the KeyPress handler run and update Taste
            ' before it is returned.
            Application.DoEvents()
            Return Taste
        End Function
        Public Sub DeleteDirectX2DForm()
            Fenster.Close()
        End Sub

    End Class

    Public Class cMK2DDraw

        ''' <summary>
        ''' Images are held by number from 0 to 255, and Puffer must be allocated by Aktiviere
        ''' before any drawing call.
        ''' </summary>
        Dim Puffer As BufferedGraphics, Bilder(255) As Image

        Public Sub Aktiviere(Fenster As Form, Vollbild As Boolean, Exklusiv As Boolean)
            Puffer = BufferedGraphicsManager.Current.Allocate(Fenster.CreateGraphics, Fenster.ClientRectangle)
        End Sub
        Public Sub DeAktiviere(Fenster As Form, Vollbild As Boolean, Exklusiv As Boolean)
            Puffer.Dispose()
        End Sub
        Public Sub LeseBild(Nr%, Datei$, Systemspeicher As Boolean)
            Bilder(Nr) = New Bitmap(Datei)
        End Sub
        Public Sub LöscheBild(Nr%, Systemspeicher As Boolean)
            Bilder(Nr).Dispose()
        End Sub
        ''' <summary>
        ''' Each frame starts by clearing the back buffer to black; EndeSynchronisation then copies
        ''' the buffer to the window.
        ''' </summary>
        Public Sub BeginSynchronisation()
            Puffer.Graphics.Clear(Color.Black)
        End Sub
        Public Sub EndeSynchronisation()
            Puffer.Render()
        End Sub
        Public Sub KopiereStrechBild(Nr%, X1%, Y1%, X2%, Y2%, ZielX1%, ZielY1%, ZielX2%, ZielY2%, Transparent As Boolean)
            ' Both corner pairs are inclusive, hence the +1: X1=0 and X2=31 copy 32 pixels wide.
            Puffer.Graphics.DrawImage(Bilder(Nr), Rectangle.FromLTRB(ZielX1, ZielY1, ZielX2 + 1, ZielY2 + 1), X1, Y1, X2 - X1 + 1, Y2 - Y1 + 1, GraphicsUnit.Pixel)
        End Sub
        Public Sub FontText(X%, Y%, Text$, Transparent As Boolean, Rückpuffer As Boolean)
            Puffer.Graphics.DrawString(Text, Control.DefaultFont, Brushes.White, X, Y)
        End Sub

    End Class

End Namespace
