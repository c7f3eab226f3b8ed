Module ExerciseModule

#Region "IMPOSTA INTERVENTO - inizio, ritorno"
Public Sub inizio()
	' When the return button is showing, the current exercise is unloaded and n_intervento is set
	' to 0 before ritorno runs again. Otherwise only the start screen is prepared.
	If MainForm.ReturnButton.Visible = True Then
		n_intervento = 0 'torno al menu introduttivo
		scarica_tutto() 'cancello il contenuto dell'intervento corrente
		ritorno()
	Else
		p_schermo() 'Prepara l'inizio dell'Intervento
	End If
End Sub

Public Sub prep_int() 'chiamata dalla sub prep_intervento del modulo Preparation
	'Preparo le variabili PUBLIC
	eserc(1) = 8 'questo numero mi permette di evidenziare
	eserc(2) = 4 'ogni x posizioni la cella in un array
	eserc(3) = 8
	eserc(4) = 4
	eserc(5) = 8
	eserc(6) = 0
	eserc(7) = 0
	eserc(8) = 0
	eserc(9) = 0
	eserc(10) = 0
	eserc(11) = 0
	eserc(12) = 0

	' With esercx starting at 1, the counter on the form first shows 5 - 1 = 4 and reaches 0 on
	' the last exercise.
	ult_eserc = 5 'ultimo esercizio di questo intervento
	esercx = 1 'iniz con l'es x
	[Variant] = 1 'N°esempio casuale, di base per capire il genere di esempio

	sotto_es = 1 'solo se l'esercizio lo prevede
	sotto_sotto_es = 1 'serve solo se ce ne fosse + di uno
	Counter = 0 'numero intervento attivo

	prep_intervento() 'chiamo la preparazione dell'intervento
End Sub

Public Sub ritorno_int() 'chiamata dalla sub ritorno del modulo Preparation
	'possiamo usarla per cambiare parte del testo delle label che
	'fungono da messaggio (come ad esempio la label di conteggio
	'es). In generale, solitamente il testo delle label di
	'partenza rimane lo stesso

	ritorno() 'ritorno al codice normale dell'intervento
End Sub

Private Sub ritorno() 'contiene il percorso standard che va
	'eseguito ad ogni click del tasto "ok", è la parte principale
	'che gestisce i vari esercizi. Chiamare questa sub è come
	'chiamare l'esercizio x. In pratica quando si preme ok si
	'torna a questa sub, si verifica se si è passati al prossimo
	'esercizio, si prepara i dati e infine i componenti infine
	'la grafica dell'esercizio
	MainForm.conta_es.text = ult_eserc - esercx 'trascrive il contatore
	'degli esercizi effettuati all'interno della grafica
	Select Case esercx 'CONTROLLO ED ORDINO GLI ESERCIZI
		' A value of esercx outside 1 to 12 matches no case, and nothing is prepared.
		Case 1 'Esercizio n°1
			esercizio01()
		Case 2 'Esercizio n°2
			esercizio02()
		Case 3 'Esercizio n°3
			esercizio03()
		Case 4 'Esercizio n°4
			esercizio04()
		Case 5 'Esercizio n°5
			esercizio05()
		Case 6 'Esercizio n°6
			esercizio06()
		Case 7 'Esercizio n°7
			esercizio07()
		Case 8 'Esercizio n°8
			esercizio08()
		Case 9 'Esercizio n°9
			esercizio09()
		Case 10 'Esercizio n°10
			esercizio10()
		Case 11 'Esercizio n°11
			esercizio11()
		Case 12 'Esercizio n°12
			esercizio12()
	End Select 'FINE CONTROLLO ESERCIZI
End Sub
#End Region ''inizio, ritorno

