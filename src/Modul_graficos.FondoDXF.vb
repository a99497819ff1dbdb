' Reads a DXF drawing as plain text, a group-code line followed by a value line, and turns its
' entities into regisfondo records appended to alist, adding each new layer name it meets on an
' entity to matcapas. The LAYER table is read first into a local layer-to-color table (matTABLE),
' which the polyline handlers use for their color. The ENTITIES section is then walked by a
' dispatcher at label 15 that passes each "0 <type>" pair to a handler for POLYLINE, LWPOLYLINE,
' INSERT, TEXT, MTEXT, LINE or CIRCLE. Handlers share the loose coordinate, color and layer
' variables and the single regisfondotemp, so a value an entity does not supply carries over from
' an earlier one. Each handler ends by jumping to label 10 (read a new pair) or label 15
' (re-examine the pair that ended it), and the first "0 ENDSEC" there closes the file and returns.
Option Strict Off
Option Explicit On
Partial Module Modul_graficos
	
	''' <summary>
	''' alist is appended to, never cleared. matcapas is used from index 1 up to totcapas, with
	''' totcapas as the count on entry; existing names are kept, and the array must have room above
	''' totcapas for every new name, since an index past its bound raises an error caught at label
	''' 9000.
	''' </summary>
	Sub cargar_fondoDXF_matcapas(ByVal nomfondotot As String, ByRef alist As System.Collections.ArrayList, ByRef totcapas As Integer, ByRef matcapas As String())
		
		Dim i As Integer
		' Width given to each record: the code 370 value as is for POLYLINE, the code 43 value
		' times ten for LWPOLYLINE, and a fixed 10 for every other entity.
		Dim pgrosor As Double
		
		' tipovertice holds the LWPOLYLINE code 70 flags and nvert its code 90 vertex count;
		' neither is reset between entities, so an LWPOLYLINE without them reuses the previous
		' values.
		Dim nvert, pnumcolor, tipovertice As Integer
		Dim px1, py1, pz1 As Double
		Dim px2, py2, pz2 As Double
		Dim rad_cir, angu_tex As Double
		
		' One record variable serves every entity; fields a handler does not assign keep whatever
		' the last assignment left in them.
		Dim regisfondotemp As regisfondo
		' Layer name written into each record; until some code 8 is read it stays "-".
		Dim nomfondo As String = "-"
		Dim nomfondo_ant As String = ""
		Dim ncapa As String = ""
		Dim nomcapa, nomcolor As String
		Dim errnum, noent As Integer
		Dim primvert As Boolean
		Dim respuesta As Integer
		Dim nomcap As String = ""
		Dim norenglon As Integer
		Dim norenglontot As Integer = 0
		' Rows 1 to norenglontot hold a layer name in column 1 and its color number as text in
		' column 2; row 0 and column 0 are unused. A 1001st layer indexes past the bound and ends
		' in the error handler.
		Dim matTABLE(1000, 2) As String
		Dim errormsj As String
		Dim textofinal As String = ""
		Dim conteo As Integer
		Dim pxl1, pyl1 As Double
		Dim registro1, codigo, texto As String
		
		On Error GoTo 9000
		noent = FreeFile()
		FileOpen(noent, nomfondotot, OpenMode.Input)
		Cursor.Current = Cursors.WaitCursor
		' This level reads single lines rather than pairs, so "TABLES" or "ENTITIES" is found as a
		' whole line whatever the pairing; jumping to 5000 after the LAYER table resumes the scan
		' here.
		Do While Not EOF(noent)
			registro1 = LineInput(noent)
			If registro1 = "TABLES" Then
				nomcapa = ""
				nomcolor = ""
				' From here the file is read in pairs; ENDTAB and any other pair are passed over
				' until a "0 TABLE" opens a table.
				Do While Not EOF(noent)
					codigo = LineInput(noent)
					texto = LineInput(noent)
