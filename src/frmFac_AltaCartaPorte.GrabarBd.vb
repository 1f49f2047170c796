' Saves the form's catalog entries to SQL Server and loads general permit data back into the form:
' locations go to Cp_Ub, goods to Cp_Me, vehicles to Cp_Tr, trailers to Cp_Tr_Re, transport
' figures to Cp_Ft, and permit fields are read from Cp_Ge. Each save method follows the same
' steps. It rejects a blank key where it checks one, then builds one batch that inserts the row if
' its key is absent and updates it otherwise. It binds every value as a trimmed NVarChar parameter
' taken from a form control, opens its own connection from modstrcnnBDOpe and runs the batch with
' ExecuteScalar. Failures are shown in a message box and reported to the caller as False, and the
' connection is released by the Using blocks in every case.
Imports System.Data.Sql
Imports System.Data.SqlClient
Partial Public Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upserts the location panel as one Cp_Ub row keyed on id_ub, taken from txtIdeUbi_Ub. It
    ''' returns True once the batch has run, whether it inserted or updated. It returns False for a
    ''' blank id or for any exception.
    ''' </summary>
    Public Function Grabar_Ubicacion_Bd() As Boolean

        Dim vg_ok As Boolean = False
        Dim blnNue As Integer

        ' A whitespace-only id counts as blank because it is trimmed first. The method then leaves
        ' before any connection is made, and no message is shown.
        If String.IsNullOrEmpty(txtIdeUbi_Ub.Text.Trim) Then
            Return False
        End If

        Try
            ' The existence test on id_ub picks the branch. The insert branch selects 1 and the
            ' update branch selects 0, so the batch always yields exactly one scalar. The update
            ' leaves id_ub as it is and overwrites every other column, so a box left empty on the
            ' form replaces the stored value with an empty string.
            Dim strSQLUbi As String = "" & _
                    "IF NOT EXISTS ( SELECT id FROM Cp_Ub WHERE id_ub = @id_ub )  " _
                    & " BEGIN " _
                    & "	  INSERT INTO Cp_Ub ( id_ub, rfc_ub, nombre_ub, numregidtrib_ub, resfis_ub, resfisdes_ub, calle_ub, numext_ub, numint_ub, col_ub, " _
                    & "                        coldes_ub, loc_ub, locdes_ub, ref_ub, mun_ub, mundes_ub, edo_ub, edodes_ub, pai_ub, paides_ub, codpos_ub, codposdes_ub ) " _
                    & "	  VALUES ( @id_ub, @rfc_ub, @nombre_ub, @numregidtrib_ub, @resfis_ub, @resfisdes_ub, @calle_ub, @numext_ub, @numint_ub, @col_ub, " _
                    & "             @coldes_ub, @loc_ub, @locdes_ub, @ref_ub, @mun_ub, @mundes_ub, @edo_ub, @edodes_ub, @pai_ub, @paides_ub, @codpos_ub, @codposdes_ub ); " _
                    & "	  SELECT 1; " _
                    & "	END ELSE  " _
                    & " BEGIN " _
                    & "	  UPDATE Cp_Ub SET rfc_ub = @rfc_ub, nombre_ub = @nombre_ub, numregidtrib_ub = @numregidtrib_ub, resfis_ub = @resfis_ub, " _
                    & "     resfisdes_ub = @resfisdes_ub, calle_ub = @calle_ub, numext_ub = @numext_ub, numint_ub = @numint_ub, col_ub = @col_ub, " _
                    & "     coldes_ub = @coldes_ub, loc_ub = @loc_ub, locdes_ub = @locdes_ub, ref_ub = @ref_ub, mun_ub = @mun_ub, mundes_ub = @mundes_ub, " _
                    & "    edo_ub = @edo_ub, edodes_ub = @edodes_ub, pai_ub = @pai_ub, paides_ub = @paides_ub, codpos_ub = @codpos_ub, codposdes_ub = @codposdes_ub " _
                    & "     WHERE id_ub = @id_ub; " _
                    & "	  SELECT 0; " _
                    & "  END"

            ' The Using blocks close the connection and dispose the command even when an exception
            ' is thrown, before control reaches the Catch.
            Using CONNBDOpe As New SqlClient.SqlConnection(modstrcnnBDOpe)
                Using SQLCmd As New SqlClient.SqlCommand
                    With SQLCmd
                        .Connection = CONNBDOpe
                        .CommandType = CommandType.Text
                        .CommandText = strSQLUbi

                        ' Each parameter name must match a placeholder in the batch text exactly,
                        ' or SQL Server reports an undeclared variable. The key bound here is the
                        ' same trimmed text that was checked above.
                        .Parameters.Add("@id_ub", SqlDbType.NVarChar).Value = txtIdeUbi_Ub.Text.Trim()
                        .Parameters.Add("@rfc_ub", SqlDbType.NVarChar).Value = txtRfcDes_Ub.Text.Trim()
                        .Parameters.Add("@nombre_ub", SqlDbType.NVarChar).Value = txtNomdes_Ub.Text.Trim()
                        .Parameters.Add("@numregidtrib_ub", SqlDbType.NVarChar).Value = txtNumRegIdTrib_Ub.Text.Trim()


                        .Parameters.Add("@resfis_ub", SqlDbType.NVarChar).Value = txtCveResFis_Ub.Text.Trim()
                        .Parameters.Add("@resfisdes_ub", SqlDbType.NVarChar).Value = txtDesResFis_Ub.Text.Trim()

                        .Parameters.Add("@calle_ub", SqlDbType.NVarChar).Value = txtCalle_Ub.Text.Trim()
                        .Parameters.Add("@numext_ub", SqlDbType.NVarChar).Value = txtNumExt_Ub.Text.Trim()

                        .Parameters.Add("@numint_ub", SqlDbType.NVarChar).Value = txtNumInt_Ub.Text.Trim()

                        .Parameters.Add("@col_ub", SqlDbType.NVarChar).Value = txtCol_Ub.Text.Trim()
                        .Parameters.Add("@coldes_ub", SqlDbType.NVarChar).Value = txtColDes_Ub.Text.Trim()

                        .Parameters.Add("@loc_ub", SqlDbType.NVarChar).Value = txtLoc_Ub.Text.Trim()
                        .Parameters.Add("@locdes_ub", SqlDbType.NVarChar).Value = txtLocDes_Ub.Text.Trim()

                        .Parameters.Add("@ref_ub", SqlDbType.NVarChar).Value = txtRef_Ub.Text.Trim()

                        .Parameters.Add("@mun_ub", SqlDbType.NVarChar).Value = txtMun_Ub.Text.Trim()
                        .Parameters.Add("@mundes_ub", SqlDbType.NVarChar).Value = txtMunDes_Ub.Text.Trim()

                        .Parameters.Add("@edo_ub", SqlDbType.NVarChar).Value = txtEdo_Ub.Text.Trim()
                        .Parameters.Add("@edodes_ub", SqlDbType.NVarChar).Value = txtEdoDes_Ub.Text.Trim()

                        .Parameters.Add("@pai_ub", SqlDbType.NVarChar).Value = txtPaiCve_Ub.Text.Trim()
                        .Parameters.Add("@paides_ub", SqlDbType.NVarChar).Value = txtPaiDes_Ub.Text.Trim()

                        .Parameters.Add("@codpos_ub", SqlDbType.NVarChar).Value = txtCodPos_Ub.Text.Trim()
                        .Parameters.Add("@codposdes_ub", SqlDbType.NVarChar).Value = txtCodPosDes_Ub.Text.Trim()
                    End With

                    ' The connection is opened only after every parameter is set. ExecuteScalar
                    ' returns the first column of the first row, which is the 1 (inserted) or 0
                    ' (updated) from the batch, and it is stored in an Integer.
                    CONNBDOpe.Open()
                    blnNue = SQLCmd.ExecuteScalar
                    SQLCmd.Parameters.Clear()

                    If blnNue = 0 Then
                    End If
                    ' Success is recorded for both the insert and the update outcome, so callers
                    ' cannot tell them apart from the return value.
                    vg_ok = True
                End Using
            End Using
        Catch ex As Exception
            ' Connection, SQL and conversion errors all end here. The user sees the message text
            ' and the caller gets False.
            MsgBox(ex.Message)
            vg_ok = False
        End Try

        Return vg_ok
    End Function

    ''' <summary>
    ''' Upserts the goods panel as one Cp_Me row. Its key clave_me is built from the type box
    ''' followed by the item box, and the result follows the same True/False rules as the location
    ''' save.
    ''' </summary>
    Public Function Grabar_Insumo_Bd() As Boolean

        Dim vg_ok As Boolean = False
        Dim blnNue As Integer

        ' The concatenation is empty only when both trimmed boxes are empty. A type of "A" with a
        ' blank item passes and is saved under the key "A".
        If String.IsNullOrEmpty(txtTipIns.Text.Trim + txtIns.Text.Trim) Then
            Return False
        End If

        Try
            Dim strSQLUbi As String = "" & _
                    "IF NOT EXISTS ( SELECT id FROM Cp_Me WHERE clave_me = @clave_me )  " _
                    & " BEGIN " _
                    & "	  INSERT INTO Cp_Me ( clave_me, tipoins_me, ins_me, insdes_me, bienestrans_me, bienestransdes_me, descripcion_me, claveunidad_me, claveunidaddes_me, " _
                    & "                         dimensiones_me, matpel_me, materialpeligroso_me, cvematerialpeligroso_me, cvematerialpeligrosodes_me, embalaje_me, " _
                    & "                         embalajedes_me, moneda_me, monedades_me ) " _
                    & "	  VALUES ( @clave_me, @tipoins_me, @ins_me, @insdes_me, @bienestrans_me, @bienestransdes_me, @descripcion_me, @claveunidad_me, @claveunidaddes_me, " _
                    & "              @dimensiones_me, @matpel_me, @materialpeligroso_me, @cvematerialpeligroso_me, @cvematerialpeligrosodes_me, @embalaje_me, @embalajedes_me, " _
                    & "              @moneda_me, @monedades_me );" _
                    & "	  SELECT 1; " _
                    & "	END ELSE  " _
                    & " BEGIN " _
                    & "	  UPDATE Cp_Me SET tipoins_me = @tipoins_me, ins_me = @ins_me, insdes_me = @insdes_me, bienestrans_me = @bienestrans_me, bienestransdes_me = @bienestransdes_me, " _
                    & "                      descripcion_me = @descripcion_me, claveunidad_me = @claveunidad_me, claveunidaddes_me = @claveunidaddes_me, " _
                    & "                      dimensiones_me = @dimensiones_me, matpel_me = @matpel_me, materialpeligroso_me = @materialpeligroso_me, cvematerialpeligroso_me = @cvematerialpeligroso_me, " _
                    & "                      cvematerialpeligrosodes_me = @cvematerialpeligrosodes_me, embalaje_me = @embalaje_me, embalajedes_me = @embalajedes_me, " _
                    & "                      moneda_me =  @moneda_me, monedades_me =  @monedades_me " _
                    & "                  WHERE clave_me = @clave_me; " _
                    & "	  SELECT 0; " _
                    & "  END"

            ' The key is built the same way as the check above. For example "MP" + "0042" gives
            ' "MP0042". "A1" + "23" and "A" + "123" both give "A123", so they address the same
            ' row.
            Dim strid As String = ""
            Dim strMatPel_Me As String = ""
            strid = txtTipIns.Text.Trim + txtIns.Text.Trim
            ' Assigning the CheckState enum to a String stores its numeric value: Unchecked gives
            ' "0", Checked gives "1" and Indeterminate gives "2".
            strMatPel_Me = chkMp.CheckState

            Using CONNBDOpe As New SqlClient.SqlConnection(modstrcnnBDOpe)
                Using SQLCmd As New SqlClient.SqlCommand
                    With SQLCmd
                        .Connection = CONNBDOpe
                        .CommandType = CommandType.Text
                        .CommandText = strSQLUbi

                        .Parameters.Add("@clave_me", SqlDbType.NVarChar).Value = strid
                        .Parameters.Add("@tipoins_me", SqlDbType.NVarChar).Value = txtTipIns.Text.Trim()
                        .Parameters.Add("@ins_me", SqlDbType.NVarChar).Value = txtIns.Text.Trim()
                        ' The item description comes from a label's text, not from a text box, so
                        ' it holds whatever the form last displayed there.
                        .Parameters.Add("@insdes_me", SqlDbType.NVarChar).Value = lblIns.Text.Trim()

                        .Parameters.Add("@bienestrans_me", SqlDbType.NVarChar).Value = txtBieTra_Me.Text.Trim()
                        .Parameters.Add("@bienestransdes_me", SqlDbType.NVarChar).Value = txtBieTraDes_Me.Text.Trim()


                        .Parameters.Add("@descripcion_me", SqlDbType.NVarChar).Value = TxtDesMer_Me.Text.Trim()
                        .Parameters.Add("@claveunidad_me", SqlDbType.NVarChar).Value = txtCveUni_Me.Text.Trim()
                        .Parameters.Add("@claveunidaddes_me", SqlDbType.NVarChar).Value = TxtUniMer_Me.Text.Trim()

                        .Parameters.Add("@dimensiones_me", SqlDbType.NVarChar).Value = txtDimMer_Me.Text.Trim()

                        .Parameters.Add("@matpel_me", SqlDbType.NVarChar).Value = strMatPel_Me
                        ' The combo box's displayed text is stored, not its selected index.
                        .Parameters.Add("@materialpeligroso_me", SqlDbType.NVarChar).Value = cmbMatPel_Me.Text.Trim()
                        .Parameters.Add("@cvematerialpeligroso_me", SqlDbType.NVarChar).Value = txtCveMpe_Me.Text.Trim()
                        .Parameters.Add("@cvematerialpeligrosodes_me", SqlDbType.NVarChar).Value = txtCveMpeDes_Me.Text.Trim()

                        .Parameters.Add("@embalaje_me", SqlDbType.NVarChar).Value = txtEmbMer_me.Text.Trim()
                        .Parameters.Add("@embalajedes_me", SqlDbType.NVarChar).Value = txtEmbMerDes_me.Text.Trim()

                        .Parameters.Add("@moneda_me", SqlDbType.NVarChar).Value = txtMonMer_Me.Text.Trim()
                        .Parameters.Add("@monedades_me", SqlDbType.NVarChar).Value = txtMonMerDes_Me.Text.Trim()
                    End With

                    CONNBDOpe.Open()
                    blnNue = SQLCmd.ExecuteScalar()
                    SQLCmd.Parameters.Clear()

                    If blnNue = 0 Then
                    End If
                    vg_ok = True
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
            vg_ok = False
        End Try

        Return vg_ok
    End Function

    ''' <summary>
    ''' Upserts the vehicle panel as one Cp_Tr row keyed on the plate in txtPlaVeh_Tr. A blank plate
    ''' returns False without touching the database, and the other outcomes match the location save.
    ''' </summary>
    Public Function Grabar_Transporte_Bd() As Boolean

        Dim vg_ok As Boolean = False
        Dim blnNue As Integer

        If String.IsNullOrEmpty(txtPlaVeh_Tr.Text.Trim) Then
            Return False
        End If

        Try
            ' The column polizamedambiente and its parameter have no _tr suffix, unlike the other
            ' columns. The batch text, the parameter name and the table column must keep that
            ' exact spelling.
            Dim strSQLUbi As String = "" & _
                    "IF NOT EXISTS ( SELECT id FROM Cp_Tr WHERE placavm_tr = @placavm_tr )  " _
                    & " BEGIN " _
                    & "	  INSERT INTO Cp_Tr ( placavm_tr, descripcion_tr, configvehicular_tr, configvehiculardes_tr, aniomodelovm_tr, pesobrutovehicular_tr, aseguradorarespciv_tr, " _
                    & "                         polizarespciv_tr, aseguramedambiente_tr, polizamedambiente, aseguracarga_tr, polizacarga_tr, primaseguro_tr ) " _
                    & "	  VALUES ( @placavm_tr, @descripcion_tr, @configvehicular_tr, @configvehiculardes_tr, @aniomodelovm_tr, @pesobrutovehicular_tr, @aseguradorarespciv_tr, " _
                    & "              @polizarespciv_tr, @aseguramedambiente_tr, @polizamedambiente, @aseguracarga_tr, @polizacarga_tr, @primaseguro_tr ); " _
                    & "	  SELECT 1; " _
                    & "	END ELSE  " _
                    & " BEGIN " _
                    & "	  UPDATE Cp_Tr SET descripcion_tr = @descripcion_tr, configvehicular_tr = @configvehicular_tr, configvehiculardes_tr = @configvehiculardes_tr, " _
                    & "	  aniomodelovm_tr = @aniomodelovm_tr, pesobrutovehicular_tr = @pesobrutovehicular_tr, aseguradorarespciv_tr = @aseguradorarespciv_tr, " _
                    & "                      polizarespciv_tr = @polizarespciv_tr, aseguramedambiente_tr = @aseguramedambiente_tr, polizamedambiente = @polizamedambiente, " _
                    & "                      aseguracarga_tr = @aseguracarga_tr, polizacarga_tr = @polizacarga_tr, primaseguro_tr = @primaseguro_tr " _
                    & "                  WHERE placavm_tr = @placavm_tr; " _
                    & "	  SELECT 0; " _
                    & "  END "

            Dim str_PriSeg_Tr As String = ""
            ' Commas are stripped so a formatted amount such as "12,345.60" is stored as
            ' "12345.60". This value is not trimmed, unlike the other fields, and it is still sent
            ' as text.
            str_PriSeg_Tr = txtPriSeg_Tr.Text.Replace(",", "")

            Using CONNBDOpe As New SqlClient.SqlConnection(modstrcnnBDOpe)
                Using SQLCmd As New SqlClient.SqlCommand
                    With SQLCmd
                        .Connection = CONNBDOpe
                        .CommandType = CommandType.Text
                        .CommandText = strSQLUbi


                        .Parameters.Add("@placavm_tr", SqlDbType.NVarChar).Value = txtPlaVeh_Tr.Text.Trim()
                        .Parameters.Add("@descripcion_tr", SqlDbType.NVarChar).Value = txtDescrp_Tr.Text.Trim()
                        .Parameters.Add("@configvehicular_tr", SqlDbType.NVarChar).Value = txtConVeh_Tr.Text.Trim()
                        .Parameters.Add("@configvehiculardes_tr", SqlDbType.NVarChar).Value = txtConVehDes_Tr.Text.Trim()
                        ' The model year is taken from the combo box's displayed text.
                        .Parameters.Add("@aniomodelovm_tr", SqlDbType.NVarChar).Value = cmbAno_Tr.Text.Trim()
                        .Parameters.Add("@pesobrutovehicular_tr", SqlDbType.NVarChar).Value = txtPesoBrutoVeh_Tr.Text.Trim()
                        .Parameters.Add("@aseguradorarespciv_tr", SqlDbType.NVarChar).Value = txtAseRes_Tr.Text.Trim()
                        .Parameters.Add("@polizarespciv_tr", SqlDbType.NVarChar).Value = txtPolRes_Tr.Text.Trim()
                        .Parameters.Add("@aseguramedambiente_tr", SqlDbType.NVarChar).Value = txtAseMed_Tr.Text.Trim()
                        .Parameters.Add("@polizamedambiente", SqlDbType.NVarChar).Value = txtPolMed_Tr.Text.Trim()
                        .Parameters.Add("@aseguracarga_tr", SqlDbType.NVarChar).Value = txtAseCar_Tr.Text.Trim()
                        .Parameters.Add("@polizacarga_tr", SqlDbType.NVarChar).Value = txtPolCar_Tr.Text.Trim()
                        .Parameters.Add("@primaseguro_tr", SqlDbType.NVarChar).Value = str_PriSeg_Tr
                    End With

                    CONNBDOpe.Open()
                    blnNue = SQLCmd.ExecuteScalar()
                    SQLCmd.Parameters.Clear()

                    If blnNue = 0 Then
                    End If
                    vg_ok = True
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
            vg_ok = False
        End Try

        Return vg_ok
    End Function


    ''' <summary>
    ''' Upserts one trailer into Cp_Tr_Re keyed on its plate. The remolque argument chooses which
    ''' set of trailer boxes to read. A value of 1 selects the first set, and any other value, such
    ''' as 2, 0 or -1, selects the second set.
    ''' </summary>
    Public Function Grabar_Remolque_Transporte_Bd(remolque As Integer) As Boolean

        Dim vg_ok As Boolean = False
        Dim blnNue As Integer

        ' There is no blank-plate check in this method. The chosen boxes are saved even when they
        ' are empty, and an empty plate is then used as a key like any other value.
        Try
            Dim str_SubTip_Tr As String = ""
            Dim str_SubTipDes_Tr As String = ""
            Dim str_PlaRem_Tr As String = ""
            Dim str_PlaRemDess_Tr As String = ""
            ' For example, remolque = 2 reads txtSubTip2_Tr, txtSubTipDes2_Tr, txtPlaRem2_Tr and
            ' txtPlaRemDes2_Tr.
            If remolque = 1 Then
                str_SubTip_Tr = txtSubTip_Tr.Text.Trim()
                str_SubTipDes_Tr = txtSubTipDes_Tr.Text.Trim()
                str_PlaRem_Tr = txtPlaRem_Tr.Text.Trim()
                str_PlaRemDess_Tr = txtPlaRemDes_Tr.Text.Trim()
            Else
                str_SubTip_Tr = txtSubTip2_Tr.Text.Trim()
                str_SubTipDes_Tr = txtSubTipDes2_Tr.Text.Trim()
                str_PlaRem_Tr = txtPlaRem2_Tr.Text.Trim()
                str_PlaRemDess_Tr = txtPlaRemDes2_Tr.Text.Trim()
            End If

            ' In the update branch placarem_tr is set to the same value the WHERE clause matched
            ' on, so the key stays unchanged and only the description and subtype columns change.
            Dim strSQLUbi As String = "" & _
                    "IF NOT EXISTS ( SELECT id FROM Cp_Tr_Re WHERE placarem_tr = @placarem_tr )  " _
                    & " BEGIN " _
                    & "	  INSERT INTO Cp_Tr_Re ( placarem_tr, descripcionrem_tr, subtiporem_tr, subtiporemdes_tr ) " _
                    & "	  VALUES ( @placarem_tr, @descripcionrem_tr, @subtiporem_tr, @subtiporemdes_tr ); " _
                    & "	  SELECT 1; " _
                    & "	END ELSE  " _
                    & " BEGIN " _
                    & "	  UPDATE Cp_Tr_Re SET placarem_tr = @placarem_tr, descripcionrem_tr = @descripcionrem_tr, subtiporem_tr = @subtiporem_tr, " _
                    & "                      subtiporemdes_tr = @subtiporemdes_tr " _
                    & "                      WHERE placarem_tr = @placarem_tr; " _
                    & "	  SELECT 0; " _
                    & "  END "

            Using CONNBDOpe As New SqlClient.SqlConnection(modstrcnnBDOpe)
                Using SQLCmd As New SqlClient.SqlCommand
                    With SQLCmd
                        .Connection = CONNBDOpe
                        .CommandType = CommandType.Text
                        .CommandText = strSQLUbi


                        ' These parameters are added in a different order from the placeholders in
                        ' the batch. SqlClient binds parameters by name, so the order of the Add
                        ' calls does not matter.
                        .Parameters.Add("@subtiporem_tr", SqlDbType.NVarChar).Value = str_SubTip_Tr
                        .Parameters.Add("@subtiporemdes_tr", SqlDbType.NVarChar).Value = str_SubTipDes_Tr
                        ' The plate chosen above becomes both the lookup key and the stored plate.
                        .Parameters.Add("@placarem_tr", SqlDbType.NVarChar).Value = str_PlaRem_Tr
                        .Parameters.Add("@descripcionrem_tr", SqlDbType.NVarChar).Value = str_PlaRemDess_Tr
                    End With

                    CONNBDOpe.Open()
                    blnNue = SQLCmd.ExecuteScalar()
                    SQLCmd.Parameters.Clear()

                    If blnNue = 0 Then
                    End If
                    vg_ok = True
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
            vg_ok = False
        End Try

        Return vg_ok
    End Function

    ''' <summary>
    ''' Upserts the transport figure panel as one Cp_Ft row keyed on the RFC in txtRfcFig_ft. A
    ''' blank RFC returns False before any connection is made, and the other outcomes match the
    ''' location save.
    ''' </summary>
    Public Function Grabar_FiguraTransporte_Bd() As Boolean

        Dim vg_ok As Boolean = False
        Dim blnNue As Integer

        If String.IsNullOrEmpty(txtRfcFig_ft.Text.Trim) Then
            Return False
        End If

        Try
            ' The update branch rewrites every column except rfc_ft. Correcting an RFC therefore
            ' creates a new row instead of changing the existing one.
            Dim strSQLUbi As String = "" & _
                    "IF NOT EXISTS ( SELECT id FROM Cp_Ft WHERE rfc_ft = @rfc_ft )  " _
                    & " BEGIN " _
                    & "	  INSERT INTO Cp_Ft ( rfc_ft, nombre_ft, numlicencia_ft, tip_ft, tipdes_ft, numregidtrib_ft, resfiscal_ft, resfiscaldes_ft, partetransporte_ft, partetransportedes_ft, " _
                    & "                         calle_ft, numext_ft, numint_ft, col_ft, coldes_ft, loc_ft, locdes_ft, ref_ft, mun_ft, mundes_ft, edo_ft, edodes_ft, pai_ft, paides_ft, " _
                    & "                         codpos_ft, codposdes_ft ) " _
                    & "	  VALUES ( @rfc_ft, @nombre_ft, @numlicencia_ft, @tip_ft, @tipdes_ft, @numregidtrib_ft, @resfiscal_ft, @resfiscaldes_ft, @partetransporte_ft, @partetransportedes_ft, " _
                    & "              @calle_ft, @numext_ft, @numint_ft, @col_ft, @coldes_ft, @loc_ft, @locdes_ft, @ref_ft, @mun_ft, @mundes_ft, @edo_ft, @edodes_ft, @pai_ft, @paides_ft, " _
                    & "              @codpos_ft, @codposdes_ft ); " _
                    & "	  SELECT 1; " _
                    & "	END ELSE  " _
                    & " BEGIN " _
                    & "	  UPDATE Cp_Ft SET nombre_ft = @nombre_ft, numlicencia_ft = @numlicencia_ft, tip_ft = @tip_ft, " _
                    & "     tipdes_ft = @tipdes_ft, numregidtrib_ft = @numregidtrib_ft, resfiscal_ft = @resfiscal_ft, resfiscaldes_ft = @resfiscaldes_ft, partetransporte_ft = @partetransporte_ft, " _
                    & "     partetransportedes_ft = @partetransportedes_ft, calle_ft = @calle_ft, numext_ft = @numext_ft, numint_ft = @numint_ft, col_ft = @col_ft, " _
                    & "     coldes_ft = @coldes_ft, loc_ft = @loc_ft, locdes_ft = @locdes_ft, ref_ft = @ref_ft, mun_ft = @mun_ft, mundes_ft = @mundes_ft, " _
                    & "    edo_ft = @edo_ft, edodes_ft = @edodes_ft, pai_ft = @pai_ft, paides_ft = @paides_ft, codpos_ft = @codpos_ft, codposdes_ft = @codposdes_ft " _
                    & "     WHERE rfc_ft = @rfc_ft; " _
                    & "	  SELECT 0; " _
                    & "  END"

            Using CONNBDOpe As New SqlClient.SqlConnection(modstrcnnBDOpe)
                Using SQLCmd As New SqlClient.SqlCommand
                    With SQLCmd
                        .Connection = CONNBDOpe
                        .CommandType = CommandType.Text
                        .CommandText = strSQLUbi

                        ' The key bound here is the same trimmed RFC that was checked for
                        ' blankness above.
                        .Parameters.Add("@rfc_ft", SqlDbType.NVarChar).Value = txtRfcFig_ft.Text.Trim()
                        .Parameters.Add("@nombre_ft", SqlDbType.NVarChar).Value = txtNomFig_ft.Text.Trim()
                        .Parameters.Add("@numlicencia_ft", SqlDbType.NVarChar).Value = txtNumLic_ft.Text.Trim()


                        .Parameters.Add("@tip_ft", SqlDbType.NVarChar).Value = txtTipFig_ft.Text.Trim()
                        .Parameters.Add("@tipdes_ft", SqlDbType.NVarChar).Value = txtTipFigDes_ft.Text.Trim()

                        .Parameters.Add("@numregidtrib_ft", SqlDbType.NVarChar).Value = txtRegId_ft.Text.Trim()

                        .Parameters.Add("@resfiscal_ft", SqlDbType.NVarChar).Value = txtResFis_ft.Text.Trim()
                        .Parameters.Add("@resfiscaldes_ft", SqlDbType.NVarChar).Value = txtResFisDes_ft.Text.Trim()

                        .Parameters.Add("@partetransporte_ft", SqlDbType.NVarChar).Value = txtParTra_ft.Text.Trim()
                        .Parameters.Add("@partetransportedes_ft", SqlDbType.NVarChar).Value = txtParTraDes_ft.Text.Trim()

                        .Parameters.Add("@calle_ft", SqlDbType.NVarChar).Value = txtCalle_ft.Text.Trim()
                        .Parameters.Add("@numext_ft", SqlDbType.NVarChar).Value = txtNumExt_ft.Text.Trim()

                        .Parameters.Add("@numint_ft", SqlDbType.NVarChar).Value = txtNumInt_ft.Text.Trim()

                        .Parameters.Add("@col_ft", SqlDbType.NVarChar).Value = txtCol_ft.Text.Trim()
                        .Parameters.Add("@coldes_ft", SqlDbType.NVarChar).Value = txtColDes_ft.Text.Trim()

                        ' For locality and municipality, the code column takes the Cve box and the
                        ' description column takes the plain box. Swapping them would store the
                        ' description as the code.
                        .Parameters.Add("@loc_ft", SqlDbType.NVarChar).Value = txtCveLoc_ft.Text.Trim()
                        .Parameters.Add("@locdes_ft", SqlDbType.NVarChar).Value = txtLoc_ft.Text.Trim()

                        .Parameters.Add("@ref_ft", SqlDbType.NVarChar).Value = txtRef_ft.Text.Trim()

                        .Parameters.Add("@mun_ft", SqlDbType.NVarChar).Value = txtCveMun_ft.Text.Trim()
                        .Parameters.Add("@mundes_ft", SqlDbType.NVarChar).Value = txtMun_ft.Text.Trim()

                        .Parameters.Add("@edo_ft", SqlDbType.NVarChar).Value = txtEdo_ft.Text.Trim()
                        .Parameters.Add("@edodes_ft", SqlDbType.NVarChar).Value = txtEdoDes_ft.Text.Trim()

                        .Parameters.Add("@pai_ft", SqlDbType.NVarChar).Value = txtPai_ft.Text.Trim()
                        .Parameters.Add("@paides_ft", SqlDbType.NVarChar).Value = txtPaiDes_ft.Text.Trim()

                        ' The postal code and its description come from the txtCp_ft pair.
                        .Parameters.Add("@codpos_ft", SqlDbType.NVarChar).Value = txtCp_ft.Text.Trim()
                        .Parameters.Add("@codposdes_ft", SqlDbType.NVarChar).Value = txtCpDes_ft.Text.Trim()
                    End With

                    CONNBDOpe.Open()
                    blnNue = SQLCmd.ExecuteScalar
                    SQLCmd.Parameters.Clear()

                    If blnNue = 0 Then
                    End If
                    vg_ok = True
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
            vg_ok = False
        End Try

        Return vg_ok
    End Function

    ''' <summary>
    ''' Reads the permit number, permit code and permit description from the Cp_Ge row with id 1. It
    ''' stores them in the form-level values numpersct, permsct and permsctdes and shows them in
    ''' three text boxes. It returns True whenever the query runs, even if no row exists, and
    ''' returns False after showing the message when it fails.
    ''' </summary>
    Public Function Leer_Generales() As Boolean
        Dim vg_ok As Boolean = False
        Try
            Dim strSql As String = "SELECT [numpermsct_tr] " & _
                                    "    ,[permsct_tr] " & _
                                    "    ,[permsctdes_tr] " & _
                                    "FROM Cp_Ge WHERE id = 1;"

            ' The adapter's Fill opens and closes the connection by itself, so this method never
            ' calls Open.
            Dim Rst As DataTable = New DataTable()
            Using CONNBDOpe As New SqlClient.SqlConnection(modstrcnnBDOpe)
                Using SQLCmd As New SqlClient.SqlCommand(strSql, CONNBDOpe)
                    SQLCmd.CommandType = CommandType.Text
                    Using SQLDtr As New SqlClient.SqlDataAdapter(SQLCmd)
                        SQLDtr.Fill(Rst)
                    End Using
                End Using
            End Using

            Dim ress As String = String.Empty
            Dim vals As String() = Nothing
            ' The three values are reset before reading. If the row is missing, the boxes are
            ' cleared instead of keeping earlier text.
            numpersct = String.Empty
            permsct = String.Empty
            permsctdes = String.Empty
            For Each r As DataRow In Rst.Rows
                ' Every column of the row goes through repldate and is kept by position in vals;
                ' ress only records that a row was read. If several rows came back, only the last
                ' row's values would be kept.
                vals = Array.ConvertAll(r.ItemArray, New Converter(Of Object, String)(AddressOf repldate))
                ress = String.Join(",", vals)
            Next

            ' With three columns the joined text contains two commas, so it is non-empty whenever
            ' a row was read, even when all three values are empty (",,"). It stays empty only
            ' when no row came back.
            If Not String.IsNullOrEmpty(ress) Then
                ' Positions 0, 1 and 2 follow the SELECT column order.
                numpersct = vals(0)
                permsct = vals(1)
                permsctdes = vals(2)
            End If

            ' The boxes are written after the Try body has read the data. On failure they keep
            ' their previous text, because the Catch skips these assignments.
            txtNumPerSct_Tr.Text = numpersct
            txtPerSct_Tr.Text = permsct
            txtPerSctDes_Tr.Text = permsctdes
            vg_ok = True
        Catch ex As Exception
            ' Query and conversion errors are shown to the user, and the method reports False.
            MsgBox(ex.Message)
            vg_ok = False
        End Try
        Return vg_ok
    End Function

End Class