#Region "ESERCIZI"
Private Sub esercizio01()
	Select Case [Variant] 'Preparo il tipo di esempio
		Case 1 'versione n°1
			Select Case sotto_es 'controllo sotto esercizio
				Case 1 'preparo
					Dim pre As Object
					' pre is compared with "inizio" below, and pro with "f" and "ok" in Case 2.
					pre = memorizza(,,,,,,,,,,,True) 'comincia la prep.
					If pre = "inizio" Then
						Dim con1, con2 As String
						con1 = "Color 1 tenth of this tablet and then press 'Enter'."
						con2 = "To color the strips, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button."
						'cons(testo,x,y,direzione,carattere,bordo,testo_suggerimento,nr_suggerimento)
						p_cons8(con1, 110, 14, 12, 8, True, con2, 2) 'preparo la console
						p_tavolette_dec(50, 150, 1, 1, 200, 20, 250, 250, 0, Color.Red) 'preparo le tavolette
						CardIndex = 1
						' The three loops run over l2_t(1) to l2_t(60), so l2_t must hold at least
						' 60 cells. The "marcato" tag set in the third loop is what the Case 2
						' branch checks before colouring a cell.
						Do While CardIndex <= 10 * 6
							l2_t(CardIndex).enabled = False
							CardIndex = CardIndex + 1
						Loop
						CardIndex = 1
						Do While CardIndex <= 10 * 6
							l2_t(CardIndex).BringToFront()
							CardIndex = CardIndex + 1
						Loop
						CardIndex = 1
						Do While CardIndex <= 10 * 6
							l2_t(CardIndex).tag = "marcato" 'Segnalo tutte le celle marcato
							CardIndex = CardIndex + 1
						Loop
						MainForm.inizio.Text = ""
						MainForm.inizio.Enabled = False 'disabilito il tasto inizio
						MainForm.ok.Visible = True 'visibile il pulsante ok
						MainForm.ok.Enabled = True 'disponibile il pulsante ok
						MainForm.ok.Focus() 'prendo il focus del testo
						' The next call of this exercise goes to the Case 2 branch. If pre is not
						' "inizio", nothing is drawn and sotto_es stays 1.
						sotto_es = 2 'per impostare il proseguimento prossimo
					End If
				Case 2 'Processo
					' Variables declared inside a Case exist only in that Case, so the same names
					' are declared again in each branch.
					Dim pro, p_s_e, cella, ev As Object
					pro = memorizza(,,,,,,,,,,,True) 'pro=processo
					p_s_e = memorizza(, , , , , , , , , , , , , True)
					cella = memorizza(, , , , , , , , True)
					ev = memorizza(, , , , , , , True)
					' Colouring happens only on "mousemove" events over cells tagged "marcato":
					' the left button paints cyan, the right paints white. The check on OK counts
					' only cyan, so any other colour reads as uncoloured.
					If pro = "f" Then
						If p_s_e = "mousemove" Then
							' cella is used as a key into MainForm.Controls, so the cell must be a
							' direct child of the form.
							If MainForm.Controls.Item(cella).tag = "marcato" Then 'solo celle marcato
								If ev = Windows.Forms.MouseButtons.Left Then
									MainForm.Controls.Item(cella).BackColor = Color.Cyan 'coloro
								End If
								If ev = Windows.Forms.MouseButtons.Right Then
									MainForm.Controls.Item(cella).BackColor = Color.White 'scolorisco
								End If
							End If
						End If
					End If
					If pro = "ok" Then 'c'è stato l'atto della risposta
						Dim t_r_e, ris_que, r_e As Object
						' One entry per tablet, giving the number of cyan strips it must hold.
						' Tablet b is read from l2_t(b*10+1) to l2_t(b*10+10). With {1, 3}, the
						' second tablet would use l2_t(11) to l2_t(20) and need 3 cyan strips.
						t_r_e = {1}
						ris_que = 0 ' ris_que=risultato_questionario, va messa ad ogni esercizio
						r_e = 0 '=risultato_esercizio
						For b = 0 To UBound(t_r_e)
							For CardIndex = 1 To 10
								Dim coll As Color
								coll = l2_t(b * 10 + CardIndex).BackColor
								If coll = Color.Cyan Then ris_que = ris_que + 1
							Next
							' ris_que goes back to 0 only after a match, so after a mismatch the
							' next tablet's count starts from the running total. Both sides are
							' Object, and they are compared as strings.
							If CStr(ris_que) = CStr(t_r_e(b)) Then
								r_e = r_e + 1
								ris_que = 0
							End If
						Next
						' Exactly one of errore and esatto runs, because success needs every
						' tablet in t_r_e to match.
						If r_e <> UBound(t_r_e) + 1 Then errore()
						If r_e = UBound(t_r_e) + 1 Then
							'quanto segue è la Prep. dell'esercizio successivo
							esatto() 'risultato esatto
							p_inizio(3, True) 'prepara il successivo esercizio
						End If
					End If
				Case 3 'chiusura
					Dim pre As Object
					pre = memorizza(,,,,,,,,,,,True)
					If pre = "inizio" Then fine()
			End Select
		Case 2 'versione n°2
			Select Case sotto_es 'controllo sotto esercizio
				Case 1 'preparo
					Dim pre As Object
					pre = memorizza(,,,,,,,,,,,True) 'comincia la prep.
					If pre = "inizio" Then
						Dim con1, con2 As String
						con1 = "Color 1 hundredth of the tablet on the right and then press 'Enter'."
						con2 = "To color the strips, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button."
						'cons(testo,x,y,direzione,carattere,bordo,testo_suggerimento,nr_suggerimento)
						p_cons8(con1, 110, 14, 12, 8, True, con2, 2) 'preparo la console
						Dim x_t, y_t, n_s, f_n, disp_t, pz_disp_t, x_p, y_p, x_b, c_t_e As Object
						x_t = 320 '=posizione_x_tavolette
						y_t = 150 '=posizione_y_tavolette
						n_s = 1 'n_sfumatura = numero di sfumatura
						f_n = 1 'f_n=fattore(del carattere)_numero
						disp_t = 20 'distanza_tavolette
						pz_disp_t = 20 'percentuale_distanza_tavolette
						x_p = 250 'grandezza_x_pennino
						y_p = 250 'grandezza_y_pennino
						x_b = 0
						c_t_e = System.Drawing.Color.Red
						p_tavolette_cent(x_t, y_t, n_s, f_n, disp_t, pz_disp_t, x_p, y_p, x_b, c_t_e) 'preparo le tavolette
						CardIndex = 1
						' The same three passes run over l3_t(1) to l3_t(100) for the hundredths
						' tablet.
						Do While CardIndex <= 10 * 10
							l3_t(CardIndex).Enabled = False
							CardIndex = CardIndex + 1
						Loop
						CardIndex = 1
						Do While CardIndex <= 10 * 10
							l3_t(CardIndex).BringToFront()
							CardIndex = CardIndex + 1
						Loop
						CardIndex = 1
						Do While CardIndex <= 10 * 10
							l3_t(CardIndex).Tag = "marcato" 'Segnalo tutte le celle marcato
							CardIndex = CardIndex + 1
						Loop
						MainForm.inizio.Text = ""
						MainForm.inizio.Enabled = False 'disabilito il tasto inizio
						MainForm.ok.Visible = True 'visibile il pulsante ok
						MainForm.ok.Enabled = True 'disponibile il pulsante ok
						MainForm.ok.Focus() 'prendo il focus del testo
						sotto_es = 2 'per impostare il proseguimento prossimo
					End If
				Case 2 'Processo
					Dim pro, p_s_e, cella, ev As Object
					pro = memorizza(,,,,,,,,,,,True) 'pro=processo
					p_s_e = memorizza(, , , , , , , , , , , , , True)
					cella = memorizza(, , , , , , , , True)
					ev = memorizza(, , , , , , , True)
					If pro = "f" Then
						If p_s_e = "mousemove" Then
							If MainForm.Controls.Item(cella).tag = "marcato" Then 'solo celle marcato
								If ev = Windows.Forms.MouseButtons.Left Then
									MainForm.Controls.Item(cella).BackColor = Color.Cyan 'coloro
								End If
								If ev = Windows.Forms.MouseButtons.Right Then
									MainForm.Controls.Item(cella).BackColor = Color.White 'scolorisco
								End If
							End If
						End If
					End If
					If pro = "ok" Then 'c'è stato l'atto della risposta
						Dim t_r_e, r_e, l_v As Object
						t_r_e = {1}
						r_e = 0 '=risultato_esercizio
						l_v = 0
						For b = 0 To UBound(t_r_e)
							For CardIndex = 1 To 100
								Dim coll As Color
								' Same check as version 1 but with 100 strips per tablet,
								' l3_t(b*100+1) to l3_t(b*100+100). Here r_e is the strip count
								' and l_v the number of matching tablets.
								coll = l3_t(b * 100 + CardIndex).BackColor
								If coll = Color.Cyan Then r_e = r_e + 1
							Next
							If CStr(r_e) = CStr(t_r_e(b)) Then
								l_v = l_v + 1
								r_e = 0
							End If
						Next
						If l_v <> UBound(t_r_e) + 1 Then errore()
						If l_v = UBound(t_r_e) + 1 Then
							'quanto segue è la Prep. dell'esercizio successivo
							esatto() 'risultato esatto
							p_inizio(3, True) 'prepara il successivo esercizio
						End If
					End If
				Case 3 'chiusura
					Dim pre As Object
					pre = memorizza(,,,,,,,,,,,True)
					If pre = "inizio" Then fine()
			End Select
		Case 3 'versione n°3
			Select Case sotto_es 'controllo sotto esercizio
				Case 1 'preparo
					Dim pre As Object
					pre = memorizza(,,,,,,,,,,,True) 'comincia la prep.
					If pre = "inizio" Then
						Dim txt1 As String
						txt1 = "In the tablet on the left, 1 TENTH is colored. How many tenths are needed to color the whole, that is, the UNIT? Choose the correct answer among the 3 buttons."
						'cons(testo,x,y,direzione,carattere,bordo,testo_suggerimento,nr_suggerimento)
						p_cons8(txt1, 110, 14, 12, 8, True, "", 2) 'preparo la console
						Dim pos_x, pos_y As Object
						pos_x = calc_posx(5, 180, 1, 3)
						pos_y = calc_posy(420, 60, 1, 3)
						Dim t_r_e, c_s As Object
						t_r_e = {180} 'trasf risp esercizio 1
						c_s = {60} 'cs,c2,c3
						'SetupChoices(c_s, t_r_e, pos.x, pos.y, f size, t_risp)
						SetupChoices(c_s, t_r_e, pos_x, pos_y, 18, {"1", "10", "100"})
						' The array holds the 1-based position of the right button among the texts
						' given to SetupChoices. Here {2} picks "10", the number of tenths in a
						' unit. The Case Is > 1 branch repeats this call and must use the same
						' value.
						att_risposte_c({2}, False)
					End If
				' Every step after preparation repeats the same answer check, and sotto_es is not
				' changed here.
				Case Is > 1 'Processo
					att_risposte_c({2}, False)
			End Select
		Case 4 'versione n°4
			Select Case sotto_es 'controllo sotto esercizio
				Case 1 'preparo
					Dim pre As Object
					pre = memorizza(,,,,,,,,,,,True) 'comincia la prep.
					If pre = "inizio" Then
						For CardIndex = 1 To 3
							CardTiles(CardIndex).visible = False
						Next
						Dim txt1 As String
						txt1 = "In the tablet on the right, 1 HUNDREDTH is colored. How many hundredths are needed to color the whole, that is, the UNIT? Choose the correct answer among the 3 buttons."
						p_cons8(txt1, 110, 14, 12, 8, True, "", 2) 'preparo la console
						Dim pos_x, pos_y As Object
						pos_x = calc_posx(5, 180, 1, 3)
						pos_y = calc_posy(420, 60, 1, 3)
						Dim t_r_e, c_s As Object
						t_r_e = {180} 'trasf risp esercizio 1
						c_s = {60} 'cs,c2,c3
						SetupChoices(c_s, t_r_e, pos_x, pos_y, 18, {"1", "10", "100"})
						' {3} picks "100", the number of hundredths in a unit.
						att_risposte_c({3}, False)
					End If
				Case Is > 1 'Processo
					att_risposte_c({3}, False)
			End Select
		Case 5 'versione n°5
			Select Case sotto_es 'controllo sotto esercizio
				Case 1 'preparo
					Dim pre As Object
					pre = memorizza(,,,,,,,,,,,True) 'comincia la prep.
					If pre = "inizio" Then
						For CardIndex = 1 To 3
							CardTiles(CardIndex).visible = False
						Next
						Dim txt1 As String
						txt1 = "Look at the colored part in each of the 2 tablets and indicate which of the 3 answers is the correct one."
						p_cons8(txt1, 110, 14, 12, 8, True, "", 2) 'preparo la console
						Dim con_risp, r1, r2, r3 As Object
						r1 = "1 tenth is greater than 1 hundredth."
						r2 = "1 tenth is less than 1 hundredth."
						r3 = "1 tenth is equal to 1 hundredth."
						con_risp = {r1, r2, r3}
						Dim pos_x, pos_y As Object
						pos_x = calc_posx(5, 180, 1, 3)
						pos_y = calc_posy(420, 60, 1, 3)
						Dim t_r_e, c_s As Object
						t_r_e = {180} 'trasf risp esercizio 1
						c_s = {60} 'cs,c2,c3
						SetupChoices(c_s, t_r_e, pos_x, pos_y, 12, con_risp)
						' {1} picks r1, "greater than".
						att_risposte_c({1}, False)
					End If
				Case Is > 1 'Processo
					att_risposte_c({1}, False)
			End Select
		Case 6 'versione n°6
			Select Case sotto_es 'controllo sotto esercizio
				Case 1 'preparo
					Dim pre As Object
					pre = memorizza(,,,,,,,,,,,True) 'comincia la prep.
					If pre = "inizio" Then
						scarica_es()
						p_cons8("Look at the colored part in each of the 2 tablets and indicate which of the 3 answers is the correct one.", 110, 14, 12, 8, True, "", 2) 'preparo la console
						' The ninth argument is the amount drawn coloured and matches the question
						' text: 0.1 is one tenth, and 0.09 on the next line is nine hundredths.
						' That makes txt1, position {1}, the right answer.
						p_tavolette_dec(50, 150, 1, 1, 200, 20, 250, 250, 0.1, Color.Cyan) 'preparo le tavolette
						p_tavolette_cent(300, 150, 1, 1, 20, 20, 250, 250, 0.09, Color.Cyan) 'preparo le tavolette
						Dim txt1 As Object
						txt1 = "1 tenth is greater than 9 hundredths."
						Dim txt2 As Object
						txt2 = "1 tenth is less than 9 hundredths."
						Dim txt3 As Object
						txt3 = "1 tenth is equal to 9 hundredths."
						Dim con_risp As Object
						con_risp = {txt1, txt2, txt3}
						Dim pos_x, pos_y As Object
						pos_x = calc_posx(5, 180, 1, 3)
						pos_y = calc_posy(420, 60, 1, 3)
						Dim t_r_e, c_s As Object
						t_r_e = {180} 'trasf risp esercizio 1
						c_s = {60} 'cs,c2,c3
						SetupChoices(c_s, t_r_e, pos_x, pos_y, 12, con_risp)
						att_risposte_c({1}, False)
					End If
				Case Is > 1 'Processo
					att_risposte_c({1}, False)
			End Select
		Case 7 'versione n°7
			Select Case sotto_es 'controllo sotto esercizio
				Case 1 'preparo
					Dim pre As Object
					pre = memorizza(,,,,,,,,,,,True) 'comincia la prep.
					If pre = "inizio" Then
						scarica_es()
						p_cons8("Look at the colored part in each of the 2 tablets and indicate which of the 3 answers is the correct one.", 110, 14, 12, 8, True, "", 2) 'preparo la console
						p_tavolette_dec(50, 150, 1, 1, 200, 20, 250, 250, 0.1, Color.Cyan) 'preparo le tavolette
						' Both tablets show 0.1 here, so the right answer is txt1, the one saying
						' "equal".
						p_tavolette_cent(300, 150, 1, 1, 20, 20, 250, 250, 0.1, Color.Cyan) 'preparo le tavolette
						Dim txt1 As Object
						txt1 = "1 tenth is equal to 10 hundredths."
						Dim txt2 As Object
						txt2 = "1 tenth is less than 10 hundredths."
						Dim txt3 As Object
						txt3 = "1 tenth is greater than 10 hundredths."
						Dim con_risp As Object
						con_risp = {txt1, txt2, txt3}
						Dim pos_x, pos_y As Object
						pos_x = calc_posx(5, 180, 1, 3)
						pos_y = calc_posy(420, 60, 1, 3)
						Dim t_r_e, c_s As Object
						t_r_e = {180} 'trasf risp esercizio 1
						c_s = {60} 'cs,c2,c3
						SetupChoices(c_s, t_r_e, pos_x, pos_y, 12, con_risp)
						att_risposte_c({1}, False)
					End If
				Case Is > 1 'Processo
					att_risposte_c({1}, False)
			End Select
		Case 8 'versione n°8
			Select Case sotto_es 'controllo sotto esercizio
				Case 1 'preparo
					Dim pre As Object
					pre = memorizza(,,,,,,,,,,,True) 'comincia la prep.
					If pre = "inizio" Then
						scarica_es()
						Dim cs1 As Object
						cs1 = "1 HUNDREDTH of this tablet is colored. How many HUNDREDTHS are needed to make 1 TENTH?"
						p_cons8(cs1, 110, 14, 12, 8, True, "", 2) 'preparo la console
						' 0.01 colours the single hundredth the question text mentions; {2} below
						' picks "10", since 10 hundredths make 1 tenth.
						p_tavolette_cent(300, 150, 1, 1, 20, 20, 250, 250, 0.01, Color.Cyan) 'preparo le tavolette

						Dim con_risp, r1, r2, r3 As Object
						r1 = "1"
						r2 = "10"
						r3 = "100"
						con_risp = {r1, r2, r3}
						Dim pos_x, pos_y As Object
						pos_x = calc_posx(5, 180, 1, 3)
						pos_y = calc_posy(420, 60, 1, 3)
						Dim t_r_e, c_s As Object
						t_r_e = {180} 'trasf risp esercizio 1
						c_s = {60} 'cs,c2,c3
						SetupChoices(c_s, t_r_e, pos_x, pos_y, 12, con_risp)
						att_risposte_c({2}, False)
					End If
				Case Is > 1 'Processo
					att_risposte_c({2}, False)
			End Select
	End Select
