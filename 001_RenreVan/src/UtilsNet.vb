Imports System.Drawing
Module UtilsNET
    Private Const FACTOR = "{00000000-0000-0000-0000-000000000000}"

    Public Function ToHex(ByRef arValue() As Byte) As String
        Dim ar(UBound(arValue) + 1) As String
        If UBound(ar) > 0 Then
            ar(0) = "0x"
        End If
        Dim X As Integer
        For X = LBound(arValue) To UBound(arValue)
            ar(X + 1) = Right("0" & Hex(arValue(X)), 2)
        Next
        ToHex = Join(ar, "")
    End Function

    Function Quote(ByVal vValue As Object, ByRef Qualifier As String, ByRef QualifyAll As Boolean) As String
        Dim sValue As String
        sValue = IsNll(vValue, "")
        If QualifyAll Then
            Return Qualifier & Replace(Trim(sValue), Qualifier, Qualifier & Qualifier) & Qualifier
        ElseIf InStr(1, sValue, Qualifier, CompareMethod.Text) > 0 Then
            Return Qualifier & Replace(Trim(sValue), Qualifier, Qualifier & Qualifier) & Qualifier
        Else
            Return Trim(sValue)
        End If
    End Function

    Function IsNll(ByVal sVal As Object, ByVal sReplace As String) As String
        If IsDBNull(sVal) Or (sVal Is Nothing) Then
            Return sReplace
        Else
            Return sVal.ToString
        End If
    End Function


    Public Sub AppendText(ByRef Body As String, ByRef Text As String, Optional ByRef GridType As String = "Text", Optional ByRef Token As String = "")
        If Text = "" Then Exit Sub
        If Body = "" Then
            Body = Text
            Exit Sub
        End If
        If Token <> "" And InStr(1, Body, Token, CompareMethod.Text) > 0 Then
            Body = Replace(Body, Token, Text, , , CompareMethod.Text)
            Exit Sub
        End If
        Select Case GridType
            Case "HTML"
                Body = Body & "<p>" & Text & "</p>"
            Case "CSV", "Text"
                Body = Body & vbNewLine & vbNewLine & Text
            Case "Word"
                Body = Body & vbNewLine & "\par" & vbNewLine & "\par" & vbNewLine & "\par" & Text
        End Select
    End Sub

    Public Function CreateAndSaveImage(ByVal content As Byte(), ByVal WorkingFolder As String) As String
        Dim FileName As String = WorkingFolder & "\" & Guid.NewGuid.ToString
        Dim imageConvert As New System.Drawing.ImageConverter
        Dim bit As Drawing.Bitmap = imageConvert.ConvertFrom(content)
        bit.Save(FileName)
        bit.Dispose()
        CreateAndSaveImage = FileName
    End Function

    Public Function CreateImage(ByVal content As Byte()) As System.Drawing.Bitmap
        Dim imageConvert As New System.Drawing.ImageConverter
        CreateImage = imageConvert.ConvertFrom(content)
    End Function

    Function MeasureWidth(ByVal Text As String, ByVal Family As FontFamily, ByVal Style As Integer, ByVal Size As Single, ByVal Origin As PointF, ByVal Format As StringFormat) As Single
        Dim xMin As Single = Single.MaxValue
        Dim xMax As Single = Single.MinValue
        Dim yMin As Single = Single.MaxValue
        Dim yMax As Single = Single.MinValue

        Using graphPath As New Drawing2D.GraphicsPath
            graphPath.AddString(Text, Family, Style, Size, Origin, Format)

            Dim point As PointF
            For Each point In graphPath.PathPoints
                If xMin > point.X Then
                    xMin = point.X
                End If
                If yMin > point.Y Then
                    yMin = point.Y
                End If
                If xMax < point.X Then
                    xMax = point.X
                End If
                If yMax < point.Y Then
                    yMax = point.Y
                End If
            Next
        End Using
        MeasureWidth = xMax - xMin + 2.2
    End Function

