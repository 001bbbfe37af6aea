''' <summary>
''' Computes the table-driven Modbus RTU CRC over a slice of a byte array and can append it to a
''' frame. CRC16 starts both halves at 0xFF and, for each byte, indexes the two 256-entry tables
''' with the running high half XOR the data byte. agregaCRC calls it over a whole frame and grows
''' the frame by two bytes to hold the result.
''' </summary>
Public Class clsCRC16

    'Table of CRC values for highorder byte
    Private auchCRCHi() As Byte = { _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40, _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40, _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40, _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40, _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40, _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40, _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40, _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40, _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40, _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40, _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H0, &HC1, &H81, &H40, &H1, &HC0, &H80, &H41, _
        &H1, &HC0, &H80, &H41, &H0, &HC1, &H81, &H40 _
    }

    'Table of CRC values for loworder byte
    Private auchCRCLo() As Byte = { _
        &H0, &HC0, &HC1, &H1, &HC3, &H3, &H2, &HC2, &HC6, &H6, &H7, _
        &HC7, &H5, &HC5, &HC4, &H4, &HCC, &HC, &HD, &HCD, &HF, &HCF, _
        &HCE, &HE, &HA, &HCA, &HCB, &HB, &HC9, &H9, &H8, &HC8, &HD8, _
        &H18, &H19, &HD9, &H1B, &HDB, &HDA, &H1A, &H1E, &HDE, &HDF, _
        &H1F, &HDD, &H1D, &H1C, &HDC, &H14, &HD4, &HD5, &H15, &HD7, _
        &H17, &H16, &HD6, &HD2, &H12, &H13, &HD3, &H11, &HD1, &HD0, _
        &H10, &HF0, &H30, &H31, &HF1, &H33, &HF3, &HF2, &H32, &H36, _
        &HF6, &HF7, &H37, &HF5, &H35, &H34, &HF4, &H3C, &HFC, &HFD, _
        &H3D, &HFF, &H3F, &H3E, &HFE, &HFA, &H3A, &H3B, &HFB, &H39, _
        &HF9, &HF8, &H38, &H28, &HE8, &HE9, &H29, &HEB, &H2B, &H2A, _
        &HEA, &HEE, &H2E, &H2F, &HEF, &H2D, &HED, &HEC, &H2C, &HE4, _
        &H24, &H25, &HE5, &H27, &HE7, &HE6, &H26, &H22, &HE2, &HE3, _
        &H23, &HE1, &H21, &H20, &HE0, &HA0, &H60, &H61, &HA1, &H63, _
        &HA3, &HA2, &H62, &H66, &HA6, &HA7, &H67, &HA5, &H65, &H64, _
        &HA4, &H6C, &HAC, &HAD, &H6D, &HAF, &H6F, &H6E, &HAE, &HAA, _
        &H6A, &H6B, &HAB, &H69, &HA9, &HA8, &H68, &H78, &HB8, &HB9, _
        &H79, &HBB, &H7B, &H7A, &HBA, &HBE, &H7E, &H7F, &HBF, &H7D, _
        &HBD, &HBC, &H7C, &HB4, &H74, &H75, &HB5, &H77, &HB7, &HB6, _
        &H76, &H72, &HB2, &HB3, &H73, &HB1, &H71, &H70, &HB0, &H50, _
        &H90, &H91, &H51, &H93, &H53, &H52, &H92, &H96, &H56, &H57, _
        &H97, &H55, &H95, &H94, &H54, &H9C, &H5C, &H5D, &H9D, &H5F, _
        &H9F, &H9E, &H5E, &H5A, &H9A, &H9B, &H5B, &H99, &H59, &H58, _
        &H98, &H88, &H48, &H49, &H89, &H4B, &H8B, &H8A, &H4A, &H4E, _
        &H8E, &H8F, &H4F, &H8D, &H4D, &H4C, &H8C, &H44, &H84, &H85, _
        &H45, &H87, &H47, &H46, &H86, &H82, &H42, &H43, &H83, &H41, _
        &H81, &H80, &H40 _
    }

    ' El mensaje ya incluye la palabra de CRC al final
    Public Function CRC16(ByVal ByteVector() As Byte, Optional ByVal nBytes As UInt16 = 0, Optional ByVal FirstByte As UInt16 = 0) As UInt16

        ' Both halves start at 0xFF, so an empty range returns 0xFFFF.
        Dim uchCRCHi As Byte = &HFF
        Dim uchCRCLo As Byte = &HFF
        Dim uIndex As Int32
        Dim LoopIndex As Int32

        LoopIndex = FirstByte
        If nBytes = 0 Then
            ' With nBytes 0 the range stops before the two CRC bytes at the end. For example, an
            ' 8-byte array with FirstByte 0 covers 6 bytes.
            nBytes = UBound(ByteVector) - 1 - FirstByte
        Else
            ' A nonzero nBytes is an end index, not a count; subtracting turns it into a count, so
            ' nBytes 6 with FirstByte 2 covers indices 2 to 5.
            nBytes -= FirstByte
        End If

        Do While nBytes > 0

            nBytes -= 1
            ' The running high half XOR the data byte picks the table entry; the old low half XOR
            ' the high table becomes the new high half, and the low table gives the new low half.
            uIndex = uchCRCHi Xor ByteVector(LoopIndex)
            LoopIndex += 1
            uchCRCHi = uchCRCLo Xor auchCRCHi(uIndex)
            uchCRCLo = auchCRCLo(uIndex)

        Loop


        ' The high half goes in the upper 8 bits, and PackRd and agregaCRC send that byte first.
        Return (Convert.ToUInt16(uchCRCHi) << 8) Or uchCRCLo

    End Function

    ''' <summary>
    ''' Appends the CRC16 of the whole frame, high half first, as PackRd places it.
    ''' </summary>
    Public Sub agregaCRC(ByRef trama() As Byte)
        ' Passing trama.Length as the end index covers every existing byte, so no old CRC is
        ' expected at the end.
        Dim CRC As UInt16 = CRC16(trama, trama.Length)
        ' The new upper bound is old length + 1, adding exactly two slots: a 6-byte frame becomes
        ' 8 bytes with the CRC at indices 6 and 7. ByRef lets the caller see the resized array.
        ReDim Preserve trama(trama.Length + 1)
        trama(trama.Length - 2) = CType(CRC >> 8, Byte)
        trama(trama.Length - 1) = CType(CRC And &HFF, Byte)
    End Sub

End Class
