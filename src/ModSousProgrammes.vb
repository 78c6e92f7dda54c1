Imports System.Reflection

Module ModSousProgrammes

	''' <summary>
	''' Divides by 0.254 and rounds with CInt (to even on .5): 25.4 gives 100, 10 gives 39.
	''' </summary>
	Public Function SPC_Pouce(vTaille As Integer) As Integer
		Return CInt(vTaille / 0.254)
	End Function
	Public Function SPC_Pouce(vTaille As Double) As Integer
		Return CInt(vTaille / 0.254)
	End Function
	Public Sub SPC_Buffered(vContrôle As Control)
		' DoubleBuffered is protected on Control, so it can only be set through reflection.
		vContrôle.GetType().GetProperty("DoubleBuffered", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(vContrôle, True, Nothing)
	End Sub
	Public Function SPC_SubChaînes(vTexte As String, vStart As Integer, vLongueur As Integer) As String

		' convertit length & start à une position valide si nécessaire
		' s'assure que start et length ne sont pas au-delà de la fin de la chaîne

		If String.IsNullOrEmpty(vTexte) Then Return String.Empty

		' Convert the starting index from a negative value (a measure from the
		' end of the string) into the proper location.
		Dim lDébut As Integer = vStart
		' Start -2 on "abcdef" gives 4; length 0 then means the whole string, clipped to 2, so the
		' result is "ef".
		If (lDébut < 0) Then lDébut += vTexte.Length
		' A start still negative after the shift, such as -9 on "abc", points past the end and
		' yields an empty string.
		If (lDébut < 0) Then lDébut = vTexte.Length

		' A length of 0 means the whole string; a negative length is
		' measured from the end of the string.
		Dim lLongueur As Integer = vLongueur
		If (lLongueur = 0) Then
			lLongueur = vTexte.Length
		ElseIf (lLongueur < 0) Then
			lLongueur += vTexte.Length
		End If

		' If there aren't length characters between start and the end of the
		' string, return just the characters to the end of the string.
		If (lDébut + lLongueur > vTexte.Length) Then lLongueur = vTexte.Length - lDébut

		' If the length is still negative, return an empty string.
		If (lLongueur < 0) Then
			' Also reached when start lies beyond the end: length goes negative and the result is
			' empty.
			lDébut = vTexte.Length
			lLongueur = 0
		End If

		' Extract and return the substring.
		Return vTexte.Substring(lDébut, lLongueur)

	End Function
	''' <summary>
	''' The first call returns the bare title and sets vPage, so every later page of the same title
	''' gets " (suite)".
	''' </summary>
	Public Function SPC_Pages(vTitre As String, ByRef vPage As Boolean) As String

		Dim lPage As String
		If vPage Then
			lPage = " (suite)"
		Else
			lPage = String.Empty
			vPage = True
		End If
		Return vTitre & lPage

	End Function
	Public Sub SPC_Grille(vGraphics As Graphics, vPoint As Point, vSize As Size, vPas As Single, Optional vCadre As Size = Nothing)

		Dim lPen As New Pen(Color.Tomato, 0.1F)
		Dim lPenDot As New Pen(Color.Wheat, 0.1F)
		Dim I As Single

		With vGraphics

			For I = 1 To vSize.Height / vPas - 1
				If I Mod 10 <> 0 Then .DrawLine(lPenDot, vPoint.X + vPas, vPoint.Y + I * vPas, vPoint.X + vSize.Width - vPas, vPoint.Y + I * vPas)
			Next I
			For I = 1 To vSize.Width / vPas - 1
				If I Mod 10 <> 0 Then .DrawLine(lPenDot, vPoint.X + I * vPas, vPoint.Y + vPas, vPoint.X + I * vPas, vPoint.Y + vSize.Height - vPas)
			Next I
			For I = 10 To vSize.Height / vPas - 1 Step 10
				.DrawLine(lPen, vPoint.X + vPas, vPoint.Y + I * vPas, vPoint.X + vSize.Width - vPas, vPoint.Y + I * vPas)
			Next I
			For I = 10 To vSize.Width / vPas - 1 Step 10
				.DrawLine(lPen, vPoint.X + I * vPas, vPoint.Y + vPas, vPoint.X + I * vPas, vPoint.Y + vSize.Height - vPas)
			Next I
			' An omitted vCadre is an empty Size and draws no frame.
			If vCadre <> Nothing Then .DrawRectangle(Pens.Red, 1, 1, vCadre.Width - 2, vCadre.Height - 2)

		End With

		lPen.Dispose()
		lPenDot.Dispose()

	End Sub
	Public Function SPC_Date_Minimum(vDate As Date) As Date
		' A season runs from July 1 to June 30; a date in March of year Y belongs to season Y-1.
		Return New Date(If(vDate.Month > 6, vDate.Year, vDate.Year - 1), 7, 1)
	End Function
	Public Function SPC_Date_Maximum(vDate As Date) As Date
		Return New Date(If(vDate.Month > 6, vDate.Year + 1, vDate.Year), 6, 30)
	End Function
	Public Function SPC_Saison(vDate As Date) As Integer
		Return If(vDate.Month > 6, vDate.Year, vDate.Year - 1)
	End Function
	Public Function SPC_Nombre_Page(vDividende As Integer, vDiviseur As Integer) As Integer
		If vDiviseur <> 0 Then

			Dim lReste As Integer
			SPC_Nombre_Page = Math.DivRem(vDividende, vDiviseur, lReste)
			' Rounds up: 25 items by 10 gives 3 pages. A zero divisor returns 0.
			If lReste > 0 Then SPC_Nombre_Page += 1

		End If
	End Function
	Public Function SPC_CaractèrePlus(vNombre As Integer) As String
		' Wraps every 26: 0 gives A, 25 gives Z, 26 gives A again. Negative gives an empty string.
		Return If(vNombre >= 0, Convert.ToChar(Convert.ToInt32("A"c) + vNombre Mod 26).ToString, String.Empty)
	End Function

End Module