End Sub

Private Sub esercizio02()
	Select Case [Variant] 'Preparo il tipo di esempio
		' Only versions 1 to 4 are handled; any other [Variant] leaves the screen unchanged.
		' eserc(2) is 4.
		Case 1, 2, 3, 4 'versioni n°1-4
			Select Case sotto_es 'controllo sotto esercizio
				Case 1 'preparo
					Dim pre As Object
					pre = memorizza(,,,,,,,,,,,True) 'comincia la prep.
					If pre = "inizio" Then
						'cons(testo,x,y,direzione,carattere,bordo,testo_suggerimento,nr_suggerimento)
						p_cons8("How many tablets are colored?", 110, 14, 12, 5, True, "", 0) 'senza suggerimento
						scarica_es()
						p_cons8("How many tablets are colored?", 110, 14, 12, 8, True, "", 2) 'aggiungo suggerimento
						'toglierà la console dalla pagina e ne aggiungerà una con suggerimento
						'chiusura parziale tavoletta
						Dim valore As Object
						' valore is the amount passed to the tablets and must equal the number n1
						' names. For example, variant 3 draws 2.1 and n1 reads "two and one
						' tenth". n2 and n3 are the wrong choices.
						valore = Choose([Variant], 0.5, 0.2, 2.1, 4)
						p_tavolette_dec(10, 120, 3, 2, 150, 15, 180, 180, valore, Color.Cyan) 'preparo le tavolette
						Dim n1, n2, n3, t_risp As Object
						n1 = Choose([Variant], "zero and five tenths", "zero and two tenths", "two and one tenth", "four")
						n2 = Choose([Variant], "five", "two", "twenty‑one", "forty")
						n3 = Choose([Variant], "zero and five hundredths", "zero and two hundredths", "two and one hundredth", "four hundred")
						If [Variant] = 1 Then 'importante, mantiene l'array nella forma richiesta
							t_risp = {n1, n2, n3}
						End If
						If [Variant] = 2 Then 'importante, mantiene l'array nella forma richiesta
							t_risp = {n3, n1, n2}
						End If
						If [Variant] = 3 Then 'importante, mantiene l'array nella forma richiesta
							t_risp = {n3, n1, n2}
						End If
						If [Variant] = 4 Then 'importante, mantiene l'array nella forma richiesta
							t_risp = {n1, n3, n2}
						End If
						'rispota_esatta_nr
						Dim c_s As Object
						c_s = {40} 'cs,c2,c3
						'SetupChoices(c_s, t_r_e, pos.x, pos.y, f size, t_risp)
						SetupChoices(c_s, {250}, calc_posx(150, 180, 3, 1), calc_posy(450, 40, 3, 1), 12, t_risp)
						'risposta
						Dim risp As Object
						' In every version of exercises 2 to 5 the correct answer is n1; each
						' entry is the 1-based position of n1 in t_risp. Variant 2 builds {n3, n1,
						' n2}, so its entry is {2}. Reordering a t_risp line means changing this
						' list and the identical one in the Case Is > 1 branch.
						risp = Choose([Variant], {1}, {2}, {2}, {1})
						att_risposte_c(risp, True)
					End If
				Case Is > 1 'Processo
					Dim risp As Object
					risp = Choose([Variant], {1}, {2}, {2}, {1})
					att_risposte_c(risp, True)
			End Select
	End Select
