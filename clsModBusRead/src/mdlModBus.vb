''' <summary>
''' Holds the shared state LC that every ModBus1 reads and writes, and BuscaEco, a linear search for
''' a byte sequence inside a received buffer.
''' </summary>
Module mdlModBus



    Public Function BuscaEco(ByVal R() As Byte, _
                                  ByVal Eco() As Byte, _
                                  ByVal Start As Integer) As Integer

        Dim Matched As Boolean
        Dim I As Integer
        Dim iR As Integer

        If R.Length - Eco.Length < 0 Then Return -1

        ' Tries each start from Start to the last position where Eco still fits; if Start is past
        ' that, no pass runs and the result is -1.
        For iR = Start To R.Length - Eco.Length

            Matched = True
            For I = 0 To Eco.Length - 1
                If R(iR + I) <> Eco(I) Then
                    Matched = False
                    Exit For
                End If
            Next I

            If Matched Then Exit For

        Next iR

        ' After Exit For, iR still holds the matching offset.
        If Matched Then Return iR Else Return -1

    End Function

    Friend Structure Modelo_Estados
        Dim UltimoTxParc As Byte()          'Primeros 3 bytes de lo ult expedido
        Dim UltimoTxLen As Integer          'Longitud ultimo mensaje transmitido
        Dim UltimoTxCRC As UInt16           'CRC del total ultimo mensaje transmitido
        Dim Recibido() As Int16             'Codigos ASCII recibidos
    End Structure

    Friend LC As Modelo_Estados                'Estados locales

End Module