#Region "Encrypt/Decrypt"
    Private Function EncryptDecrypt(ByRef psText As String) As Boolean
        Dim j As Integer
        Dim lnChar As Short
        Dim lnKey As Short
        For j = 1 To Len(psText)
            ' Get the number from from the character's ASC value.
            lnChar = Asc(Mid(psText, j, 1))

            ' Get the next byte of the encryption key and perform an
            ' exclusive Or with the character code. Xor will
            ' encrypt the character, and if we Xor the string a
            ' second time we get back the original string.
            lnKey = Int(Rnd * 256)

            Mid(psText, j, 1) = Chr(lnChar Xor lnKey)
        Next
        EncryptDecrypt = True
    End Function

    Function DecryptString(ByVal psText As String) As String
        If psText = "" Then
            DecryptString = ""
            Exit Function
        End If

        Dim lsTmp As String

        ' Work with a copy of the passed string.
        lsTmp = psText

        ' Shrink the string to eliminate the headers.  This
        ' string no longer has Any losses of data.
        Shrink(lsTmp)

        ' Initialize the encryption key with the 'secret' passphrase.
        Initialize()

        ' Decrypt the string using a XOR logic.  This routine will
        ' work for both encrypting And decrypting.
        EncryptDecrypt(lsTmp)

        DecryptString = lsTmp
    End Function

    Function EncryptString(ByVal psText As String) As String
        If psText = "" Then
            EncryptString = ""
            Exit Function
        End If

        Dim lsTmp As String

        ' Work with a copy of the passed string.
        lsTmp = psText

        ' Initialize the encryption key with the 'secret' passphrase.
        Initialize()

        ' Encrypt the string using a XOR logic.  This routine will
        ' work for both encrypting And decrypting.
        EncryptDecrypt(lsTmp)

        ' Stretch out the string so we can play nicer in DOS
        Stretch(lsTmp)

        EncryptString = lsTmp
    End Function

    Private Sub Initialize()
        Dim lnKeyLen As Short
        Dim lsKey As String
        Dim lnResult As Short
        Dim i As Short

        ' secret "password" used to generate pattern for randomize function.
        lsKey = FACTOR
        lnKeyLen = Len(lsKey)

        ' Work through the passfrase string and use the ASC value of
        ' each of the Chars to seed the pseudorandom number algorithm.
        ' The resulting pseudo random numbers are used to encrypt the data.
        Randomize(Rnd(-1))
        For i = 1 To lnKeyLen
            lnResult = Asc(Mid$(lsKey, i, 1))
            Randomize(Rnd(-Rnd() * lnResult))
        Next
    End Sub

    Private Sub Stretch(ByRef psText As String)
        Dim lnSrcLen As Integer
        Dim lnChar As Short

        Dim j As Integer
        Dim lnDestLen As Integer
        Dim lsTmp As String

        Dim lnBit As Short
        Dim lnByte As Short

        lnSrcLen = Len(psText)
        ' Create the destination buffer to 4 extra bytes for every
        ' 3 bytes of the original string.  We need three extra bytes
        ' for the header.  The source string will be devided into
        ' 24 bit chunkcs (3 bytes).  Those 24 bits will be devided
        ' in 4 octets, each of them will be represented with a 6 bit
        ' number.   Those numbers will be translated into a printable
        ' character.
        lsTmp = Space(lnSrcLen + (lnSrcLen + 2) \ 3)

        lnDestLen = 0
        For j = 1 To lnSrcLen
            lnChar = Asc(Mid(psText, j, 1))

            ' If in the three bytes chunk, increment output
            ' destination

            lnDestLen = lnDestLen + 1
            ' Take the MOD 64 of the character code adding 59 to
            ' make a printable character
            Mid(lsTmp, lnDestLen, 1) = Chr(((lnChar And 63) + 59))

            ' Accumulater the bits for the trailer
            Select Case (j Mod 3)
                Case 1
                    lnByte = lnByte Or ((lnChar \ 64) * 16)

                Case 2
                    lnByte = lnByte Or ((lnChar \ 64) * 4)

                Case 0
                    lnByte = lnByte Or (lnChar \ 64)
                    lnDestLen = lnDestLen + 1
                    Mid(lsTmp, lnDestLen, 1) = Chr((lnByte + 59))
                    lnByte = 0
            End Select
        Next

        ' Create a trailer with the significant bits.
        If lnSrcLen Mod 3 <> 0 Then
            lnDestLen = lnDestLen + 1
            Mid(lsTmp, lnDestLen, 1) = Chr((lnByte + 59))
        End If

        psText = lsTmp
    End Sub

    Private Sub Shrink(ByRef psText As String)
        Dim lnSrcLen As Integer
        Dim lnByte As Short
        Dim lnBit As Short
        Dim lnChar1 As Short
        Dim lnChar2 As Short

        Dim j As Integer
        Dim lnDestLen As Integer
        Dim lnSrc As Integer
        Dim lnTrailer As Integer
        Dim lsTmp As String

        lnSrcLen = Len(psText)

        ' Get the dest len without the trailer
        lnDestLen = lnSrcLen - 1 - ((lnSrcLen - 1) \ 4)

        lnSrc = 0
        lsTmp = Space(lnDestLen)
        For j = 1 To lnDestLen

            lnSrc = lnSrc + 1
            lnByte = (Asc(Mid(psText, lnSrc, 1)) - 59)

            Select Case (j Mod 3)
                ' Add the high order 2 bits of the source character
                ' to the current byte
                Case 1
                    ' Move the trailer pointer to the 4th char of the chunk
                    lnTrailer = lnTrailer + 4
                    If lnTrailer > lnSrcLen Then lnTrailer = lnSrcLen

                    ' Get the 4th char of the chunk
                    lnChar2 = (Asc(Mid(psText, lnTrailer, 1)) - 59)
                    ' Add the 5 and 6th bit of 4th char, and 5 and 6 of
                    ' the 1st char to the byte
                    lnBit = (((lnChar2 \ 16) And 3) * 64)
                Case 2
                    ' Add the 5 and 6th bit of 4th char, and 3 and 4 of
                    ' the 2nd char to the byte

                    lnBit = (((lnChar2 \ 4) And 3) * 64)
                Case 0
                    ' Add the 5 and 6th bit of 4th char, and 1 and 2 of
                    ' the 3rd char to the byte
                    ' Increment the source pointer
                    lnBit = ((lnChar2 And 3) * 64)
                    lnSrc = lnSrc + 1
            End Select

            Mid(lsTmp, j, 1) = Chr(lnBit Or lnByte)
        Next

        psText = lsTmp
    End Sub

#End Region
End Module
