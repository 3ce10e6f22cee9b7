''' <summary>
''' Turns text into hex digits guarded by a checksum and back again, and builds and checks module
''' codes from Licencia. Each Encriptar function writes a random seed byte, then one chained XOR
''' byte per character, then a two-byte checksum. Its matching Desencriptar function reverses the
''' chain and returns "" when the checksum fails. The two pairs differ by a position mask, so text
''' must be decoded by the function from the same pair.
''' </summary>
Module Seguridad
    Public Function Encriptar_Texto(ByVal S As String)
        Dim I, J, K As Integer
        Encriptar_Texto = ""
        Randomize(Second(Now()))
        ' The seed comes from Rnd seeded with the current second, so the same text can encrypt
        ' differently on each call.
        J = Int(Rnd() * 256) : Encriptar_Texto = Right("00" & Hex(J), 2)
        For I = 1 To Len(S)
            ' Each output byte is the character code XORed with the previous output byte. Example:
            ' seed 10 and "A" (41) give 51.
            J = Asc(Mid$(S, I, 1)) Xor J : Encriptar_Texto = Encriptar_Texto & Right("00" & Hex(J), 2)
        Next
        I = 0 : J = 0
        For K = 1 To Encriptar_Texto.Length - 1 Step 2
            I = (I + Val("&H" & Mid$(Encriptar_Texto, K, 2))) Mod 256
            J = J Xor CLng(Val("&H" & Mid$(Encriptar_Texto, K, 2)))
        Next
        Encriptar_Texto = Encriptar_Texto & Right("00" & Hex(I), 2) & Right("00" & Hex(J), 2)
    End Function
    Public Function Desencriptar_Texto(ByVal S As String)
        Dim I, J, K As Integer, VectorCK As String
        Desencriptar_Texto = ""
        ' K starts as the seed byte. The loop stops before the last four hex digits, which hold
        ' the checksum.
        K = Val("&H" & Left$(S, 2))
        For I = 3 To S.Length - 5 Step 2
            K = Val("&H" & Mid$(S, I, 2)) Xor K
            Desencriptar_Texto = Desencriptar_Texto & Chr(K)
            ' The next character is decoded against this cipher byte, matching the chain in
            ' Encriptar_Texto.
            K = Val("&H" & Mid$(S, I, 2))
        Next
        J = 0 : K = 0
        For I = 1 To S.Length - 5 Step 2
            J = (J + Val("&H" & Mid$(S, I, 2))) Mod 256
            K = K Xor CLng(Val("&H" & Mid$(S, I, 2)))
        Next
        VectorCK = Right("00" & Hex(J), 2) & Right("00" & Hex(K), 2)
        If VectorCK = Right$(S, 4) Then
            ' When "^\¿" is absent, InStr gives 0, so the text from the third character is
            ' checked. If exactly 16 characters follow the marker, 16 more are appended: F's when
            ' those characters are all F, spaces otherwise.
            If Mid$(Desencriptar_Texto, InStr(Desencriptar_Texto, "^\¿") + 3).Length = 16 Then
                If Mid$(Desencriptar_Texto, InStr(Desencriptar_Texto, "^\¿") + 3) = "FFFFFFFFFFFFFFFF" Then
                    Desencriptar_Texto = Desencriptar_Texto + StrDup(16, "F")
                Else
                    Desencriptar_Texto = Desencriptar_Texto + StrDup(16, " ")
                End If
            End If
        Else
            ' A checksum mismatch always yields "".
            Desencriptar_Texto = ""
        End If
    End Function
    Public Function Encriptar_Texto2(ByVal S As String)
        Dim I, J, K As Integer
        Encriptar_Texto2 = ""
        Randomize(Second(Now()))
        J = Int(Rnd() * 256) : Encriptar_Texto2 = Right("00" & Hex(J), 2)
        For I = 1 To Len(S)
            ' Adds a mask of position times 39 mod 256: 39 for the first character and 78 for the
            ' second.
            J = (Asc(Mid$(S, I, 1)) Xor J Xor ((I * 39) Mod 256)) : Encriptar_Texto2 = Encriptar_Texto2 & Right("00" & Hex(J), 2)
        Next
        I = 0 : J = 0
        For K = 1 To Encriptar_Texto2.Length - 1 Step 2
            I = (I + Val("&H" & Mid$(Encriptar_Texto2, K, 2))) Mod 256
            J = J Xor CLng(Val("&H" & Mid$(Encriptar_Texto2, K, 2)))
        Next
        Encriptar_Texto2 = Encriptar_Texto2 + Right("00" & Hex(I), 2) & Right("00" & Hex(J), 2)
    End Function
    Public Function Desencriptar_Texto2(ByVal S As String)
        Dim I, J, K As Integer, VectorCK As String
        Desencriptar_Texto2 = ""
        K = Val("&H" & Left$(S, 2))
        For I = 3 To S.Length - 5 Step 2
            K = (Val("&H" & Mid$(S, I, 2)) Xor K Xor ((((I - 1) / 2) * 39) Mod 256))
            Desencriptar_Texto2 = Desencriptar_Texto2 + Chr(K)
            K = Val("&H" & Mid$(S, I, 2))
        Next
        J = 0 : K = 0
        For I = 1 To S.Length - 5 Step 2
            J = (J + Val("&H" & Mid$(S, I, 2))) Mod 256
            K = K Xor CLng(Val("&H" & Mid$(S, I, 2)))
        Next
        VectorCK = Right("00" & Hex(J), 2) & Right("00" & Hex(K), 2)
        If VectorCK = Right$(S, 4) Then
        Else
            ' Only this branch acts. A bad checksum empties the result.
            Desencriptar_Texto2 = ""
        End If
    End Function
    Public Function Chequear_Modulo_Valido(ByVal Modulo As String, ByVal LicModu As String)
        Dim I, LicBin1, LicBin2, LicHex2 As Integer, ModBin, LicHex As String
        ' Takes the 16 characters after the first "-" in Licencia.
        Dim MCFFFF As String = Mid$(Licencia, InStr(Licencia, "-") + 1, 16)
        ModBin = ""
        For I = 1 To Modulo.Length
            ' Keeps the last two decimal digits of each code: "A" gives "65" and "d" (100) gives
            ' "00".
            ModBin = ModBin + Right$("00" + CStr(Asc(Mid$(Modulo, I, 1))), 2)
        Next
        ' Repeats the digits to MCFFFF's length, so "6566" becomes "6566656665666566" for 16
        ' characters.
        While (ModBin.Length < MCFFFF.Length) : ModBin = ModBin + ModBin : End While : ModBin = Left$(ModBin, MCFFFF.Length)
        While (LicModu.Length < MCFFFF.Length) : LicModu = LicModu + LicModu : End While : LicModu = Left$(LicModu, MCFFFF.Length)
        LicBin1 = 0 : LicBin2 = 0 : LicHex2 = 0 : LicHex = ""
        For I = 1 To MCFFFF.Length Step 2
            ' Each digit pair is read as hex, the three values are XORed, and the result is
            ' appended in decimal.
            LicBin1 = Val("&H" & Mid$(ModBin, I, 2)) : LicBin2 = Val("&H" & Mid$(LicModu, I, 2)) : LicHex2 = Val("&H" & Mid$(MCFFFF, I, 2)) : LicHex = LicHex & CStr(LicBin1 Xor LicBin2 Xor LicHex2)
        Next
        LicBin2 = MCFFFF.Length / 1
        ' True only when LicHex equals a run of "0" as long as MCFFFF.
        Chequear_Modulo_Valido = (LicHex = StrDup(LicBin2, "0"))
    End Function
    Public Function Generar_Modulo_Valido(ByVal Modulo As String)
        Dim I, J, LicBin1, LicHex2 As Integer, ModBin As String
        ' Uses the whole of Licencia with every "-" removed.
        Dim MCFFFF As String = Replace$(Licencia, "-", "")
        ModBin = ""
        For I = 1 To Modulo.Length
            ModBin = ModBin + Right$("00" + CStr(Asc(Mid$(Modulo, I, 1))), 2)
        Next
        While (ModBin.Length < MCFFFF.Length) : ModBin = ModBin + ModBin : End While : ModBin = Left$(ModBin, MCFFFF.Length)
        LicBin1 = 0 : J = 0 : LicHex2 = 0 : Generar_Modulo_Valido = ""
        For I = 1 To MCFFFF.Length Step 2
            ' Writes ModBin's pair XOR MCFFFF's pair as two hex digits, so the output is as long
            ' as MCFFFF when MCFFFF has an even length.
            LicBin1 = Val("&H" & Mid$(ModBin, I, 2)) : LicHex2 = Val("&H" & Mid$(MCFFFF, I, 2)) : Generar_Modulo_Valido = Generar_Modulo_Valido & Right$("00" + Hex(LicBin1 Xor LicHex2), 2)
        Next
    End Function
End Module