End Sub

Private Sub esercizio03()
	Select Case [Variant] 'Preparo il tipo di esempio
		' Versions 1 to 8 are handled here, matching eserc(3) = 8.
		Case 1, 2, 3, 4, 5, 6, 7, 8 'versioni n°1-8
			Select Case sotto_es 'controllo sotto esercizio
				Case 1 'preparo
					Dim pre As Object
					pre = memorizza(,,,,,,,,,,,True) 'comincia la prep.
					If pre = "inizio" Then
						p_cons8("How many tablets are colored? Choose the correct answer.", 110, 14, 12, 5, True, "", 0) 'senza suggerimento
						scarica_es()
						p_cons8("How many tablets are colored? Choose the correct answer.", 110, 14, 12, 8, True, "", 2) 'aggiungo suggerimento
						Dim valore As Object
						' Each value must agree with n1 at the same position. For example, variant
						' 5 draws 0.22 and n1 reads "zero and twenty-two hundredths".
						valore = Choose([Variant], 0.3, 0.1, 3.2, 2, 0.22, 1.04, 1.36, 3.99)
						p_tavolette_cent(10, 120, 3, 2, 15, 15, 180, 180, valore, Color.Cyan) 'preparo le tavolette
						Dim n1, n2, n3, t_risp As Object
						n1 = Choose([Variant], "zero and three tenths", "zero and one tenth", "three and two tenths", "two",
							"zero and twenty‑two hundredths", "one and four hundredths", "one and thirty‑six hundredths", "three and ninety‑nine hundredths")
						n2 = Choose([Variant], "three", "one", "thirty‑two", "twenty", "twenty‑two", "one hundred and four",
							"one hundred and thirty‑six",
							"three hundred and ninety‑nine")
						n3 = Choose([Variant], "zero and three hundredths", "zero and one hundredth", "three and two hundredths",
							"two hundred", "zero and twenty‑two tenths", "one and four tenths", "one and thirty‑six tenths",
							"three and ninety‑nine tenths")
						If [Variant] = 1 Then
							t_risp = {n1, n2, n3}
						End If
						If [Variant] = 2 Then
							t_risp = {n3, n1, n2}
						End If
						If [Variant] = 3 Then
							t_risp = {n3, n1, n2}
						End If
						If [Variant] = 4 Then
							t_risp = {n1, n3, n2}
						End If
						If [Variant] = 5 Then
							t_risp = {n3, n2, n1}
						End If
						If [Variant] = 6 Then
							t_risp = {n2, n1, n3}
						End If
						If [Variant] = 7 Then
							t_risp = {n2, n3, n1}
						End If
						If [Variant] = 8 Then
							t_risp = {n3, n1, n2}
						End If
						'rispota_esatta_nr
						Dim c_s As Object
						c_s = {40} 'cs,c2,c3
						'SetupChoices(c_s, t_r_e, pos.x, pos.y, f size, t_risp)
						SetupChoices(c_s, {250}, calc_posx(150, 180, 3, 1), calc_posy(450, 40, 3, 1), 12, t_risp)
						Dim risp As Object
						' Same rule as exercise 2: the entry is where n1 sits in t_risp. Variant 5
						' builds {n3, n2, n1}, so {3}; variant 6 builds {n2, n1, n3}, so {2}. The
						' list is repeated below and both copies must agree.
						risp = Choose([Variant], {1}, {2}, {2}, {1}, {3}, {2}, {3}, {2})
						att_risposte_c(risp, True)
					End If
				Case Is > 1 'Processo
					Dim risp As Object
					risp = Choose([Variant], {1}, {2}, {2}, {1}, {3}, {2}, {3}, {2})
					att_risposte_c(risp, True)
			End Select
	End Select
