''' <summary>
''' Text boxes: cards and cells where the pupil types.
''' </summary>
Module prep_tx

    Public Sub p_t(alt As Object, larg As Object, testi As Object, x As Object, y As Object, col_sfondo As Object, col_testo As Object, caratteri As Object)
        caselle(tt, 1, alt, larg, testi, x, y, col_sfondo, col_testo, caratteri)
    End Sub

    Public Sub p_t8(alt As Object, larg As Object, testi As Object, x As Object, y As Object, col_sfondo As Object, col_testo As Object, caratteri As Object)
        caselle(t8_t, 1, alt, larg, testi, x, y, col_sfondo, col_testo, caratteri)
    End Sub

    Public Sub p_t4(alt As Object, larg As Object, testi As Object, x As Object, y As Object, col_sfondo As Object, col_testo As Object, caratteri As Object)
        caselle(t4_t, 1, alt, larg, testi, x, y, col_sfondo, col_testo, caratteri)
    End Sub

    Public Sub p_t1_10(alt As Object, larg As Object, testi As Object, x As Object, y As Object, col_sfondo As Object, col_testo As Object, caratteri As Object)
        caselle(t1_t, 1, alt, larg, testi, x, y, col_sfondo, col_testo, caratteri)
    End Sub

    Public Sub p_t_7(alt As Object, larg As Object, x As Object, y As Object, testi As Object, dim_car As Object, col_sfondo As Object)
        caselle(tt, 1, alt, larg, testi, x, y, col_sfondo, {Color.Black}, {New Font("Arial", dim_car * rsh, FontStyle.Bold)})
    End Sub

    Public Sub p_t_7_bis(alt As Object, larg As Object, x As Object, y As Object, testi As Object, dim_car As Object, col_sfondo As Object)
        p_t_7(alt, larg, x, y, testi, elem(dim_car, 0), col_sfondo)
    End Sub

    ' the boxes t2_t, for free typing; the width before the height
    Public Sub p_t2_7(larg As Object, alt As Object, x As Object, y As Object, col_sfondo As Object, testi As Object, dim_car As Object)
        caselle(t2_t, 1, alt, larg, testi, x, y, col_sfondo, {Color.Black}, {New Font("Arial", dim_car * rsh, FontStyle.Bold)})
    End Sub

    ' the pictures p1_t(1..n) from the store, behind the sets
    Public Sub p_p1_t_2(alt As Object, larg As Object, x As Object, y As Object, modo As Object, a6 As Object, col_sfondo As Object, immagini As Object)
        prep_fig.figure(p1_t, alt, larg, x, y, CType(immagini, IEnumerable).Cast(Of Object).Select(Function(n) mag_imm_picturebox(n).Image).ToArray(), modo, col_sfondo)
        For k = 1 To UBound(immagini) + 1
            p1_t(k).SendToBack()
        Next
    End Sub

    ' texts on the drawing sheet, each with its top-left corner at the point (x, y)
    Public Sub p_testo3_7(x As Object, y As Object, testi As Object, caratteri As Object, pennelli As Object)
        Using g = Graphics.FromImage(MainForm.p.Image)
            For k = 0 To UBound(testi)
                g.DrawString(testi(k), elem(caratteri, k), elem(pennelli, k), x(k) * rs, y(k) * rsh)
            Next
        End Using
        MainForm.p.Invalidate()
    End Sub

    ' as above, with y already multiplied by RPV
    Public Sub p_testo3_8(x As Object, y As Object, testi As Object, caratteri As Object, pennelli As Object)
        p_testo3_7(x, CType(y, IEnumerable).Cast(Of Object).Select(Function(v) v / RPV).ToArray(), testi, caratteri, pennelli)
    End Sub

    ' the boxes (or tiles, labels) serie(da..), one per text, with the text as given: the spaces
    ' and the ".." are where the answer goes
    Public Sub caselle(serie As Object, da As Integer, alt As Object, larg As Object, testi As Object, x As Object, y As Object, col_sfondo As Object, col_testo As Object, caratteri As Object)
        For k = 0 To UBound(testi)
            With serie(da + k)
                .AutoSize = False
                .Text = CStr(testi(k))
                .Tag = .Text
                .BackColor = elem(col_sfondo, k)
                .ForeColor = elem(col_testo, k)
                .Font = elem(caratteri, k)
                .Bounds = New Rectangle(elem(x, k) * rs, elem(y, k) * rsh, elem(larg, k) * rs, elem(alt, k) * rsh)
                .Visible = True
                .BringToFront()
            End With
        Next
    End Sub

End Module
