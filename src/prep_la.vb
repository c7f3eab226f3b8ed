''' <summary>
''' Labels: cards, questions and headings.
''' </summary>
Module prep_la

    ' labels l1_t and lt in use: scarica_es resets them
    Public n_l1, n_lt As Integer

    ' labels l1_t, after those already in use
    Public Sub p_l1_11(alt As Object, larg As Object, testi As Object, x As Object, y As Object, caratteri As Object, allinea As Object, bordi As Object, col_testo As Object, col_sfondo As Object)
        etichette(l1_t, n_l1 + 1, alt, larg, testi, x, y, caratteri, allinea, bordi, col_testo, col_sfondo)
        n_l1 = n_l1 + UBound(testi) + 1
    End Sub

    ' the labels serie(da..), one per text
    Public Sub etichette(serie As Object, da As Integer, alt As Object, larg As Object, testi As Object, x As Object, y As Object, caratteri As Object, allinea As Object, bordi As Object, col_testo As Object, col_sfondo As Object)
        prep_tx.caselle(serie, da, alt, larg, testi, x, y, col_sfondo, col_testo, caratteri)
        For k = 0 To UBound(testi)
            serie(da + k).TextAlign = elem(allinea, k)
            serie(da + k).BorderStyle = elem(bordi, k)
        Next
    End Sub

    ' labels lt, after those in use (also by the abacus)
    Public Sub p_l(alt As Object, larg As Object, testi As Object, x As Object, y As Object, col_sfondo As Object, caratteri As Object, bordi As Object, allinea As Object, col_testo As Object)
        etichette(lt, n_lt + 1, alt, larg, testi, x, y, caratteri, allinea, bordi, col_testo, col_sfondo)
        n_lt = n_lt + UBound(testi) + 1
    End Sub

    ' a heading above the answers
    Public Sub p_l2_7(alt As Object, larg As Object, x As Object, y As Object, testi As Object, dim_car As Object, col_sfondo As Object)
        etichette(l2_t, 1, alt, larg, testi, x, y, {New Font("Arial", dim_car * rsh, FontStyle.Bold)}, {ContentAlignment.MiddleCenter}, {BorderStyle.FixedSingle}, {Color.Black}, col_sfondo)
    End Sub

    ' the sets' names, A and B, on the form's background
    Public Sub p_nome_ins(xa As Object, ya As Object, xb As Object, yb As Object, colore As Object)
        Using g = prep_fig.sfondo(), f As New Font("Arial", 16 * rsh, FontStyle.Bold), b As New SolidBrush(CType(colore, Color))
            For Each nome In {("A", xa, ya), ("B", xb, yb)}
                Dim r As New RectangleF(nome.Item2 * rs, nome.Item3 * rsh, 30 * rs, 30 * rsh)
                g.FillRectangle(b, r)
                g.DrawString(nome.Item1, f, Brushes.Black, r, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
            Next
        End Using
    End Sub

End Module
