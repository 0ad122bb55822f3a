' Reorders the sign and exponent bits of a 32-bit float so that bytes in the runtime's IEEE layout
' match the device's layout, and back again. IeeeToMicrochip turns a Single into a 12-character
' string of four three-digit decimal bytes. MicrochipToIeee parses such a string back into a
' Single. MicrochipToIeeeByte does the same swap directly on a received byte buffer, using masks
' and shifts. The two string methods work on text of '0' and '1' characters, use
' binaire_hexadecimal and decimal_binaire for base conversion, and apply mirror-image bit moves
' that undo each other; none of the methods keeps state between calls.
Imports System.IO.Ports
Imports System.Threading.Thread
Partial Public Class form1
    Inherits System.Windows.Forms.Form

    Partial Public Class IEEE_Microchip
        ''' <summary>
        ''' Gets the bytes of the value, rewrites them as a bit string, moves bits within the upper
        ''' two bytes, then prints each of the four bytes as a zero-padded decimal. For 1.0 the
        ''' bytes 00 00 80 3F come out as "000000000127".
        ''' </summary>
        Public Shared Function IeeeToMicrochip(ByVal IEEE As Single) As String

            Dim tr, s, str As String
            Dim rang As Integer
            Dim C_SOUS1, C_SOUS2, C_SOUS3, C_SOUS4 As String

            IeeeToMicrochip = ""
            str = ""

            ' BitConverter.ToString gives text such as "00-00-80-3F"; picking characters 0, 1, 3,
            ' 4, 6, 7, 9 and 10 drops the three dashes and leaves eight hex digits, here
            ' "0000803F".
            tr = System.BitConverter.ToString(BitConverter.GetBytes(IEEE))
            tr = tr(0) & tr(1) & tr(3) & tr(4) & tr(6) & tr(7) & tr(9) & tr(10)

            ' s is read by position up to index 31, so the conversion must yield one character per
            ' bit, four per hex digit, leading zeros included.
            s = binaire_hexadecimal.convHexBin(tr)
            For rang = 0 To 15
                str = str & s(rang)
            Next
            ' Bytes 0 and 1 are copied unchanged. Byte 2 is rebuilt from the first bit of byte 3
            ' followed by the low seven bits of byte 2. On a little-endian machine that first bit
            ' is the IEEE sign, so the sign ends up ahead of the top mantissa bits.
            str = str & s(24)

            For rang = 17 To 23
                str = str & s(rang)
            Next

            For rang = 25 To 31
                str = str & s(rang)
            Next
            ' Byte 3 becomes the seven remaining bits of the original byte 3 followed by the first
            ' bit of byte 2, which gathers the eight exponent bits into one byte. For 1.0,
            ' '0111111' plus '1' gives 01111111, that is 127.
            str = str & s(16)
            C_SOUS1 = ""
            C_SOUS2 = ""
            C_SOUS3 = ""
            C_SOUS4 = ""
            ' Cuts the 32-character string into four 8-bit groups in order, one per output byte.
            For rang = 0 To 7
                C_SOUS1 = C_SOUS1 & str(rang)
                C_SOUS2 = C_SOUS2 & str(8 + rang)
                C_SOUS3 = C_SOUS3 & str(16 + rang)
                C_SOUS4 = C_SOUS4 & str(24 + rang)
            Next
            Dim D_SOUS1, D_SOUS2, D_SOUS3, D_SOUS4 As Integer
            D_SOUS1 = decimal_binaire.convBinDec(C_SOUS1)
            D_SOUS2 = decimal_binaire.convBinDec(C_SOUS2)
            D_SOUS3 = decimal_binaire.convBinDec(C_SOUS3)
            D_SOUS4 = decimal_binaire.convBinDec(C_SOUS4)
            ' Pads each byte value to exactly three digits so the result is a fixed 12 characters
            ' that MicrochipToIeee can slice by position: 7 gives "007", 42 gives "042", and 200
            ' stays "200". The inner test runs second, so for values under 10 it overwrites the
            ' single-zero padding.
            If D_SOUS1 < 100 Then
                C_SOUS1 = "0" & D_SOUS1
                If D_SOUS1 < 10 Then
                    C_SOUS1 = "00" & D_SOUS1
                End If
            Else
                C_SOUS1 = D_SOUS1
            End If
            If D_SOUS2 < 100 Then
                C_SOUS2 = "0" & D_SOUS2
                If D_SOUS2 < 10 Then
                    C_SOUS2 = "00" & D_SOUS2
                End If
            Else
                C_SOUS2 = D_SOUS2
            End If
            If D_SOUS3 < 100 Then
                C_SOUS3 = "0" & D_SOUS3
                If D_SOUS3 < 10 Then
                    C_SOUS3 = "00" & D_SOUS3
                End If
            Else
                C_SOUS3 = D_SOUS3
            End If
            If D_SOUS4 < 100 Then
                C_SOUS4 = "0" & D_SOUS4
                If D_SOUS4 < 10 Then
                    C_SOUS4 = "00" & D_SOUS4
                End If
            Else
                C_SOUS4 = D_SOUS4
            End If
            IeeeToMicrochip = C_SOUS1 & C_SOUS2 & C_SOUS3 & C_SOUS4
        End Function
        ''' <summary>
        ''' Moves the same sign and exponent bits as MicrochipToIeee, but on raw bytes. Bytes 0 and
        ''' 1 pass through unchanged, and only Rx_buff(0) to Rx_buff(3) are read, so the buffer
        ''' needs at least four bytes.
        ''' </summary>
        Public Shared Function MicrochipToIeeeByte(ByVal Rx_buff() As Byte) As Byte()

            Dim IeeeByte() As Byte = New Byte(4) {}
            Dim IEEEByteTemp() As Byte = New Byte(3) {}

            IeeeByte(0) = Rx_buff(0)
            IeeeByte(1) = Rx_buff(1)

            ' Keeps the low seven bits of byte 2 (mantissa) and puts bit 0 of byte 3 in bit 7. For
            ' 1.0 the device bytes 00 00 00 7F give 0x80 here.
            IeeeByte(2) = (Rx_buff(2) And &H7F) Or ((Rx_buff(3) And &H1) << 7)
            ' Shifts the remaining seven bits of byte 3 down and restores the top bit of byte 2
            ' (the sign) as bit 7. 0x7F >> 1 gives 0x3F, so the example ends as 00 00 80 3F.
            IeeeByte(3) = (Rx_buff(3) >> 1) Or (Rx_buff(2) And &H80)


            Return IeeeByte
        End Function
        ''' <summary>
        ''' Expects at least 12 characters forming four three-digit groups, each from 0 to 255 so
        ''' that it fills one 8-bit slot. A group that is not numeric makes CInt throw.
        ''' </summary>
        Public Shared Function MicrochipToIeee(ByVal Microchip As String) As Single

            Dim I_SOUS1, I_SOUS2, I_SOUS3, I_SOUS4 As Integer
            Dim C_SOUS1, C_SOUS2, C_SOUS3, C_SOUS4 As String
            Dim Tab_rex(3) As Byte
            Dim s, str As String
            Dim rang As Integer

            str = ""
            C_SOUS1 = Microchip(0) & Microchip(1) & Microchip(2)
            C_SOUS2 = Microchip(3) & Microchip(4) & Microchip(5)
            C_SOUS3 = Microchip(6) & Microchip(7) & Microchip(8)
            C_SOUS4 = Microchip(9) & Microchip(10) & Microchip(11)

            I_SOUS1 = CInt(C_SOUS1)
            I_SOUS2 = CInt(C_SOUS2)
            I_SOUS3 = CInt(C_SOUS3)
            I_SOUS4 = CInt(C_SOUS4)

            C_SOUS1 = decimal_binaire.convDecBin(I_SOUS1)
            C_SOUS2 = decimal_binaire.convDecBin(I_SOUS2)
            C_SOUS3 = decimal_binaire.convDecBin(I_SOUS3)
            C_SOUS4 = decimal_binaire.convDecBin(I_SOUS4)

            ' The tests run in turn and each later match overwrites the earlier one, so the last
            ' matching prefix brings the binary text up to eight characters. For 5, "< 8" is the
            ' last test that matches, giving five zeros ahead of its three binary digits.
            If I_SOUS1 > 127 Then
                C_SOUS1 = decimal_binaire.convDecBin(I_SOUS1)
            End If
            If I_SOUS1 < 128 Then
                C_SOUS1 = "0" & decimal_binaire.convDecBin(I_SOUS1)
            End If
            If I_SOUS1 < 64 Then
                C_SOUS1 = "00" & decimal_binaire.convDecBin(I_SOUS1)
            End If
            If I_SOUS1 < 32 Then
                C_SOUS1 = "000" & decimal_binaire.convDecBin(I_SOUS1)
            End If
            If I_SOUS1 < 16 Then
                C_SOUS1 = "0000" & decimal_binaire.convDecBin(I_SOUS1)
            End If
            If I_SOUS1 < 8 Then
                C_SOUS1 = "00000" & decimal_binaire.convDecBin(I_SOUS1)
            End If
            If I_SOUS1 < 4 Then
                C_SOUS1 = "000000" & decimal_binaire.convDecBin(I_SOUS1)
            End If
            If I_SOUS1 < 2 Then
                C_SOUS1 = "0000000" & decimal_binaire.convDecBin(I_SOUS1)
            End If
            If I_SOUS1 < 1 Then
                C_SOUS1 = "00000000" & decimal_binaire.convDecBin(I_SOUS1)
            End If
            If I_SOUS2 > 127 Then
                C_SOUS2 = decimal_binaire.convDecBin(I_SOUS2)
            End If
            If I_SOUS2 < 128 Then
                C_SOUS2 = "0" & decimal_binaire.convDecBin(I_SOUS2)
            End If
            If I_SOUS2 < 64 Then
                C_SOUS2 = "00" & decimal_binaire.convDecBin(I_SOUS2)
            End If
            If I_SOUS2 < 32 Then
                C_SOUS2 = "000" & decimal_binaire.convDecBin(I_SOUS2)
            End If
            If I_SOUS2 < 16 Then
                C_SOUS2 = "0000" & decimal_binaire.convDecBin(I_SOUS2)
            End If
            If I_SOUS2 < 8 Then
                C_SOUS2 = "00000" & decimal_binaire.convDecBin(I_SOUS2)
            End If
            If I_SOUS2 < 4 Then
                C_SOUS2 = "000000" & decimal_binaire.convDecBin(I_SOUS2)
            End If
            If I_SOUS2 < 2 Then
                C_SOUS2 = "0000000" & decimal_binaire.convDecBin(I_SOUS2)
            End If
            If I_SOUS2 < 1 Then
                C_SOUS2 = "00000000" & decimal_binaire.convDecBin(I_SOUS2)
            End If
            If I_SOUS3 > 127 Then
                C_SOUS3 = decimal_binaire.convDecBin(I_SOUS3)
            End If
            If I_SOUS3 < 128 Then
                C_SOUS3 = "0" & decimal_binaire.convDecBin(I_SOUS3)
            End If
            If I_SOUS3 < 64 Then
                C_SOUS3 = "00" & decimal_binaire.convDecBin(I_SOUS3)
            End If
            If I_SOUS3 < 32 Then
                C_SOUS3 = "000" & decimal_binaire.convDecBin(I_SOUS3)
            End If
            If I_SOUS3 < 16 Then
                C_SOUS3 = "0000" & decimal_binaire.convDecBin(I_SOUS3)
            End If
            If I_SOUS3 < 8 Then
                C_SOUS3 = "00000" & decimal_binaire.convDecBin(I_SOUS3)
            End If
            If I_SOUS3 < 4 Then
                C_SOUS3 = "000000" & decimal_binaire.convDecBin(I_SOUS3)
            End If
            If I_SOUS3 < 2 Then
                C_SOUS3 = "0000000" & decimal_binaire.convDecBin(I_SOUS3)
            End If
            If I_SOUS3 < 1 Then
                C_SOUS3 = "00000000" & decimal_binaire.convDecBin(I_SOUS3)
            End If
            If I_SOUS4 > 127 Then
                C_SOUS4 = decimal_binaire.convDecBin(I_SOUS4)
            End If
            If I_SOUS4 < 128 Then
                C_SOUS4 = "0" & decimal_binaire.convDecBin(I_SOUS4)
            End If
            If I_SOUS4 < 64 Then
                C_SOUS4 = "00" & decimal_binaire.convDecBin(I_SOUS4)
            End If
            If I_SOUS4 < 32 Then
                C_SOUS4 = "000" & decimal_binaire.convDecBin(I_SOUS4)
            End If
            If I_SOUS4 < 16 Then
                C_SOUS4 = "0000" & decimal_binaire.convDecBin(I_SOUS4)
            End If
            If I_SOUS4 < 8 Then
                C_SOUS4 = "00000" & decimal_binaire.convDecBin(I_SOUS4)
            End If
            If I_SOUS4 < 4 Then
                C_SOUS4 = "000000" & decimal_binaire.convDecBin(I_SOUS4)
            End If
            If I_SOUS4 < 2 Then
                C_SOUS4 = "0000000" & decimal_binaire.convDecBin(I_SOUS4)
            End If
            If I_SOUS4 < 1 Then
                C_SOUS4 = "00000000" & decimal_binaire.convDecBin(I_SOUS4)
            End If
            ' Reverses the move in IeeeToMicrochip. Byte 2 becomes the last bit of byte 3 followed
            ' by the low seven bits of byte 2, and byte 3 becomes the first bit of byte 2 followed
            ' by the first seven bits of byte 3.
            s = C_SOUS1 & C_SOUS2 & C_SOUS3 & C_SOUS4
            For rang = 0 To 15
                str = str & s(rang)
            Next
            str = str & s(31)
            For rang = 17 To 23
                str = str & s(rang)
            Next
            str = str & s(16)

            For rang = 24 To 30
                str = str & s(rang)
            Next

            C_SOUS1 = ""
            C_SOUS2 = ""
            C_SOUS3 = ""
            C_SOUS4 = ""
            For rang = 0 To 7
                C_SOUS1 = C_SOUS1 & str(rang)
                C_SOUS2 = C_SOUS2 & str(8 + rang)
                C_SOUS3 = C_SOUS3 & str(16 + rang)
                C_SOUS4 = C_SOUS4 & str(24 + rang)
            Next

            ' For "000000000127", byte 3 is 01111111. The new byte 2 is a 1 plus seven zeros
            ' (128), and byte 3 is a 0 plus 0111111 (63), giving 00 00 80 3F.
            I_SOUS1 = decimal_binaire.convBinDec(C_SOUS1)
            I_SOUS2 = decimal_binaire.convBinDec(C_SOUS2)
            I_SOUS3 = decimal_binaire.convBinDec(C_SOUS3)
            I_SOUS4 = decimal_binaire.convBinDec(C_SOUS4)

            Tab_rex(0) = CByte(I_SOUS1)
            Tab_rex(1) = CByte(I_SOUS2)
            Tab_rex(2) = CByte(I_SOUS3)
            Tab_rex(3) = CByte(I_SOUS4)

            ' BitConverter reads the four bytes in machine order, the same order GetBytes produced
            ' in IeeeToMicrochip, so on a little-endian machine the example returns 1.0.
            Return BitConverter.ToSingle(Tab_rex, 0)
        End Function
    End Class
End Class