5:
					If Trim(codigo) = "0" And texto = "ENDTAB" Then
					ElseIf Trim(codigo) = "0" And texto = "TABLE" Then
						' This loop is left only by a jump: "2 ENTITIES" goes straight to the
						' entity reader, which covers a file with no LAYER table before it, and "2
						' LAYER" starts reading layers. Pairs of any other table are read through.
						Do While Not EOF(noent)
							codigo = LineInput(noent)
							texto = LineInput(noent)
							If Trim(codigo) = "2" And texto = "ENTITIES" Then
								GoTo 10
							End If
							If Trim(codigo) = "2" And texto = "LAYER" Then
415:
								' Label 415 waits for the next "0 LAYER" record; "0 ENDTAB" ends
								' the table and returns to the line scan.
								Do While Not EOF(noent)
									codigo = LineInput(noent)
									texto = LineInput(noent)
									If Trim(codigo) = "0" And texto = "ENDTAB" Then
										GoTo 5000
									End If
									If Trim(codigo) = "0" And texto = "LAYER" Then
420:
										' Label 420 collects one layer's name (code 2) and color
										' (code 62) in either order; a new "0 LAYER" before both
										' arrive discards the partial values. For "2 Muros" then
										' "62 3", row (Muros, "3") is stored and reading returns
										' to 415.
										Do While Not EOF(noent)
											codigo = LineInput(noent)
											texto = LineInput(noent)
											If Trim(codigo) = "0" And texto = "ENDTAB" Then
												GoTo 5000
											End If
											If Trim(codigo) = "0" And texto = "LAYER" Then
												nomcapa = ""
												nomcolor = ""
												GoTo 420
											End If
											If Trim(codigo) = "2" Then
												nomcapa = Trim(texto)
											End If
											If Trim(codigo) = "62" Then
												nomcolor = Trim(texto)
											End If
											If nomcapa <> "" And nomcolor <> "" Then
												norenglontot = norenglontot + 1
												matTABLE(norenglontot, 1) = nomcapa
												matTABLE(norenglontot, 2) = nomcolor
												nomcapa = ""
												nomcolor = ""
												GoTo 415
											End If
										Loop
									End If
								Loop
							End If
100:
						Loop
					End If
200:
				Loop
			End If
			If registro1 = "ENTITIES" Then
10:
				' Label 10 reads the next pair; label 15 is re-entered without reading when a
				' handler has already consumed the "0 <type>" pair that starts the next entity.
				Do While Not EOF(noent)
					codigo = LineInput(noent)
					texto = LineInput(noent)
15:
					' Cleared at each dispatch, so only the two polyline handlers leave a value in
					' ftipoori.
					regisfondotemp.ftipoori = ""
					' The first ENDSEC ends the import, so no later section is read.
					If Trim(codigo) = "0" And texto = "ENDSEC" Then
						FileClose(noent)
						GoTo 1000
					End If
					' primvert marks that the next vertex supplies the start point (px1, py1, pz1)
					' rather than an end point.
					If Trim(codigo) = "0" And texto = "POLYLINE" Then
						primvert = True
20:
						Do While Not EOF(noent)
							codigo = LineInput(noent)
							texto = LineInput(noent)
							If Trim(codigo) = "0" And texto = "ENDSEC" Then
								FileClose(noent)
								GoTo 1000
							End If
							If Trim(codigo) = "0" And texto = "SEQEND" Then
								GoTo 10
							End If
							' Code 370 is taken without scaling, unlike the LWPOLYLINE width.
							If Trim(codigo) = "370" Then
								pgrosor = Val(texto)
							End If
							If Trim(codigo) = "8" Then
								nomfondo = Trim(texto)
								ncapa = nomfondo
								For i = 1 To totcapas
									If matcapas(i) = ncapa Then GoTo 402
								Next i
								totcapas = totcapas + 1
								matcapas(totcapas) = ncapa
402:
							End If
							' This lookup runs for every pair at this level, not only code 8; the
							' last matching row wins. It therefore overrides a code 62 read inside
							' the previous vertex whenever the layer is in matTABLE; otherwise the
							' last color read stands.
							For i = 1 To norenglontot
								If matTABLE(i, 1) = nomfondo Then
									pnumcolor = CInt(Val(matTABLE(i, 2)))
								End If
							Next i
							If Trim(codigo) = "0" And texto = "VERTEX" Then
