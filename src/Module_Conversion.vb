''' <summary>
''' Rewrites a string so that its leading zeros are dropped and every zero left after them becomes
''' the letter O. Each function trims the input and left-pads it with zeros to a fixed width (20 or
''' 25). It counts those leading zeros, keeps the rest, and rebuilds that rest one character at a
''' time. The two date functions first pick characters from a yyyy-MM-dd style string to form
''' MMddyy, then apply the same step. On any error a message box is shown and the function returns
''' Nothing.
''' </summary>
Module Module_Conversion

    ''' <summary>
    ''' This is the width-20 version. If the trimmed input is longer than 20, StrDup gets a negative
    ''' count and throws, so the message box shows and Nothing is returned.
    ''' </summary>
    Public Function strFacSerTra(ByVal strFacIni As String) As String
        Dim strCamRol As String
        Dim strCamRo2 As String
        Dim i As Integer
        Dim j As Integer

        Try
            strCamRol = StrDup(20 - Len(Trim(strFacIni)), "0") & Trim(strFacIni)

            ' j ends as the number of leading zeros, and strCamRo2 holds everything from the first
            ' non-zero character on. Example: "105" is padded to 17 zeros plus "105", so j = 17
            ' and strCamRo2 = "105".
            j = 0
            For i = 1 To 20
                If Mid(strCamRol, i, 1) <> "0" Then
                    strCamRo2 = Mid(strCamRol, i)
                    Exit For
                Else
                    j = j + 1
                End If
            Next

            ' i - j walks strCamRo2 from its first character to its last, because its length is
            ' exactly 20 - j. For "105" the loop runs i = 18..20 and returns "1O5". Blank or
            ' all-zero input leaves j = 20, so the loop never runs and the result is "".
            strCamRol = ""
            For i = j + 1 To 20
                If Mid(strCamRo2, i - j, 1) = "0" Then
                    strCamRol = strCamRol & "O"
                Else
                    strCamRol = strCamRol & Mid(strCamRo2, i - j, 1)
                End If
            Next

            Return strCamRol

        Catch Excp As Exception
            MessageBox.Show(Excp.Message.ToString)
        End Try

    End Function
    ''' <summary>
    ''' Does the same as strFacSerTra with a 25-character width, so trimmed inputs of up to 25
    ''' characters are accepted.
    ''' </summary>
    Public Function strFacSerTra2008(ByVal strFacIni As String) As String
        Dim strCamRol As String
        Dim strCamRo2 As String
        Dim i As Integer
        Dim j As Integer

        Try
            strCamRol = StrDup(25 - Len(Trim(strFacIni)), "0") & Trim(strFacIni)

            j = 0
            For i = 1 To 25
                If Mid(strCamRol, i, 1) <> "0" Then
                    strCamRo2 = Mid(strCamRol, i)
                    Exit For
                Else
                    j = j + 1
                End If
            Next

            strCamRol = ""
            For i = j + 1 To 25
                If Mid(strCamRo2, i - j, 1) = "0" Then
                    strCamRol = strCamRol & "O"
                Else
                    strCamRol = strCamRol & Mid(strCamRo2, i - j, 1)
                End If
            Next

            Return strCamRol

        Catch Excp As Exception
            MessageBox.Show(Excp.Message.ToString)
        End Try

    End Function


    ''' <summary>
    ''' Unlike the functions above, blank input returns 25 letter O's instead of an empty string.
    ''' </summary>
    Public Function strDatSerTra2008(ByVal strDatIni As String) As String
        Dim strCamRol As String
        Dim strCamRo2 As String
        Dim i As Integer
        Dim j As Integer
        Dim strDatTra As String

        Try
            If Len(Trim(strDatIni)) > 0 Then

                ' Takes characters 6-7, 9-10 and 3-4. For a yyyy-MM-dd layout that gives MMddyy,
                ' and digits "030715" come out of the loops below as "3O715".
                strDatTra = Mid(strDatIni, 6, 2) & Mid(strDatIni, 9, 2) & Left(Mid(strDatIni, 3, 2), 2)


                strCamRol = StrDup(25 - Len(Trim(strDatTra)), "0") & Trim(strDatTra)

                j = 0
                For i = 1 To 25
                    If Mid(strCamRol, i, 1) <> "0" Then
                        strCamRo2 = Mid(strCamRol, i)
                        Exit For
                    Else
                        j = j + 1
                    End If
                Next

                strCamRol = ""
                For i = j + 1 To 25
                    If Mid(strCamRo2, i - j, 1) = "0" Then
                        strCamRol = strCamRol & "O"
                    Else
                        strCamRol = strCamRol & Mid(strCamRo2, i - j, 1)
                    End If
                Next

                Return strCamRol
            Else

                Return "OOOOOOOOOOOOOOOOOOOOOOOOO"
            End If

        Catch Excp As Exception
            MessageBox.Show(Excp.Message.ToString)
        End Try

    End Function

    ''' <summary>
    ''' The body matches strDatSerTra2008 step for step, so both return the same result for the same
    ''' input.
    ''' </summary>
    Public Function strDatRmaTra2008(ByVal strDatIni As String) As String
        Dim strCamRol As String
        Dim strCamRo2 As String
        Dim i As Integer
        Dim j As Integer
        Dim strDatTra As String

        Try
            If Len(Trim(strDatIni)) > 0 Then

                strDatTra = Mid(strDatIni, 6, 2) & Mid(strDatIni, 9, 2) & Left(Mid(strDatIni, 3, 2), 2)


                strCamRol = StrDup(25 - Len(Trim(strDatTra)), "0") & Trim(strDatTra)

                j = 0
                For i = 1 To 25
                    If Mid(strCamRol, i, 1) <> "0" Then
                        strCamRo2 = Mid(strCamRol, i)
                        Exit For
                    Else
                        j = j + 1
                    End If
                Next

                strCamRol = ""
                For i = j + 1 To 25
                    If Mid(strCamRo2, i - j, 1) = "0" Then
                        strCamRol = strCamRol & "O"
                    Else
                        strCamRol = strCamRol & Mid(strCamRo2, i - j, 1)
                    End If
                Next

                Return strCamRol
            Else

                Return "OOOOOOOOOOOOOOOOOOOOOOOOO"
            End If

        Catch Excp As Exception
            MessageBox.Show(Excp.Message.ToString)
        End Try

    End Function
End Module