End Sub

Private Sub esercizio04()
	Select Case [Variant] 'Preparo il tipo di esempio
		Case 1, 2, 3, 4 'versioni n°1-4
			Select Case sotto_es 'controllo sotto esercizio
				Case 1 'preparo
					Dim pre As Object
					pre = memorizza(,,,,,,,,,,,True) 'comincia la prep.
					If pre = "inizio" Then
						p_cons8("How many tablets are colored? Choose the correct answer.", 110, 14, 12, 5, True, "", 0) 'senza suggerimento
						scarica_es()
						p_cons8("How many tablets are colored? Choose the correct answer.", 110, 14, 12, 8, True, "", 2) 'aggiungo suggerimento
						Dim valore As Object
						valore = Choose([Variant], 0.7, 0.8, 1.3, 1)
						p_tavolette_dec(10, 120, 3, 2, 150, 15, 180, 180, valore, Color.Cyan) 'preparo le tavolette
						Dim n1, n2, n3, t_risp As Object
						n1 = Choose([Variant], "0.7", "0.8", "1.3", "1")
						n2 = Choose([Variant], "7", "8", "13", "10")
						n3 = Choose([Variant], "0.07", "0.08", "1.03", "100")
						If [Variant] = 1 Then
							t_risp = {n1, n2, n3}
						End If
						If [Variant] = 2 Then
							t_risp = {n3, n1, n2}
						End If
						If [Variant] = 3 Then
							t_risp = {n3, n1, n2}
						End If
						If [Variant] = 4 Then
							t_risp = {n1, n3, n2}
						End If
						'rispota_esatta_nr
						Dim c_s As Object
						c_s = {40} 'cs,c2,c3
						'SetupChoices(c_s, t_r_e, pos.x, pos.y, f size, t_risp)
						SetupChoices(c_s, {250}, calc_posx(150, 180, 3, 1), calc_posy(450, 40, 3, 1), 12, t_risp)
						Dim risp As Object
						' Variant 3 builds {"1.03", "1.3", "13"}, so {2} points at "1.3", the
						' amount drawn by valore. Keep this in step with the copy below.
						risp = Choose([Variant], {1}, {2}, {2}, {1})
						att_risposte_c(risp, True)
					End If
				Case Is > 1 'Processo
					Dim risp As Object
					risp = Choose([Variant], {1}, {2}, {2}, {1})
					att_risposte_c(risp, True)
			End Select
	End Select