25:
								' Label 25 reads one vertex. For the first, codes 10 and 20 stay
								' here and code 30 ends it, returning to label 20 so that the next
								' "0 VERTEX" re-enters with primvert False.
								Do While Not EOF(noent)
									codigo = LineInput(noent)
									texto = LineInput(noent)
									' A polyline whose only vertex is followed by SEQEND yields no
									' segment.
									If Trim(codigo) = "0" And texto = "SEQEND" And primvert Then
										GoTo 10
									End If
									If Trim(codigo) = "62" Then
										pnumcolor = CInt(Val(texto))
									End If
									If Trim(codigo) = "10" And primvert Then
										px1 = Val(texto)
										GoTo 25
									End If
									If Trim(codigo) = "20" And primvert Then
										py1 = Val(texto)
										GoTo 25
									End If
									If Trim(codigo) = "30" And primvert Then
										pz1 = Val(texto)
										primvert = False
										GoTo 20
									End If
									' Later vertices fill the end point; a segment is written from
									' the current start point to it.
									If Trim(codigo) = "10" And Not primvert Then
										px2 = Val(texto)
										GoTo 25
									End If
									If Trim(codigo) = "20" And Not primvert Then
										py2 = Val(texto)
										GoTo 25
									End If
									If Trim(codigo) = "30" And Not primvert Then
										pz2 = Val(texto)
									End If
									' A vertex flag (code 70) writes the segment at once and
									' returns to label 20. For vertices A, B and C each carrying
									' code 70, A-B is written at B's flag and B-C at C's, and
									' SEQEND is then met at label 20, which adds nothing.
									If Trim(codigo) = "70" And Not primvert Then
										regisfondotemp.factivado = True
										regisfondotemp.ftipo = "recta"
										regisfondotemp.fx1 = px1
										regisfondotemp.fy1 = py1
										regisfondotemp.fz1 = pz1
										regisfondotemp.fx2 = px2
										regisfondotemp.fy2 = py2
										regisfondotemp.fz2 = pz2
										regisfondotemp.fgrosor = pgrosor
										regisfondotemp.ftexto = ""
										regisfondotemp.fnumcolor = pnumcolor
										regisfondotemp.ftipoori = "Polyline"
										regisfondotemp.fcapa = nomfondo
										alist.Add(regisfondotemp)
										px1 = px2
										py1 = py2
										GoTo 20
									End If
									' A vertex without code 70 has its segment written only when
									' the next VERTEX arrives; reading then continues here with
									' that vertex.
									If Trim(codigo) = "0" And texto = "VERTEX" And Not primvert Then
										regisfondotemp.factivado = True
										regisfondotemp.ftipo = "recta"
										regisfondotemp.fx1 = px1
										regisfondotemp.fy1 = py1
										regisfondotemp.fz1 = pz1
										regisfondotemp.fx2 = px2
										regisfondotemp.fy2 = py2
										regisfondotemp.fz2 = pz2
										regisfondotemp.fgrosor = pgrosor
										regisfondotemp.ftexto = ""
										regisfondotemp.fnumcolor = pnumcolor
										regisfondotemp.ftipoori = "Polyline"
										regisfondotemp.fcapa = nomfondo
										alist.Add(regisfondotemp)
										px1 = px2
										py1 = py2
										GoTo 25
									End If
									' Writes the pending segment of a last vertex that had no code
									' 70, then resumes at label 10.
									If Trim(codigo) = "0" And texto = "SEQEND" And Not primvert Then
										regisfondotemp.factivado = True
										regisfondotemp.ftipo = "recta"
										regisfondotemp.fx1 = px1
										regisfondotemp.fy1 = py1
										regisfondotemp.fz1 = pz1
										regisfondotemp.fx2 = px2
										regisfondotemp.fy2 = py2
										regisfondotemp.fz2 = pz2
										regisfondotemp.fgrosor = pgrosor
										regisfondotemp.ftexto = ""
										regisfondotemp.fnumcolor = pnumcolor
										regisfondotemp.ftipoori = "Polyline"
										regisfondotemp.fcapa = nomfondo
										alist.Add(regisfondotemp)
										px1 = px2
										py1 = py2
										GoTo 10
									End If
								Loop
							End If
						Loop
					End If
					' Header codes before the first code 10 set width, flags, elevation, layer,
					' color and vertex count; every vertex uses the elevation (code 38) as its z.
					If Trim(codigo) = "0" And texto = "LWPOLYLINE" Then
