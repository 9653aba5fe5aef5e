''' <summary>
''' Shows the form, activates drawing on it and loads picture 1, then redraws every frame until Esc
''' is read, and finally releases the picture and tears down in reverse order. All state is reached
''' through the shared MYUSER instance.
''' </summary>
Module mMainModul

    Public MYUSER As New UserDefault.cUserDefault

    Public Sub Main()
        MyOnEventUser()
        End
    End Sub

    Public Sub MyOnEventUser()

        Call MYUSER.ShowDirectX2DForm
        Call MYUSER.MYMK2DDRAW.Aktiviere(MYUSER.GetDirectX2DForm, False, False)

        Call LeseAlleSurfaces()

        Dim abbruch As Boolean
        Do
            ' 27 is the Esc code; the current frame is still drawn before the loop ends.
            If MYUSER.GetKeyAsci = 27 Then
                abbruch = True
            End If

            Call MYUSER.MYMK2DDRAW.BeginSynchronisation()
            ' Stretches source corners 0,0 to 319,199 of picture 1 onto 0,0 to 639,399, doubling
            ' both dimensions.
            Call MYUSER.MYMK2DDRAW.KopiereStrechBild(1, 0, 0, 319, 199, 0, 0, 639, 399, False)
            Call MYUSER.MYMK2DDRAW.FontText(0, 5, "Press esc to exit", True, True)
            Call MYUSER.MYMK2DDRAW.EndeSynchronisation()

        Loop Until abbruch

        ' The picture is released before deactivation, mirroring the load order.
        Call LöscheAlleSurfaces()

        Call MYUSER.MYMK2DDRAW.DeAktiviere(MYUSER.GetDirectX2DForm, False, False)
        Call MYUSER.DeleteDirectX2DForm()

    End Sub

    Public Sub LeseAlleSurfaces()

        Call MYUSER.MYMK2DDRAW.LeseBild(1, "fotod.bmp", False)

    End Sub
    Public Sub LöscheAlleSurfaces()

        Call MYUSER.MYMK2DDRAW.LöscheBild(1, False)

    End Sub

End Module
