''' <summary>
''' The grid of a column operation.
''' </summary>
Module prep_operaz

    ''' <summary>
    ''' A grid of ncol x nrig squares from (x, y), the square (c, r) being op_t((r - 1) * ncol + c);
    ''' testo(i) is written in the square (colonne(i), righe(i)), and each rule starts at column
    ''' lin_col(k) on top of row lin_rig(k), lin_lung(k) squares long.
    ''' </summary>
    Public Sub p_operaz(x As Object, y As Object, larg As Object, alt As Object, ncol As Object, nrig As Object, testo As Object, colonne As Object, righe As Object, lin_col As Object, lin_rig As Object, lin_lung As Object, dim_car As Object, tipo As Object)
        Dim f As New Font("Arial", dim_car * rsh, FontStyle.Bold)
        For r = 1 To nrig
            For c = 1 To ncol
                With op_t((r - 1) * ncol + c)
                    .Text = ""
                    .Font = f
                    .TextAlign = ContentAlignment.MiddleCenter
                    .BorderStyle = BorderStyle.FixedSingle
                    .BackColor = Color.White
                    .Bounds = New Rectangle((x + (c - 1) * larg) * rs, (y + (r - 1) * alt) * rsh, larg * rs, alt * rsh)
                    .Visible = True
                    .BringToFront()
                End With
            Next
        Next
        For i = 0 To UBound(testo)
            op_t((righe(i) - 1) * ncol + colonne(i)).Text &= testo(i)
        Next
        For k = 0 To UBound(lin_col)
            With lin_t(k + 1)
                .BackColor = Color.Black
                .Bounds = New Rectangle((x + (lin_col(k) - 1) * larg) * rs, (y + (lin_rig(k) - 1) * alt) * rsh - 2, lin_lung(k) * larg * rs, 4)
                .Visible = True
                .BringToFront()
            End With
        Next
    End Sub

End Module