520:
						Do While Not EOF(noent)
							codigo = LineInput(noent)
							texto = LineInput(noent)
							If Trim(codigo) = "0" And texto = "ENDSEC" Then
								FileClose(noent)
								GoTo 1000
							End If
							If Trim(codigo) = "0" Then
								GoTo 15
							End If
							If Trim(codigo) = "43" Then
								' Example: a width of 0.35 gives pgrosor 3.5.
								pgrosor = Val(texto) * 10
							End If
							' The 1 bit of the flag marks a closed outline.
							If Trim(codigo) = "70" Then
								tipovertice = CInt(Val(texto))
							End If
							If Trim(codigo) = "38" Then
								pz1 = Val(texto)
							End If
							' The layer's color from matTABLE is taken here, compared after
							' trimming; a later code 62 on the entity overrides it.
							If Trim(codigo) = "8" Then
								nomcap = texto
								If norenglontot <> 0 Then
									For norenglon = 1 To norenglontot
										If Trim(nomcap) = Trim(matTABLE(norenglon, 1)) Then
											pnumcolor = CInt(Val(matTABLE(norenglon, 2)))
										End If
									Next norenglon
								End If
							End If
							If Trim(codigo) = "62" Then
								pnumcolor = CInt(Val(texto))
							End If
							If Trim(codigo) = "90" Then
								nvert = CInt(Val(texto))
							End If
							If Trim(codigo) = "8" Then
								nomfondo = Trim(texto)
								ncapa = nomfondo
								For i = 1 To totcapas
									If matcapas(i) = ncapa Then GoTo 404
								Next i
								totcapas = totcapas + 1
								matcapas(totcapas) = ncapa
404:
							End If
							' The first vertex's x is followed by reading the next pair as its y
							' without checking that pair's code. The first point is kept in pxl1
							' and pyl1 for the closing segment.
							If Trim(codigo) = "10" Then
								px1 = Val(texto)
								pxl1 = px1
								codigo = LineInput(noent)
								texto = LineInput(noent)
								py1 = Val(texto)
								pyl1 = py1
								conteo = 1
525:
								' Label 525 reads the remaining vertices. Any code 0 ends the
								' entity and hands that pair to the dispatcher.
								Do While Not EOF(noent)
									codigo = LineInput(noent)
									texto = LineInput(noent)
									If Trim(codigo) = "0" And texto = "ENDSEC" Then
										FileClose(noent)
										GoTo 1000
									End If
									If Trim(codigo) = "0" Then
										primvert = True
										GoTo 15
									End If
									If Trim(codigo) = "10" Then
										px2 = Val(texto)
										GoTo 525
									End If
									' A segment is written after each later vertex's y. Any other code,
									' 42 among them, is passed over, so bulged spans come out straight.
									If Trim(codigo) = "20" Then
										py2 = Val(texto)
									End If
									If Trim(codigo) <> "20" Then
										GoTo 525
									End If
									' conteo counts vertices read. With nvert = 4 and vertices A
									' to D, the segments A-B, B-C and C-D are written at counts 2,
									' 3 and 4.
									conteo = conteo + 1
									regisfondotemp.factivado = True
									regisfondotemp.ftipo = "recta"
									regisfondotemp.fx1 = px1
									regisfondotemp.fy1 = py1
									regisfondotemp.fz1 = pz1
									regisfondotemp.fx2 = px2
									regisfondotemp.fy2 = py2
									regisfondotemp.fz2 = pz1
									regisfondotemp.fgrosor = pgrosor
									regisfondotemp.ftexto = ""
									regisfondotemp.fnumcolor = pnumcolor
									regisfondotemp.ftipoori = "LWpolyline"
									regisfondotemp.fcapa = nomfondo
									alist.Add(regisfondotemp)
									px1 = px2
									py1 = py2
									' When the declared count is reached and bit 1 of the flags is
									' set, D-A is added as a fourth segment. Its z fields are not
									' assigned, so they keep pz1 from the segment just written.
									' Reading then returns to 520 until the next code 0. An nvert
									' of 0 or 1 never matches, because conteo is already 2 at the
									' first comparison.
									If conteo = nvert Then
										If (tipovertice And 1) = 1 Then
											regisfondotemp.factivado = True
											regisfondotemp.ftipo = "recta"
											regisfondotemp.fx1 = px1
											regisfondotemp.fy1 = py1
											regisfondotemp.fx2 = pxl1
											regisfondotemp.fy2 = pyl1
											regisfondotemp.fgrosor = pgrosor
											regisfondotemp.ftexto = ""
											regisfondotemp.fnumcolor = pnumcolor
											regisfondotemp.ftipoori = "LWpolyline"
											regisfondotemp.fcapa = nomfondo
											alist.Add(regisfondotemp)
										End If
										GoTo 520
									End If
								Loop
							End If
						Loop
					End If
					' Only blocks named COTA or COTAS produce a record. Any other block name
					' resumes at label 10, where the insert's remaining pairs pass unmatched until
					' the next known "0 <type>".
					If Trim(codigo) = "0" And texto = "INSERT" Then