End Sub

Private Sub esercizio05()
	Select Case [Variant] 'Preparo il tipo di esempio
		Case 1, 2, 3, 4, 5, 6, 7, 8 'versioni n°1-8
			Select Case sotto_es 'controllo sotto esercizio
				Case 1 'preparo
					Dim pre As Object
					pre = memorizza(,,,,,,,,,,,True) 'comincia la prep.
					If pre = "inizio" Then
						p_cons8("How many tablets are colored? Choose the correct answer.", 110, 14, 12, 5, True, "", 0) 'senza suggerimento
						scarica_es()
						p_cons8("How many tablets are colored? Choose the correct answer.", 110, 14, 12, 8, True, "", 2) 'aggiungo suggerimento
						Dim valore As Object
						valore = Choose([Variant], 0.6, 0.9, 2.4, 3, 0.75, 3.04, 3.24, 1.98)
						p_tavolette_cent(10, 120, 3, 2, 15, 15, 180, 180, valore, Color.Cyan) 'preparo le tavolette
						Dim n1, n2, n3, t_risp As Object
						n1 = Choose([Variant], "0.6", "0.9", "2.4", "3", "0.75", "3.04", "3.24", "1.98")
						n2 = Choose([Variant], "6", "9", "24", "30", "75", "304", "324", "198")
						n3 = Choose([Variant], "0.06", "0.09", "2.04", "300", "7.5", "3.4", "32.4", "19.8")
						If [Variant] = 1 Then
							t_risp = {n1, n2, n3}
						End If
						If [Variant] = 2 Then
							t_risp = {n3, n1, n2}
						End If
						If [Variant] = 3 Then
							t_risp = {n3, n1, n2}
						End If
						If [Variant] = 4 Then
							t_risp = {n1, n3, n2}
						End If
						If [Variant] = 5 Then
							t_risp = {n3, n2, n1}
						End If
						If [Variant] = 6 Then
							t_risp = {n2, n1, n3}
						End If
						If [Variant] = 7 Then
							t_risp = {n2, n3, n1}
						End If
						If [Variant] = 8 Then
							t_risp = {n3, n1, n2}
						End If
						'rispota_esatta_nr
						Dim c_s As Object
						c_s = {40} 'cs,c2,c3
						'SetupChoices(c_s, t_r_e, pos.x, pos.y, f size, t_risp)
						SetupChoices(c_s, {250}, calc_posx(150, 180, 3, 1), calc_posy(450, 40, 3, 1), 12, t_risp)
						Dim risp As Object
						' Variant 5 builds {"7.5", "75", "0.75"}, so {3} picks "0.75", matching valore
						' = 0.75. Keep this in step with the copy below.
						risp = Choose([Variant], {1}, {2}, {2}, {1}, {3}, {2}, {3}, {2})
						att_risposte_c(risp, True)
					End If
				Case Is > 1 'Processo
					Dim risp As Object
					risp = Choose([Variant], {1}, {2}, {2}, {1}, {3}, {2}, {3}, {2})
					att_risposte_c(risp, True)
			End Select
	End Select
End Sub

Private Sub esercizio06()
End Sub

Private Sub esercizio07()
End Sub

Private Sub esercizio08()
End Sub

Private Sub esercizio09()
End Sub

Private Sub esercizio10()
End Sub

Private Sub esercizio11()
End Sub

Private Sub esercizio12()
End Sub
#End Region ''ESERCIZI

End Module
