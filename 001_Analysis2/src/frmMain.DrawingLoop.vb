' Runs a redraw loop that shows one analyzer's trace data, Bna(BdId), on two displays: dsp1 with
' rectangular traces, markers, search results and equivalent-circuit values, and dsp2 with a polar
' or Smith plot. DrawingLoop sets brnDrawingLoop and repeats an outer While pass until that flag
' is cleared. Each pass repeats an inner Do loop that draws both displays and then calls
' Sweep(True); the inner loop ends when Sweep returns False or the flag is cleared. Changes to
' controls go through Me.Invoke, so the loop runs off the window's thread. make_prefixes formats
' the equivalent-circuit values with a metric prefix.
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Clearing brnDrawingLoop ends both loops. A ThreadAbortException also stops the loop and is
	''' caught at the end. Any other exception leaves this method.
	''' </summary>
	Public Sub DrawingLoop()
		Dim stpw As New Stopwatch ' performance counter 
		Dim LoopCnt As Integer
		Dim StrA, StrB, StrC, StrD, StrD2, StrE, StrF, StrG, StrH, StrI As String
		' ChkTrc, PnlTrc, TrcColor and StrMkr are parallel arrays with index 0..6 in the same
		' trace order. CmbBox_Trc1.SelectedIndex indexes the same arrays, so adding or reordering
		' a trace means changing all four and the combo list together.
		Dim ChkTrc() As CheckBox = {Chk_Trc_Logmag, Chk_Trc_Linmag, Chk_Trc_Phase, Chk_Trc_Delay, Chk_Trc_SWR, Chk_Trc_Real, Chk_Trc_Imag}		' 7 data struct
		Dim PnlTrc(6) As ClsBNA.clsTrace.StructTrace
		Dim TrcColor() As Color = {Color.Yellow, Color.SpringGreen, Color.Green, Color.HotPink, Color.OrangeRed, Color.Turquoise, Color.BlueViolet}
		Dim StrMkr() As String = {"Lgm", "Lin", "Phs", "Dly", "Swr", "Re ", "Im "}
		Dim sngFreqHz As Double
		Dim intPoint As Integer
		Dim sngMarker As Double
		Dim sngValue As Single
		' These are text origins in pixels. Each section resets them before printing, and rows sit
		' 12 px apart.
		Dim intStartX As Integer = 180, intStartY As Integer = 300, intLineCnt As Integer = 0
		brnDrawingLoop = True
		' ----------------------------------------------------------------------------------------------------
		'  Marker Chart Min/Max 
		' ----------------------------------------------------------------------------------------------------
		For L1 As Integer = 0 To 6
			' Gives each slot a starting value. Every outer pass replaces all seven before
			' anything is drawn.
			PnlTrc(L1) = New ClsBNA.clsTrace.StructTrace(0.0!, 0.0!, 0, Bna(BdId).ConstTrcMaxPoint)
		Next
		Try
			' Starting at -1 makes the first inner pass count as 0. So LoopCnt reaches 2, and the
			' timing below runs, only after three inner passes: -1→0, 0→1, 1→2.
			LoopCnt = -1
			While brnDrawingLoop
				stpw.Reset()
				stpw.Start()

				Dim TrcOrder = 0
				Dim intActive As Integer = 0
				Dim intItems As Integer
				Dim intSelectd As Integer = 0

				' data pointer table
				intSelectd = CmbBox_Trc1.SelectedIndex
				' The pointer table is refreshed at the start of every outer pass, in the same
				' order as ChkTrc.
				intItems = Bna(BdId).SegPoints
				PnlTrc(0) = Bna(BdId).Trc.Logmag
				PnlTrc(1) = Bna(BdId).Trc.Linmag
				PnlTrc(2) = Bna(BdId).Trc.Phase
				PnlTrc(3) = Bna(BdId).Trc.GrpDelay
				PnlTrc(4) = Bna(BdId).Trc.Swr
				PnlTrc(5) = Bna(BdId).Trc.UdtReal
				PnlTrc(6) = Bna(BdId).Trc.UdtImag

				Do
					LoopCnt += 1
					' This is re-read on every inner pass, so the drawn length follows the current
					' SegPoints.
					intItems = Bna(BdId).SegPoints
					' =================================================================================================================
					'   1st chart area - Logmag / Linmag / Phase / GrpDelay / Swr / Real / Imag
					' =================================================================================================================
					dsp1.Clear(Color.Black)
					' The grid is drawn right after clearing so the traces are painted over it.
					dsp1.MkGrid(Color.DimGray)
					'-------------------------------------------
					'  User selected trace ( Lgm / Lin / Phs / Dly / Swr / Re / Im )  Background color are black
					'-------------------------------------------
					TrcOrder = 0
					' The first pass draws every checked trace except the selected one. The
					' selected trace is drawn afterwards, so it ends up on top of the others.
					For Each chk In ChkTrc
						If chk.Checked Then
							If (intSelectd <> TrcOrder) Then
								' draw trace 
								dsp1.Trace(PnlTrc(TrcOrder), intItems, TrcColor(TrcOrder))
								' draw min/max bar
								dsp1.RefPoint(PnlTrc(TrcOrder).Pos, TrcColor(TrcOrder))

								' Markers are drawn only when an active marker exists. The loops
								' start at 1, so Mkr(0) is never drawn.
								If 0 < Current.MkrActiveNum Then
									For L1 = 1 To UBound(Current.Mkr)
										If Current.Mkr(L1).Enable Then
											dsp1.Mkr(Current.Mkr(L1).Posi, PnlTrc(TrcOrder), L1.ToString, Color.ForestGreen)
										End If
									Next
								End If
							Else
								' If the selected trace is unchecked, intActive stays 0.
								intActive = TrcOrder
							End If
						End If
						TrcOrder += 1
					Next
					' draw active trace
					TrcOrder = intActive

					' Example: the selected trace is Phase (2) and it is unchecked, while Logmag
					' is checked. Then intActive is 0, and Logmag is drawn a second time here.
					If ChkTrc(TrcOrder).Checked Then
						dsp1.Trace(PnlTrc(TrcOrder), intItems, TrcColor(TrcOrder))
						dsp1.RefPoint(PnlTrc(TrcOrder).Pos, TrcColor(TrcOrder))

						If 0 < Current.MkrActiveNum Then
							Dim L1 As Integer = 0
							For L1 = 1 To UBound(Current.Mkr)
								' The active marker is skipped here and drawn last in Violet, so
								' it sits above the green ones.
								If Current.MkrActiveNum <> L1 And Current.Mkr(L1).Enable Then
									dsp1.Mkr(Current.Mkr(L1).Posi, PnlTrc(TrcOrder), L1.ToString, Color.ForestGreen)
								End If
							Next
							' draw active marker
							L1 = Current.MkrActiveNum
							' This assumes MkrActiveNum is no larger than UBound(Current.Mkr).
							dsp1.Mkr(Current.Mkr(L1).Posi, PnlTrc(TrcOrder), L1.ToString, Color.Violet)
						End If
					End If
					'-------------------------------------------
					'  Zero phase search
					'  Max / Min search
					'  Mkr list 
					'-------------------------------------------
					intStartX = 20 : intStartY = 30 : intLineCnt = 0
					'-------------------------------------------
					'  Zero phase search
					'-------------------------------------------
					If Chk_ZeroSearch.Checked Then
						' The search covers indices 0 to SegPoints-1. It fills sngMarker and
						' sngFreqHz, which the lines below read.
						Bna(BdId).Fetch.ZeroPhaseSearch(0, Bna(BdId).SegPoints - 1, sngMarker, sngFreqHz)
						' The zero marker always sits on the Phase trace, whether or not Phase is
						' checked.
						dsp1.Mkr(sngMarker, Bna(BdId).Trc.Phase, "0deg", Color.DarkOrange)

						If dsp1.IsMainScreen Then
							' The frequency is right-aligned in 18 characters, with spaces
							' grouping the digits in threes.
							StrA = String.Format("0deg:{0,18:### ### ### ##0.00}Hz ", sngFreqHz)
							StrB = String.Format("Lgm:{0,7:#0.000} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Logmag.Data, sngMarker))
							StrC = String.Format("Phs:{0,7:#0.000} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Phase.Data, sngMarker))
							dsp1.Text(intStartX, intStartY + (intLineCnt * 12), StrA & StrB & StrC, Color.WhiteSmoke)
							intLineCnt += 1
						End If
					End If

					'-------------------------------------------
					'  Max / Min search 
					'-------------------------------------------
					If Chk_MaxSearch.Checked Then
						' The search runs on the selected trace. It fills intPoint with an index,
						' plus sngFreqHz and sngValue.
						Bna(BdId).Fetch.Max(0, Bna(BdId).SegPoints - 1, PnlTrc(intSelectd), intPoint, sngFreqHz, sngValue)
						dsp1.Mkr(intPoint, PnlTrc(intSelectd), "Mx", Color.DarkOrange)

						If dsp1.IsMainScreen Then
							StrA = String.Format("Max :{0,18:### ### ### ##0.00}Hz ", sngFreqHz)
							StrB = String.Format("{0}:{1,7:#0.000} ", StrMkr(intSelectd), sngValue)
							' Phase is read at the same index, even though the search ran on a
							' different trace.
							StrC = String.Format("Phs:{0,7:#0.000} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Phase.Data, intPoint))
							dsp1.Text(intStartX, intStartY + (intLineCnt * 12), StrA & StrB & StrC, Color.WhiteSmoke)
							intLineCnt += 1
						End If

					End If
					If Chk_MinSearch.Checked Then
						' Min works like Max above, with the same outputs and the same Phase
						' readout.
						Bna(BdId).Fetch.Min(0, Bna(BdId).SegPoints - 1, PnlTrc(intSelectd), intPoint, sngFreqHz, sngValue)
						dsp1.Mkr(intPoint, PnlTrc(intSelectd), "Mn", Color.DarkOrange)
						If dsp1.IsMainScreen Then
							StrA = String.Format("Min :{0,18:### ### ### ##0.00}Hz ", sngFreqHz)
							StrB = String.Format("{0}:{1,7:#0.000} ", StrMkr(intSelectd), sngValue)
							StrC = String.Format("Phs:{0,7:#0.000} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Phase.Data, intPoint))
							dsp1.Text(intStartX, intStartY + (intLineCnt * 12), StrA & StrB & StrC, Color.WhiteSmoke)
							intLineCnt += 1
						End If
					End If
					'-------------------------------------------
					'  Marker list
					'-------------------------------------------
					If dsp1.IsMainScreen And Chk_MkrLists.Checked Then
						For L1 = 1 To UBound(Current.Mkr)
							If Current.Mkr(L1).Enable Then
								StrB = Nothing
								StrC = Nothing
								StrH = Nothing
								StrD = Nothing
								StrE = Nothing
								StrF = Nothing
								StrG = Nothing
								Dim ft As Double = Current.Mkr(L1).Posi

								' Posi is a marker position. MkrF turns it into a frequency in Hz.
								StrA = String.Format("Mk {0}:{1,18:### ### ### ##0.00}Hz ", L1, Bna(BdId).Fetch.MkrF(ft))
								If Chk_Trc_Logmag.Checked Then StrB = String.Format("Lgm:{0,7:#0.000}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Logmag.Data, ft))
								' Logmag and Phase use three fixed decimals. The other traces use
								' G5, which switches to exponent form for very large or very small
								' values.
								If Chk_Trc_Linmag.Checked Then StrC = String.Format("Lnm:{0,7:G5}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Linmag.Data, ft))
								If Chk_Trc_Phase.Checked Then StrH = String.Format("Phs:{0,7:#0.000}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Phase.Data, ft))
								If Chk_Trc_Delay.Checked Then StrD = String.Format("G.D:{0,7:G5}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.GrpDelay.Data, ft))
								If Chk_Trc_SWR.Checked Then StrE = String.Format("SWR:{0,7:G5}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Swr.Data, ft))
								If Chk_Trc_Real.Checked Then StrF = String.Format("Re :{0,7:G5}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.UdtReal.Data, ft))
								If Chk_Trc_Imag.Checked Then StrG = String.Format("Im :{0,7:G5}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.UdtImag.Data, ft))
								dsp1.Text(intStartX, intStartY + (intLineCnt * 12), StrA & StrB & StrC & StrH & StrD & StrE & StrF & StrG, Color.WhiteSmoke)
								intLineCnt += 1
							End If
						Next
					End If
					'-------------------------------------------
					'  Equivalent component
					'-------------------------------------------
					If Chk_Equivalent.Checked And Bna(BdId).ZConversion <> ClsBNA.mcrZConvMode.BIS_CONV_OFF Then
						intStartX = 430 : intStartY = 30 : intLineCnt = 0
						' Only two pairings are accepted: 1-port cal with Y or Z reflection
						' conversion, or transmission cal with Y or Z transmission conversion. Any
						' other pairing prints "Invalid mode." in red.
						If (Bna(BdId).Cal.Method = ClsBNA.mcrCalMethod.BIS_CAL_1PORT And (Bna(BdId).ZConversion = ClsBNA.mcrZConvMode.BIS_CONV_YREFL Or Bna(BdId).ZConversion = ClsBNA.mcrZConvMode.BIS_CONV_ZREFL)) Or (Bna(BdId).Cal.Method = ClsBNA.mcrCalMethod.BIS_CAL_TRANS And (Bna(BdId).ZConversion = ClsBNA.mcrZConvMode.BIS_CONV_YTRANS Or Bna(BdId).ZConversion = ClsBNA.mcrZConvMode.BIS_CONV_ZTRANS)) Then
							Dim sngTempFm As Double = Current.EquivalentFMHz
							' EquCkt4 works from the CnvG and CnvB traces and
							' Current.EquivalentFMHz. When it returns True, the results are read
							' from Fetch.EquData.
							If Bna(BdId).Fetch.EquCkt4(0, Bna(BdId).SegPoints - 1, sngTempFm, Bna(BdId).Trc.CnvG.Data, Bna(BdId).Trc.CnvB.Data) Then

								' The rows print in the order C0, C1, L1, R1, Q, fr, CI, which is
								' not the alphabetical order of the string names. Q is printed
								' without a prefix.
								StrA = String.Format("C0:{0,18}", make_prefixes(Bna(BdId).Fetch.EquData.sngC0, "F"))
								StrB = String.Format("C1:{0,18}", make_prefixes(Bna(BdId).Fetch.EquData.sngC1, "F"))
								StrC = String.Format("L1:{0,18}", make_prefixes(Bna(BdId).Fetch.EquData.sngL1, "H"))
								StrF = String.Format("R1:{0,18}", make_prefixes(Bna(BdId).Fetch.EquData.sngR1, "ohm"))
								StrG = String.Format("Q :{0,18}", Bna(BdId).Fetch.EquData.lngQ)
								StrD = String.Format("fr:{0,16:### ### ### ##0.00}Hz", Bna(BdId).Fetch.EquData.dblFr)
								StrE = String.Format("CI:{0,18}", make_prefixes(Bna(BdId).Fetch.EquData.sngCi, "ohm"))
								dsp1.Text(intStartX, intStartY + (intLineCnt * 12), StrA, Color.WhiteSmoke)
								intLineCnt += 1
								dsp1.Text(intStartX, intStartY + (intLineCnt * 12), StrB, Color.WhiteSmoke)
								intLineCnt += 1
								dsp1.Text(intStartX, intStartY + (intLineCnt * 12), StrC, Color.WhiteSmoke)
								intLineCnt += 1
								dsp1.Text(intStartX, intStartY + (intLineCnt * 12), StrF, Color.WhiteSmoke)
								intLineCnt += 1
								dsp1.Text(intStartX, intStartY + (intLineCnt * 12), StrG, Color.WhiteSmoke)
								intLineCnt += 1
								dsp1.Text(intStartX, intStartY + (intLineCnt * 12), StrD, Color.WhiteSmoke)
								intLineCnt += 1
								dsp1.Text(intStartX, intStartY + (intLineCnt * 12), StrE, Color.WhiteSmoke)
								intLineCnt += 1
							Else
								' This message goes on the block's first row.
								StrA = String.Format("{0}", "Invalid computed value.")
								dsp1.Text(intStartX, intStartY + (intLineCnt * 12), StrA, Color.Red)
							End If
						Else
							StrA = String.Format("{0}", "Invalid mode.")
							dsp1.Text(intStartX, intStartY + (intLineCnt * 12), StrA, Color.Red)
						End If

					End If


					' =================================================================================================================
					'  2nd chart area - Polar / Smith chart
					' =================================================================================================================
					dsp2.Clear(Color.Black)
					' The radio button picks the grid style. The same Real/Imag pair is plotted on
					' either grid.
					If RdoBtn_Smith.Checked Then
						dsp2.MkGridSmith(Color.DarkGray, Color.Gray)
					Else
						dsp2.MkGridPolar(Color.DarkGray, Color.Gray)
					End If
					dsp2.TracePolar(Bna(BdId).Trc.UdtReal, Bna(BdId).Trc.UdtImag, Bna(BdId).SegPoints, Color.Yellow)

					'  Mark circle
					For L1 = 1 To UBound(Current.Mkr)
						' Markers are drawn only while an active marker exists. The active marker
						' is drawn in Violet and the rest in ForestGreen.
						If 0 < Current.MkrActiveNum Then
							If Current.Mkr(L1).Enable Then
								dsp2.MkrPolar(Current.Mkr(L1).Posi, Bna(BdId).Trc.UdtReal.Data, Bna(BdId).Trc.UdtImag.Data, L1.ToString, IIf(L1 = Current.MkrActiveNum, Color.Violet, Color.ForestGreen))
							End If
						End If
					Next
					'  Info
					If dsp2.IsMainScreen Then
						' Each search is run again here instead of reusing the dsp1 results. These
						' rows show Logmag, Phase, Re and Im at the found point, not the selected
						' trace's own value.
						intStartX = 20 : intStartY = 30 : intLineCnt = 0
						' Search zero phase 
						If Chk_ZeroSearch.Checked Then
							Bna(BdId).Fetch.ZeroPhaseSearch(0, Bna(BdId).SegPoints - 1, sngMarker, sngFreqHz)
							StrA = String.Format("0deg:{0,18:### ### ### ##0.00}Hz ", sngFreqHz)
							StrB = String.Format("Lgm:{0,7:#0.000}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Logmag.Data, sngMarker))
							StrC = String.Format("Phs:{0,7:#0.000} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Phase.Data, sngMarker))
							StrF = String.Format("Re :{0,7:G5} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.UdtReal.Data, sngMarker))
							StrG = String.Format("Im :{0,7:G5} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.UdtImag.Data, sngMarker))
							dsp2.Text(intStartX, intStartY + (intLineCnt * 12), StrA & StrB & StrC & StrF & StrG, Color.WhiteSmoke)
							intLineCnt += 1
						End If

						' This picks up a combo change made since the outer pass began. The dsp1
						' section of later inner passes also sees the new value.
						intSelectd = CmbBox_Trc1.SelectedIndex
						If Chk_MaxSearch.Checked Then
							Bna(BdId).Fetch.Max(0, Bna(BdId).SegPoints - 1, PnlTrc(intSelectd), intPoint, sngFreqHz, sngValue)
							StrA = String.Format("Max :{0,18:### ### ### ##0.00}Hz ", sngFreqHz)
							StrB = String.Format("Lgm:{0,7:#0.000}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Logmag.Data, intPoint))
							StrC = String.Format("Phs:{0,7:#0.000} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Phase.Data, intPoint))
							StrF = String.Format("Re :{0,7:G5} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.UdtReal.Data, intPoint))
							StrG = String.Format("Im :{0,7:G5} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.UdtImag.Data, intPoint))
							dsp2.Text(intStartX, intStartY + (intLineCnt * 12), StrA & StrB & StrC & StrF & StrG, Color.WhiteSmoke)
							intLineCnt += 1
						End If
						If Chk_MinSearch.Checked Then
							Bna(BdId).Fetch.Min(0, Bna(BdId).SegPoints - 1, PnlTrc(intSelectd), intPoint, sngFreqHz, sngValue)
							StrA = String.Format("Min :{0,18:### ### ### ##0.00}Hz ", sngFreqHz)
							StrB = String.Format("Lgm:{0,7:#0.000}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Logmag.Data, intPoint))
							StrC = String.Format("Phs:{0,7:#0.000} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Phase.Data, intPoint))
							StrF = String.Format("Re :{0,7:G5} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.UdtReal.Data, intPoint))
							StrG = String.Format("Im :{0,7:G5} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.UdtImag.Data, intPoint))
							dsp2.Text(intStartX, intStartY + (intLineCnt * 12), StrA & StrB & StrC & StrF & StrG, Color.WhiteSmoke)
							intLineCnt += 1
						End If
						' The reset to Nothing works as in the dsp1 marker list.
						If Chk_MkrLists.Checked Then
							For L1 = 1 To UBound(Current.Mkr)
								If Current.Mkr(L1).Enable Then
									StrB = Nothing
									StrC = Nothing
									StrH = Nothing
									StrD = Nothing
									StrE = Nothing
									StrF = Nothing
									StrG = Nothing
									Dim ft As Double = Current.Mkr(L1).Posi

									StrA = String.Format("Mk {0}:{1,18:### ### ### ##0.00}Hz ", L1, Bna(BdId).Fetch.MkrF(ft))
									If Chk_Trc_Logmag.Checked Then StrB = String.Format("Lgm:{0,7:#0.000}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Logmag.Data, ft))
									If Chk_Trc_Linmag.Checked Then StrC = String.Format("Lnm:{0,7:G5}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Linmag.Data, ft))
									If Chk_Trc_Phase.Checked Then StrH = String.Format("Phs:{0,7:#0.000}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Phase.Data, ft))
									If Chk_Trc_Delay.Checked Then StrD = String.Format("G.D:{0,7:G5}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.GrpDelay.Data, ft))
									If Chk_Trc_SWR.Checked Then StrE = String.Format("SWR:{0,7:G5}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Swr.Data, ft))
									If Chk_Trc_Real.Checked Then StrF = String.Format("Re :{0,7:G5}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.UdtReal.Data, ft))
									If Chk_Trc_Imag.Checked Then StrG = String.Format("Im :{0,7:G5}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.UdtImag.Data, ft))
									dsp2.Text(intStartX, intStartY + (intLineCnt * 12), StrA & StrB & StrC & StrH & StrD & StrE & StrF & StrG, Color.WhiteSmoke)
									intLineCnt += 1
								End If
							Next
						End If

					End If
					' =================================================================================================================
					'  Marker information     in 2D chart
					' =================================================================================================================
					intStartX = 180 : intStartY = 300 : intLineCnt = 0
					' The readout goes to dsp2 when dsp2 is the main screen, otherwise to dsp1.
					' Value rows are indented 152 px past the marker row.
					If 0 < Current.MkrActiveNum Then
						dspX = IIf(dsp2.IsMainScreen, dsp2, dsp1)
						' sngFreqHz holds the marker position here, not a frequency. MkrF converts
						' it to Hz below.
						sngFreqHz = Current.Mkr(Current.MkrActiveNum).Posi
						StrA = String.Format("Mk{0}:{1,18:### ### ### ##0.00}Hz", Current.MkrActiveNum, Bna(BdId).Fetch.MkrF(sngFreqHz))
						' The custom format "###0)" rounds the position to a whole number and
						' prints ")" as a literal. Example: 123.6 becomes "(124)".
						StrD = String.Format("{0} ({1:###0)}", StrA, sngFreqHz)
						StrB = String.Format("Lgm:{0,7:#0.000}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Logmag.Data, sngFreqHz))
						StrC = String.Format("Lnm:{0,7:G5}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Linmag.Data, sngFreqHz))
						StrD2 = String.Format("Phs:{0,7:#0.000}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Phase.Data, sngFreqHz))
						StrE = String.Format("G.D:{0,7:G5}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.GrpDelay.Data, sngFreqHz))
						StrF = String.Format("SWR:{0,7:G5}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Swr.Data, sngFreqHz))
						StrG = String.Format("Re :{0,7:G5}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.UdtReal.Data, sngFreqHz))
						StrH = String.Format("Im :{0,7:G5}  ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.UdtImag.Data, sngFreqHz))
						dspX.Text(intStartX, intStartY + (intLineCnt * 12), StrD, Color.WhiteSmoke) : intLineCnt += 1
						dspX.Text(intStartX + 152, intStartY + (intLineCnt * 12), StrB & StrC, Color.WhiteSmoke) : intLineCnt += 1
						dspX.Text(intStartX + 152, intStartY + (intLineCnt * 12), StrD2, Color.WhiteSmoke) : intLineCnt += 1
						dspX.Text(intStartX + 152, intStartY + (intLineCnt * 12), StrE, Color.WhiteSmoke) : intLineCnt += 1
						dspX.Text(intStartX + 152, intStartY + (intLineCnt * 12), StrF, Color.WhiteSmoke) : intLineCnt += 1
						dspX.Text(intStartX + 152, intStartY + (intLineCnt * 12), StrG & StrH, Color.WhiteSmoke) : intLineCnt += 1
						Dim VecA#, VecB#, VecC#
						' This fills VecA and VecB from the marker position. They are printed as a
						' real part plus j times an imaginary part.
						Bna(BdId).Fetch.CnvReImToImp(sngFreqHz, VecA#, VecB#, VecC#)
						StrI = String.Format("Imp:{0,7:#0.000}+j{1,7:#0.000}", VecA#, VecB#)
						dspX.Text(intStartX + 152, intStartY + (intLineCnt * 12), StrI, Color.WhiteSmoke)
						' Controls belong to the window's thread: Mono refuses changes made from this one.
						Me.Invoke(New SetFocusDelegate(Sub()
							Text_CurrectFreq.Text = StrA
							Text_CurrectLogmag.Text = String.Format("{0,7:#0.000} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Logmag.Data, sngFreqHz))
							Text_CurrectPhase.Text = String.Format("{0,7:#0.000} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Phase.Data, sngFreqHz))
							Text_CurrectLinmag.Text = String.Format("{0,7:G5} ", Bna(BdId).Fetch.mkr(Bna(BdId).Trc.Linmag.Data, sngFreqHz))
							Text_CurrectImpedance.Text = String.Format("{0,7:#0.000} ", VecA#)
						End Sub))
					Else
						' With no active marker, the readout boxes are cleared.
						Me.Invoke(New SetFocusDelegate(Sub()
							Text_CurrectFreq.Text = Nothing
							Text_CurrectLogmag.Text = Nothing
							Text_CurrectPhase.Text = Nothing
							Text_CurrectLinmag.Text = Nothing
							Text_CurrectImpedance.Text = Nothing
						End Sub))
					End If
					' Refresh is marshalled the same way, so both displays repaint from the
					' window's thread.
					Me.Invoke(New SetFocusDelegate(Sub()
						dsp1.Refresh()
						dsp2.Refresh()
					End Sub))

					Application.DoEvents()
					' Drawing happens before Sweep, so the first pass draws whatever data was
					' already there. The inner loop keeps going only while Sweep returns True and
					' the flag is still set.
					If (Not (Bna(BdId).Sweep(True))) Or (Not (brnDrawingLoop)) Then Exit Do
				Loop

				' The time covers the whole outer pass. ElapsedMilliseconds is a whole number, so
				' "0.00" always shows .00. Post_sweep_processing runs only in this case.
				If 1 < LoopCnt Then
					stpw.Stop()
					Me.Invoke(New SetFocusDelegate(Sub()
						Label_Time.Text = stpw.ElapsedMilliseconds.ToString("0.00")
						If Btn_Trigger_Single.BackColor <> SystemColors.ControlLight Then Btn_Trigger_Single.BackColor = SystemColors.ControlLight
					End Sub))
					Post_sweep_processing()
				End If
				Application.DoEvents()
				' The count is reset so the three-pass rule applies to each outer pass on its own.
				LoopCnt = -1
			End While

		Catch ex As Threading.ThreadAbortException
			' Only ThreadAbortException is caught. Its message is written to the console and the
			' method returns.
			Console.WriteLine(ex.Message)
		End Try
	End Sub

	''' <summary>
	''' This returns 0 and does nothing else. The caller ignores the result.
	''' </summary>
	Private Function Post_sweep_processing() As Integer
		Return 0
	End Function

	''' <summary>
	''' Select Case with EngMode True checks each Case in order and takes the first one that holds.
	''' Example: -4.7E-09 has magnitude 4.7E-09, first meets the &lt; 1.0E-06 case, and gives
	''' "-4.700n" plus the unit. The sign is kept because dt, not its magnitude, is divided.
	''' </summary>
	Private Function make_prefixes(ByVal dt As Double, ByVal unit As String) As String
		Dim RestultString As String, DivideNum As Double, NumPrefix As String
		Dim EngMode As Boolean = True        ' Engineering factors

		DivideNum = Math.Abs(dt)
		Select Case EngMode
			' A value of exactly 1000 fails every Case and prints unscaled as "1000.000".
			Case 1000000000 < DivideNum : NumPrefix = "G" : DivideNum = 1000000000
			Case 1000000 < DivideNum : NumPrefix = "M" : DivideNum = 1000000
			Case 1000 < DivideNum : NumPrefix = "k" : DivideNum = 1000
			' Zero and anything below 1.0E-12 use "f". Example: 2.0E-18 prints as "0.002f".
			Case DivideNum < 1.0E-15 : NumPrefix = "f" : DivideNum = 1.0E-15
			Case DivideNum < 1.0E-12 : NumPrefix = "f" : DivideNum = 1.0E-15
			Case DivideNum < 1.0E-09 : NumPrefix = "p" : DivideNum = 1.0E-12
			Case DivideNum < 1.0E-06 : NumPrefix = "n" : DivideNum = 1.0E-09
			Case DivideNum < 0.001 : NumPrefix = "u" : DivideNum = 1.0E-06
			Case DivideNum < 1 : NumPrefix = "m" : DivideNum = 1.0E-03
			Case Else : NumPrefix = "" : DivideNum = 1
		End Select
		RestultString = String.Format("{0:#0.000}{1}{2}", dt / DivideNum, NumPrefix, unit)
		make_prefixes = RestultString
	End Function

End Class