620:
						Do While Not EOF(noent)
							codigo = LineInput(noent)
							texto = LineInput(noent)
							If Trim(codigo) = "0" And texto = "ENDSEC" Then
								FileClose(noent)
								GoTo 1000
							End If
							If Trim(codigo) = "8" Then
								nomfondo = Trim(texto)
								ncapa = nomfondo
								For i = 1 To totcapas
									If matcapas(i) = ncapa Then GoTo 406
								Next i
								totcapas = totcapas + 1
								matcapas(totcapas) = ncapa
406:
							End If
							If Trim(codigo) = "62" Then
								pnumcolor = CInt(Val(texto))
							End If
							If Trim(codigo) = "2" And texto <> "COTA" And texto <> "COTAS" Then
								GoTo 10
							End If
							' The insertion point comes from codes 10 and 20. The entity right
							' after the insert must be a TEXT; anything else is dispatched
							' normally and no record is made.
							If Trim(codigo) = "2" And (texto = "COTA" Or texto = "COTAS") Then
622:
								Do While Not EOF(noent)
									codigo = LineInput(noent)
									texto = LineInput(noent)
									If Trim(codigo) = "0" And texto = "ENDSEC" Then
										FileClose(noent)
										GoTo 1000
									End If
									If Trim(codigo) = "10" Then
										px1 = Val(texto)
										GoTo 622
									End If
									If Trim(codigo) = "20" Then
										py1 = Val(texto)
										GoTo 622
									End If
									If Trim(codigo) = "0" And texto <> "TEXT" Then
										GoTo 15
									End If
									If Trim(codigo) = "0" And texto = "TEXT" Then
625:
										' The first code 1 of that TEXT becomes a texto_cota
										' record placed at the insertion point, so the TEXT's own
										' position is ignored. Jumping to 10 skips its other
										' pairs, so it is not also stored as an ordinary texto.
										Do While Not EOF(noent)
											codigo = LineInput(noent)
											texto = LineInput(noent)
											If Trim(codigo) = "1" Then
												regisfondotemp.factivado = True
												regisfondotemp.ftipo = "texto_cota"
												regisfondotemp.fx1 = px1
												regisfondotemp.fy1 = py1
												regisfondotemp.fx2 = 0
												regisfondotemp.fy2 = 0
												regisfondotemp.fgrosor = 10
												regisfondotemp.ftexto = Trim(texto)
												regisfondotemp.fnumcolor = pnumcolor
												regisfondotemp.fcapa = nomfondo
												alist.Add(regisfondotemp)
												GoTo 10
											End If
										Loop
									End If
								Loop
							End If
						Loop
					End If
					' Position, alignment point, string and rotation are gathered until the next
					' code 0, which writes the record and is re-dispatched.
					If Trim(codigo) = "0" And texto = "TEXT" Then
28:
						Do While Not EOF(noent)
							codigo = LineInput(noent)
							texto = LineInput(noent)
							If Trim(codigo) = "62" Then
								pnumcolor = CInt(Val(texto))
							End If
							If Trim(codigo) = "8" Then
								nomfondo = Trim(texto)
								ncapa = nomfondo
								For i = 1 To totcapas
									If matcapas(i) = ncapa Then GoTo 410
								Next i
								totcapas = totcapas + 1
								matcapas(totcapas) = ncapa
