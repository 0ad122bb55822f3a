' Declares the form's controls and nests helper classes that convert numbers through text:
' integers to strings of '0' and '1' and back, bit strings to uppercase hex and back, and a Single
' to a reordered four-byte layout. Hex and decimal conversions pass through the bit string, so
' decimal_hexadecimal chains the other two classes, and IeeeToMicrochipByte uses convHexBin then
' convBinDec. The helpers keep no state and need no order of calls.
Partial Public Class form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bit strings here are unsigned and written most significant bit first.
    ''' </summary>
    Public Class decimal_binaire
        ''' <summary>
        ''' Builds the string by repeated halving: each pass finds the quotient by subtracting 2
        ''' until 0 or 1 is left, prepends that remainder, then continues with the quotient. For 6:
        ''' bit 0 (quotient 3), bit 1 (quotient 1), bit 1 (quotient 0), giving "110"; 0 gives "0".
        ''' The input must be non-negative, because a negative value never reaches 0 or 1 in the
        ''' inner loop.
        ''' </summary>
        Public Shared Function convDecBin(ByVal dec As Integer) As String
            Dim deci As Integer
            Dim bin As String = ""
            Do
                deci = 0
                Dim num As Integer
                num = dec
                While num <> 1 AndAlso num <> 0
                    num -= 2
                    deci += 1
                End While
                bin = Convert.ToString((dec - (2 * deci))) + bin
                dec = deci
            Loop While dec <> 0
            Return bin
        End Function
        ''' <summary>
        ''' Sums 2 to the power of each position holding '1', weighted from the left: "1010" gives 8
        ''' + 2 = 10. Any other character counts as 0, an empty string returns 0, and the Integer
        ''' result holds at most 31 significant bits.
        ''' </summary>
        Public Shared Function convBinDec(ByVal binar As String) As Integer
            Dim dclBin As Integer = 0
            Dim newa As Integer
            Dim longueurEn As Integer = binar.Length
            Dim longueurMin As Integer = longueurEn - 1
            If binar = "1" Then
                dclBin = 1
            ElseIf binar = "0" Then
                dclBin = 0
            Else
                Dim g As Integer = 0
                Do While g < longueurEn
                    If longueurMin >= 0 AndAlso binar(g) = "1"c Then
                        newa = CInt(Math.Pow(2, longueurMin))
                        longueurMin -= 1
                        dclBin = dclBin + newa
                    Else
                        longueurMin -= 1
                    End If
                    g += 1
                Loop
            End If
            Return dclBin
        End Function
    End Class
    Public Class binaire_hexadecimal
        ''' <summary>
        ''' Left-pads to a multiple of 4 bits, then maps each 4-bit group from the left to one hex
        ''' digit. For "11010": padded to "00011010", the groups give "1" and "A", so "1A".
        ''' </summary>
        Public Shared Function convBinHex(ByVal binar As String) As String
            Dim hexa As String = ""
            Dim [decimal] As Integer
            Dim length As Integer = binar.Length
            Dim newa As Integer
            Dim dif As Integer = length Mod 4
            Dim longBoucle As Integer
            If dif > 0 Then
                Dim i As Integer = 1
                Do While i <= 4 - dif
                    binar = "0" & binar
                    i += 1
                Loop
            End If
            ' Uses the unpadded length, so (length + 3) \ 4 rounds up to the padded group count;
            ' an empty string still gets one group, and its Substring call throws.
            If length > 4 Then
                longBoucle = (length + 3) \ 4
            Else
                longBoucle = 1
            End If
            Dim k As Integer = 1
            While k <= longBoucle
                ' newa starts at 0 and advances by 4 to the start of each group.
                Dim nb4bits As String = binar.Substring(newa, 4)
                newa += 4
                [decimal] = decimal_binaire.convBinDec(nb4bits)
                Select Case [decimal]
                    Case 10
                        hexa = hexa & "A"
                    Case 11
                        hexa = hexa & "B"
                    Case 12
                        hexa = hexa & "C"
                    Case 13
                        hexa = hexa & "D"
                    Case 14
                        hexa = hexa & "E"
                    Case 15
                        hexa = hexa & "F"
                    Case Else
                        hexa = hexa & [decimal]
                End Select
                k += 1
            End While
            Return hexa
        End Function
        ''' <summary>
        ''' Expands each hex character into exactly four bits, so "1A" gives "00011010". Only
        ''' uppercase A to F are matched; any other character goes to Convert.ToInt32, which throws
        ''' FormatException for lowercase letters or other text.
        ''' </summary>
        Public Shared Function convHexBin(ByVal Hex As String) As String
            Dim binaire_ As String = ""
            Dim boucle As String
            Dim temp As String
            Dim length As Integer = Hex.Length
            Dim i As Integer = 0
            Do While i < length
                boucle = Convert.ToString(Hex(i))
                Select Case boucle
                    Case "A"
                        temp = decimal_binaire.convDecBin(10)
                    Case "B"
                        temp = decimal_binaire.convDecBin(11)
                    Case "C"
                        temp = decimal_binaire.convDecBin(12)
                    Case "D"
                        temp = decimal_binaire.convDecBin(13)
                    Case "E"
                        temp = decimal_binaire.convDecBin(14)
                    Case "F"
                        temp = decimal_binaire.convDecBin(15)
                    Case Else
                        temp = decimal_binaire.convDecBin(Convert.ToInt32(boucle))
                End Select
                ' convDecBin returns no leading zeros (5 gives "101"), so this padding keeps every
                ' digit at four bits.
                If temp.Length < 4 Then
                    Dim a As Integer = temp.Length
                    Do While a < 4
                        temp = "0" & temp
                        a += 1
                    Loop
                End If
                binaire_ = binaire_ & temp
                i += 1
            Loop
            Return binaire_
        End Function
    End Class
    Public Class decimal_hexadecimal
        ''' <summary>
        ''' Decimal to bits to hex: 26 gives "11010", then "1A".
        ''' </summary>
        Public Shared Function convDecHex(ByVal dec As Integer) As String
            Return binaire_hexadecimal.convBinHex(decimal_binaire.convDecBin(dec))
        End Function
        ''' <summary>
        ''' Reverses convDecHex through the bit string: "1A" gives "00011010", then 26.
        ''' </summary>
        Public Shared Function convHexDec(ByVal hex As String) As Integer
            Dim binaire As String = binaire_hexadecimal.convHexBin(hex)
            binaire = binaire.Replace(" ", "")
            Return decimal_binaire.convBinDec(binaire)
        End Function
    End Class
    Partial Public Class IEEE_Microchip
        ''' <summary>
        ''' Reorders the bits of a Single into bytes: low mantissa, middle mantissa, sign plus the
        ''' top 7 mantissa bits, then the whole 8-bit exponent. 1.0 (IEEE 3F800000) gives 0, 0, 0,
        ''' 127.
        ''' </summary>
        Public Shared Function IeeeToMicrochipByte(ByVal IEEE As Single) As Byte()
            Dim retour As String
            Dim IEEE_Confort As String
            Dim bits As String
            ' Upper bound 3 gives the four elements of the layout.
            Dim IEEE_Table As Byte() = New Byte(3) {}
            Dim octet1 As String
            Dim octet2 As String
            Dim octet3 As String
            Dim octet4 As String
            Dim nb1 As Integer
            Dim nb2 As Integer
            Dim nb3 As Integer
            Dim nb4 As Integer
            IEEE_Confort = ""
            ' GetBytes gives memory order, little-endian on Windows x86/x64, so the last byte
            ' holds the sign and upper exponent bits; for 1.0 ToString yields "00-00-80-3F", and
            ' the next line drops the dashes.
            retour = System.BitConverter.ToString(System.BitConverter.GetBytes(IEEE))
            retour = Microsoft.VisualBasic.Left(retour, 2) & Microsoft.VisualBasic.Mid(retour, 4, 2) & Microsoft.VisualBasic.Mid(retour, 7, 2) & Microsoft.VisualBasic.Mid(retour, 10, 2)
            ' Of the 32 characters, 0 to 15 are the two low mantissa bytes, 16 is the exponent's
            ' lowest bit, 17 to 23 the top mantissa bits, 24 the sign and 25 to 31 the upper
            ' exponent bits.
            bits = binaire_hexadecimal.convHexBin(retour)
            For i As Integer = 0 To 15 Step 1
                IEEE_Confort = IEEE_Confort & bits(i)
            Next
            IEEE_Confort = IEEE_Confort & bits(24)
            For i As Integer = 17 To 23 Step 1
                IEEE_Confort = IEEE_Confort & bits(i)
            Next
            ' The upper 7 exponent bits followed by the low bit from position 16 rebuild the
            ' exponent as one byte: for 1.0, "0111111" plus "1" gives 127.
            For i As Integer = 25 To 31 Step 1
                IEEE_Confort = IEEE_Confort & bits(i)
            Next
            IEEE_Confort = IEEE_Confort & bits(16)
            octet1 = ""
            octet2 = ""
            octet3 = ""
            octet4 = ""
            ' Splits the 32 characters into four 8-bit groups, each converted to a value from 0 to
            ' 255.
            For i As Integer = 0 To 7 Step 1
                octet1 = octet1 & IEEE_Confort(i)
                octet2 = octet2 & IEEE_Confort(8 + i)
                octet3 = octet3 & IEEE_Confort(16 + i)
                octet4 = octet4 & IEEE_Confort(24 + i)
            Next
            nb1 = decimal_binaire.convBinDec(octet1)
            nb2 = decimal_binaire.convBinDec(octet2)
            nb3 = decimal_binaire.convBinDec(octet3)
            nb4 = decimal_binaire.convBinDec(octet4)
            ' Padding to three digits leaves the value unchanged, because Convert.ToByte parses
            ' "005" as 5.
            If nb1 < 100 Then
                octet1 = "0" & nb1
                If nb1 < 10 Then
                    octet1 = "00" & nb1
                End If
            Else
                octet1 = CStr(nb1)
            End If
            If nb2 < 100 Then
                octet2 = "0" & nb2
                If nb2 < 10 Then
                    octet2 = "00" & nb2
                End If
            Else
                octet2 = CStr(nb2)
            End If
            If nb3 < 100 Then
                octet3 = "0" & nb3
                If nb3 < 10 Then
                    octet3 = "00" & nb3
                End If
            Else
                octet3 = CStr(nb3)
            End If
            If nb4 < 100 Then
                octet4 = "0" & nb4
                If nb4 < 10 Then
                    octet4 = "00" & nb4
                End If
            Else
                octet4 = CStr(nb4)
            End If
            IEEE_Table(0) = Convert.ToByte(octet1)
            IEEE_Table(1) = Convert.ToByte(octet2)
            IEEE_Table(2) = Convert.ToByte(octet3)
            IEEE_Table(3) = Convert.ToByte(octet4)
            Return IEEE_Table
        End Function
    End Class
End Class
