Public Class LicenseKey

	Dim secret As String  ' private key
	Dim keystr As String    ' we are using base 31 number system

	Public Sub New()
		secret = "TMB"
		keystr = "ABCDEFGHJKMNPQRSTUVWXYZ23456789"
	End Sub

	Public Function GetKey(ByVal seed As String) As String
		Dim key As String
		Dim a As Char, b As Char, c As Char
		Dim s1 As Integer = 0
		Dim s2 As Integer = 0
		Dim s3 As Integer = 0
		Dim i, j As Integer
		Dim tmp1, tmp2, tmp3 As String

		seed = seed.ToUpper()
		' get the hash and derived key 
		tmp1 = ""
		a = secret.Chars(0)
		For i = 0 To 3
			For j = 0 To seed.Length - 1
				s1 += CShort(Convert.ToInt16(a) + Convert.ToInt16(seed.Chars(j)))
			Next
			s1 += Convert.ToInt16(a)
			tmp1 &= keystr.Chars(s1 Mod keystr.Length)
			a = keystr.Chars(s1 Mod keystr.Length)
		Next

		tmp2 = ""
		b = secret.Chars(1)
		For i = 0 To 3
			For j = 0 To seed.Length - 1
				s2 += CShort(Convert.ToInt16(b) * Convert.ToInt16(seed.Chars(j)))
			Next
			s2 += Convert.ToInt16(b)
			tmp2 &= keystr.Chars(s2 Mod keystr.Length)
			b = keystr.Chars(s2 Mod keystr.Length)
		Next

		tmp3 = ""
		c = secret.Chars(2)
		For i = 0 To 3
			For j = 1 To seed.Length - 1
				s3 += CShort(Convert.ToInt16(c) * Convert.ToInt16(seed.Chars(j)))
			Next
			s3 += Convert.ToInt16(c)
			tmp3 &= keystr.Chars(s3 Mod keystr.Length)
			c = keystr.Chars(s3 Mod keystr.Length)
		Next

		key = tmp1 & "-" & tmp2 & "-" & tmp3
		Return key

	End Function

End Class