410:
							End If
							If Trim(codigo) = "10" Then
								px1 = Val(texto)
								GoTo 28
							End If
							If Trim(codigo) = "20" Then
								py1 = Val(texto)
								GoTo 28
							End If
							If Trim(codigo) = "30" Then
								pz1 = Val(texto)
								GoTo 28
							End If
							If Trim(codigo) = "1" Then
								textofinal = Trim(texto)
								GoTo 28
							End If
							If Trim(codigo) = "50" Then
								angu_tex = Val(texto)
								GoTo 28
							End If
							If Trim(codigo) = "11" Then
								px2 = Val(texto)
								GoTo 28
							End If
							If Trim(codigo) = "21" Then
								py2 = Val(texto)
								GoTo 28
							End If
							If Trim(codigo) = "31" Then
								pz2 = Val(texto)
								GoTo 28
							End If
							If Trim(codigo) = "0" Then
								regisfondotemp.factivado = True
								regisfondotemp.ftipo = "texto"
								regisfondotemp.fx1 = px1
								regisfondotemp.fy1 = py1
								regisfondotemp.fz1 = pz1
								regisfondotemp.fx2 = px2
								regisfondotemp.fy2 = py2
								regisfondotemp.fz2 = pz2
								regisfondotemp.fgrosor = 10
								regisfondotemp.ftexto = Trim(textofinal)
								' Math.Round on a Double rounds halves to even, so a rotation of
								' 12.5 gives 12 and 13.5 gives 14.
								regisfondotemp.frotacion = Math.Round(angu_tex)
								regisfondotemp.fnumcolor = pnumcolor
								regisfondotemp.fcapa = nomfondo
								alist.Add(regisfondotemp)
								GoTo 15
							End If
						Loop
					End If
					' Only the last code 1 value is kept and every other code is passed over. No
					' rotation is read, so frotacion keeps the value last assigned.
					If Trim(codigo) = "0" And texto = "MTEXT" Then
528:
						Do While Not EOF(noent)
							codigo = LineInput(noent)
							texto = LineInput(noent)
							If Trim(codigo) = "62" Then
								pnumcolor = CInt(Val(texto))
							End If
							If Trim(codigo) = "8" Then
								nomfondo = Trim(texto)
								ncapa = nomfondo
								For i = 1 To totcapas
									If matcapas(i) = ncapa Then GoTo 5410
								Next i
								totcapas = totcapas + 1
								matcapas(totcapas) = ncapa
5410:
							End If
							If Trim(codigo) = "10" Then
								px1 = Val(texto)
								GoTo 528
							End If
							If Trim(codigo) = "20" Then
								py1 = Val(texto)
								GoTo 528
							End If
							If Trim(codigo) = "30" Then
								pz1 = Val(texto)
								GoTo 528
							End If
							If Trim(codigo) = "1" Then
								textofinal = texto
								GoTo 528
							End If
							If Trim(codigo) = "11" Then
								px2 = Val(texto)
								GoTo 528
							End If
							If Trim(codigo) = "21" Then
								py2 = Val(texto)
								GoTo 528
							End If
							If Trim(codigo) = "31" Then
								pz2 = Val(texto)
								GoTo 528
							End If
							If Trim(codigo) = "0" Then
								regisfondotemp.factivado = True
								regisfondotemp.ftipo = "Mtexto"
								regisfondotemp.fx1 = px1
								regisfondotemp.fy1 = py1
								regisfondotemp.fz1 = pz1
								regisfondotemp.fx2 = px2
								regisfondotemp.fy2 = py2
								regisfondotemp.fz2 = pz2
								regisfondotemp.fgrosor = 10
								regisfondotemp.ftexto = Trim(textofinal)
								regisfondotemp.fnumcolor = pnumcolor
								regisfondotemp.fcapa = nomfondo
								alist.Add(regisfondotemp)
								GoTo 15
							End If
						Loop
					End If
					' Start point from codes 10/20/30 and end point from 11/21/31; the next code 0
					' writes a "recta" record.
					If Trim(codigo) = "0" And texto = "LINE" Then
