' Looks up single rows by key in the OpeIns, OpeAlm, OpeIva and OpeCli tables and copies chosen
' columns into form-level fields and labels. Every lookup follows one pattern: build a SELECT *
' query, bind the key through AgregaClave, read at most one row with a data reader, and fall back
' to a default when a column can't be read. Leer_TablaIva, Leer_Almacen, Leer_Iva, Leer_PorIva and
' leer_CliPub open and dispose their own connection, while the other lookups expect theirs to be
' open already. Leer_Costo_PorIva hands its table key to Leer_PorIva through the shared strTabIva
' field. Errors are shown in a message box rather than raised to the caller.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Management
Imports iTextSharp.text
Imports iTextSharp
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads column 13 of the OpeIns row keyed by strClaveIns into strVec. It runs on cnnBDOpe
    ''' without opening it, so the caller must open that connection first. strVec keeps its default
    ''' of 100 "0" characters when no row matches, but becomes "" when the row exists and the column
    ''' can't be read as a string, for example when it is NULL.
    ''' </summary>
    Private Sub Leer_Insumo()
        Try
            strVec = StrDup(100, "0")
            bolExisteIns = False
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Clave"
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            AgregaClave(cmdIns, strClaveIns)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            AgregaClave(dapIns.SelectCommand, strClaveIns)
            ' Column numbers count the SELECT * columns in table order, so any change to the
            ' OpeIns column order shifts every GetString index used in this file.
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows = True Then
                If darIns.Read Then
                    Try
                        strVec = darIns.GetString(13).Trim
                    Catch ex As Exception
                        strVec = ""
                    End Try
                    bolExisteIns = True
                End If
            End If
        Catch ex As Exception
            ' The message is only shown and the method returns normally, with bolExisteIns still
            ' False.
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Does the same lookup as Leer_Insumo but stores column 14 in strTablaIva, which starts at
    ''' "0". It also clears bolExisteIns, the same flag the other OpeIns lookups set.
    ''' </summary>
    Private Sub Leer_TablaIva()
        Try
            strTablaIva = "0"
            bolExisteIns = False
            ' The connection string is assigned before each Open because the Finally block closes
            ' and disposes this same connection field at the end of every call.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Clave"
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            AgregaClave(cmdIns, strClaveIns)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            AgregaClave(dapIns.SelectCommand, strClaveIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows = True Then
                If darIns.Read Then
                    Try
                        strTablaIva = darIns.GetString(14).Trim
                    Catch ex As Exception
                        strTablaIva = ""
                    End Try
                    bolExisteIns = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the OpeIns row through cnnBDInsExp, which must already be open. It fills strDes,
    ''' strUni, strTiv, strCveSat, strUniSat and strCtaPred from columns 1, 2, 14, 48, 49 and 52.
    ''' When no row matches, none of these fields is reset, so they keep the values from the
    ''' previous lookup.
    ''' </summary>
    Private Sub Leer_InsumoExp()
        Try
            bolExisteIns = False
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Clave"
            cmdIns = New SqlCommand(strIns, cnnBDInsExp)
            AgregaClave(cmdIns, strClaveIns)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDInsExp)
            AgregaClave(dapIns.SelectCommand, strClaveIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows = True Then
                If darIns.Read Then
                    ' Each column has its own Try, so a NULL in one column becomes "" without
                    ' blocking the others. bolExisteIns is set once the row is read, even if every
                    ' column was NULL.
                    Try
                        strDes = darIns.GetString(1).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    Try
                        strUni = darIns.GetString(2).Trim
                    Catch ex As Exception
                        strUni = ""
                    End Try
                    Try
                        strTiv = darIns.GetString(14).Trim
                    Catch ex As Exception
                        strTiv = ""
                    End Try

                    Try
                        strCveSat = darIns.GetString(48).Trim
                    Catch ex As Exception
                        strCveSat = ""
                    End Try

                    Try
                        strUniSat = darIns.GetString(49).Trim
                    Catch ex As Exception
                        strUniSat = ""
                    End Try

                    Try
                        strCtaPred = darIns.GetString(52).Trim
                    Catch ex As Exception
                        strCtaPred = ""
                    End Try
                    bolExisteIns = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads column 39 into strVecSel on the already-open cnnBDOpe. Unlike Leer_Insumo, an
    ''' unreadable column falls back to 100 "0" characters, and a missing row leaves strVecSel
    ''' unchanged.
    ''' </summary>
    Private Sub Leer_InsSel()
        Try
            bolExisteIns = False
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Clave"
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            AgregaClave(cmdIns, strClaveIns)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            AgregaClave(dapIns.SelectCommand, strClaveIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows = True Then
                If darIns.Read Then
                    Try
                        strVecSel = darIns.GetString(39).Trim
                    Catch ex As Exception
                        strVecSel = StrDup(100, "0")
                    End Try
                    bolExisteIns = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Converts txtTca into decTca and never lets the result drop below 1. For example, "17.25"
    ''' stays 17.25, while "0.5" and non-numeric text both become 1. CDec follows the current
    ''' culture's decimal separator.
    ''' </summary>
    Private Sub Tipo_de_Cambio()
        Try
            decTca = CDec(txtTca.Text)
        Catch ex As Exception
            decTca = 1
        End Try
        If decTca < 1 Then
            decTca = 1
        End If
    End Sub
    ''' <summary>
    ''' Reads the cost from column 4 and the IVA table key from column 14 on the already-open
    ''' cnnBDOpeIns. It then calls Leer_PorIva, which runs on its own connection while this reader
    ''' is still open. If no row matches, decCto and decPorIva keep their earlier values.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()
        Try
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Clave"
            cmdIns = New SqlCommand(strIns, cnnBDOpeIns)
            AgregaClave(cmdIns, strClaveIns)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpeIns)
            AgregaClave(dapIns.SelectCommand, strClaveIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows = True Then
                If darIns.Read Then
                    Try
                        decCto = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decCto = 0
                    End Try

                    ' Leer_PorIva handles its own errors, so this Catch runs only when column 14
                    ' can't be read. In that case the percentage is zeroed and Leer_PorIva is
                    ' never called.
                    Try
                        strTabIva = darIns.GetString(14)
                        Leer_PorIva()
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the warehouse keyed by txtAlm.Text. It shows column 1 in lblAlm and stores columns
    ''' 2 and 3 in strCtaAlm and strNomAlm.
    ''' </summary>
    Private Sub Leer_Almacen()
        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Clave"
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            AgregaClave(cmdAlm, txtAlm.Text)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            AgregaClave(dapAlm.SelectCommand, txtAlm.Text)
            darAlm = cmdAlm.ExecuteReader
            If darAlm.HasRows = True Then
                If darAlm.Read Then
                    ' The empty Catch blocks leave the label or field with whatever value it
                    ' already held when a column is NULL.
                    Try
                        lblAlm.Text = darAlm.GetString(1).Trim
                    Catch ex As Exception

                    End Try
                    Try
                        strCtaAlm = darAlm.GetString(2).Trim
                    Catch ex As Exception

                    End Try
                    Try
                        strNomAlm = darAlm.GetString(3).Trim
                    Catch ex As Exception

                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the OpeIva row keyed by txtTabIva.Text and copies column 1 into both decPiv and
    ''' decPivPg. bolExisteIva becomes True only after that decimal has been read.
    ''' </summary>
    Private Sub Leer_Iva()
        Try
            bolExisteIva = False
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdIva = New SqlCommand(strIva, cnnBDOpePorIva)
            AgregaClave(cmdIva, txtTabIva.Text)
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDOpePorIva)
            AgregaClave(dapIva.SelectCommand, txtTabIva.Text)
            darIva = cmdIva.ExecuteReader
            If darIva.HasRows = True Then
                If darIva.Read Then
                    Try
                        decPiv = darIva.GetDecimal(1)
                        decPivPg = decPiv
                        ' For a rate of 16, the label shows "16.0000". For 0.08, it shows
                        ' "0.0800".
                        lblIva.Text = Format(decPiv, "###0.0000")
                        bolExisteIva = True
                    Catch ex As Exception
                        decPiv = 0
                        decPivPg = 0
                        lblIva.Text = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            darIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads column 1 of the OpeIva row keyed by strTabIva into decPorIva. It shares cnnBDOpePorIva
    ''' with Leer_Iva, so the two must not run at the same time. A missing row leaves decPorIva
    ''' unchanged.
    ''' </summary>
    Private Sub Leer_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdPorIva = New SqlCommand(strPorIva, cnnBDOpePorIva)
            AgregaClave(cmdPorIva, strTabIva)
            dapPorIva.SelectCommand = New SqlCommand(strPorIva, cnnBDOpePorIva)
            AgregaClave(dapPorIva.SelectCommand, strTabIva)
            darPorIva = cmdPorIva.ExecuteReader
            If darPorIva.HasRows = True Then
                If darPorIva.Read Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            darPorIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the OpeCli row keyed by modCliPub and stores column 2, cleaned up, in strNomPub. The
    ''' name starts as "" and stays "" when no row matches.
    ''' </summary>
    Private Sub leer_CliPub()
        Try
            strNomPub = ""
            bolExisteCli = False
            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCli.Open()
            strProveedores = "SELECT * FROM OpeCli WHERE OpeCli_Cve = @Clave"
            cmdProveedores = New SqlCommand(strProveedores, cnnBDOpeCli)
            AgregaClave(cmdProveedores, modCliPub)
            dapProveedores.SelectCommand = New SqlCommand(strProveedores, cnnBDOpeCli)
            AgregaClave(dapProveedores.SelectCommand, modCliPub)
            darProveedores = cmdProveedores.ExecuteReader
            If darProveedores.HasRows = True Then
                If darProveedores.Read Then
                    Try
                        strNomPub = darProveedores.GetString(2).Trim
                        ' Each listed character becomes a space, including all nine that Windows
                        ' forbids in file names. Trim runs before these replacements, so a name
                        ' ending in "." ends with a space.
                        strNomPub = Replace(strNomPub, ".", " ")
                        strNomPub = Replace(strNomPub, "-", " ")
                        strNomPub = Replace(strNomPub, ",", " ")
                        strNomPub = Replace(strNomPub, "'", " ")
                        strNomPub = Replace(strNomPub, "\", " ")
                        strNomPub = Replace(strNomPub, "/", " ")
                        strNomPub = Replace(strNomPub, ":", " ")
                        strNomPub = Replace(strNomPub, "*", " ")
                        strNomPub = Replace(strNomPub, "?", " ")
                        strNomPub = Replace(strNomPub, "<", " ")
                        strNomPub = Replace(strNomPub, ">", " ")
                        strNomPub = Replace(strNomPub, "|", " ")
                        strNomPub = Replace(strNomPub, """", " ")
                        ' Replace makes one left-to-right pass. For example, "A.B., S.A." first
                        ' becomes "A B   S A " with three spaces in a row, and this pass only
                        ' shrinks that run to two.
                        strNomPub = Replace(strNomPub, "  ", " ")
                    Catch ex As Exception
                        strNomPub = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            darProveedores.Close()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
        End Try
    End Sub

    Private Shared Sub AgregaClave(ByVal cmd As SqlCommand, ByVal valor As String)
        cmd.Parameters.AddWithValue("@Clave", If(valor, String.Empty))
    End Sub
End Class