38:
						Do While Not EOF(noent)
							codigo = LineInput(noent)
							texto = LineInput(noent)
							If Trim(codigo) = "62" Then
								pnumcolor = CInt(Val(texto))
							End If
							If Trim(codigo) = "8" Then
								nomfondo = Trim(texto)
								ncapa = nomfondo
								For i = 1 To totcapas
									If matcapas(i) = ncapa Then GoTo 412
								Next i
								totcapas = totcapas + 1
								matcapas(totcapas) = ncapa
412:
							End If
							If Trim(codigo) = "10" Then
								px1 = Val(texto)
								GoTo 38
							End If
							If Trim(codigo) = "20" Then
								py1 = Val(texto)
								GoTo 38
							End If
							If Trim(codigo) = "30" Then
								pz1 = Val(texto)
								GoTo 38
							End If
							If Trim(codigo) = "11" Then
								px2 = Val(texto)
								GoTo 38
							End If
							If Trim(codigo) = "21" Then
								py2 = Val(texto)
								GoTo 38
							End If
							If Trim(codigo) = "31" Then
								pz2 = Val(texto)
								GoTo 38
							End If
							If Trim(codigo) = "0" Then
								regisfondotemp.factivado = True
								regisfondotemp.ftipo = "recta"
								regisfondotemp.fx1 = px1
								regisfondotemp.fy1 = py1
								regisfondotemp.fz1 = pz1
								regisfondotemp.fx2 = px2
								regisfondotemp.fy2 = py2
								regisfondotemp.fz2 = pz2
								regisfondotemp.fgrosor = 10
								regisfondotemp.ftexto = ""
								regisfondotemp.fnumcolor = pnumcolor
								regisfondotemp.fcapa = nomfondo
								alist.Add(regisfondotemp)
								GoTo 15
							End If
						Loop
					End If
					' The radius (code 40) is stored in fx2, with fy2 and fz2 set to zero.
					If Trim(codigo) = "0" And texto = "CIRCLE" Then
48:
						Do While Not EOF(noent)
							codigo = LineInput(noent)
							texto = LineInput(noent)
							If Trim(codigo) = "62" Then
								pnumcolor = CInt(Val(texto))
							End If
							If Trim(codigo) = "8" Then
								nomfondo = Trim(texto)
								ncapa = nomfondo
								For i = 1 To totcapas
									If matcapas(i) = ncapa Then GoTo 414
								Next i
								totcapas = totcapas + 1
								matcapas(totcapas) = ncapa
414:
							End If
							If Trim(codigo) = "10" Then
								px1 = Val(texto)
								GoTo 48
							End If
							If Trim(codigo) = "20" Then
								py1 = Val(texto)
								GoTo 48
							End If
							If Trim(codigo) = "30" Then
								pz1 = Val(texto)
								GoTo 48
							End If
							If Trim(codigo) = "40" Then
								rad_cir = Val(texto)
								GoTo 48
							End If
							If Trim(codigo) = "0" Then
								regisfondotemp.factivado = True
								regisfondotemp.ftipo = "circulo"
								regisfondotemp.fx1 = px1
								regisfondotemp.fy1 = py1
								regisfondotemp.fz1 = pz1
								regisfondotemp.fx2 = rad_cir
								regisfondotemp.fy2 = 0
								regisfondotemp.fz2 = 0
								regisfondotemp.fgrosor = 10
								regisfondotemp.ftexto = ""
								regisfondotemp.fnumcolor = pnumcolor
								regisfondotemp.fcapa = nomfondo
								alist.Add(regisfondotemp)
								GoTo 15
							End If
						Loop
					End If
				Loop
			End If
5000:
		Loop
1000:
		' Reached after ENDSEC, or when the file ends without one.
		FileClose(noent)
		Exit Sub
9000:
		' Records already added to alist and layer names already appended to matcapas remain. The
		' file is closed and the error description is shown through mensaje before returning.
		errnum = Err.Number
		errormsj = Err.Description
		FileClose(noent)
		mensaje(errormsj, "A", "", respuesta)
	End Sub
End Module
