' Copies invoicing parameters held in module-level variables into this form's text boxes, check
' boxes, radio buttons and combo boxes, and runs one SQL statement against the operations
' database. Exhibe_parametros reads most switches from the positional string modVecFac, one
' character per option, where "1" turns an option on; a few come from modVecCom instead. While
' loading, it also calls Leer_Iva, Exhibe_Pac and, when staCnx is "1", Leer_TipPol.
' Actualiza_datos executes whatever text strDatos holds, so the caller must build that statement
' first; each call opens and then closes the shared connection cnnBDOpe.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic

Partial Public Class frmFac_ManParametros
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mid is 1-based and returns an empty string when the position is past the end of the flag
    ''' string. A short modVecFac therefore makes every "= "1"" test false and leaves those boxes
    ''' unchecked. For example, if modVecFac starts "10", chkForCve is checked and chkIva (position
    ''' 3) is not.
    ''' </summary>
    Private Sub Exhibe_parametros()

        ' The format patterns fix the decimals shown, for example modTca 19.5 becomes "19.50000"
        ' and mIva1 16 becomes "16.00".
        txtTca.Text = Format(modTca, "###0.00000")
        txtInteres.Text = Format(modInteres, "###0.0000")
        txtIva0.Text = Format(mIva0, "#0.00")
        txtIva1.Text = Format(mIva1, "#0.00")
        txtIva2.Text = Format(mIva2, "#0.00")
        txtIva3.Text = Format(mIva3, "#0.00")
        txtTabIva.Text = Mid(modVecFac, 2, 1)
        txtLugExp.Text = mLugExp

        txtImpNot.Text = modImpNot 'Agregado para importar notas que solo existen en Sie

        txtAdu.Text = modAdu
        txtTp.Text = modTipoF
        txtCli.Text = modCliPub

        ' modComent packs two fields: its first character goes to txtTipIns, and the next five
        ' characters (positions 2 to 6) go to txtIns.
        txtTipIns.Text = (Mid(modComent, 1, 1))
        txtIns.Text = (Mid(modComent, 2, 5))

        txtForFac.Text = modForFac
        txtForPre.Text = modForPre
        txtForNot.Text = modForNot
        txtCar.Text = modCarLin
        txtLin.Text = modLinFac
        txtAge.Text = ModAge
        ' The "00" pattern pads to two digits, so modintDigFac 7 shows as "07".
        txtDig.Text = Format(modintDigFac, "00")
        txtRfcPac.Text = mRfcPac


        If Mid(modVecFac, 1, 1) = "1" Then chkForCve.Checked = True Else chkForCve.Checked = False
        txtTabIva.Text = Mid(modVecFac, 2, 1)
        ' If modVecFac has fewer than two characters, the IVA table defaults to "1". This is set
        ' before Leer_Iva runs, so that call never sees an empty table number.
        If Len(txtTabIva.Text) = 0 Then txtTabIva.Text = "1"
        Leer_Iva()
        If Mid(modVecFac, 3, 1) = "1" Then chkIva.Checked = True Else chkIva.Checked = False
        ' Only "0" at position 4 selects radP. Any other character, including the empty string
        ' from a short flag string, selects radD.
        If Mid(modVecFac, 4, 1) = "0" Then radP.Checked = True Else radD.Checked = True
        txtAdu.Text = modAdu
        If Mid(modVecFac, 5, 1) = "1" Then chkAutIva.Checked = True Else chkAutIva.Checked = False
        If Mid(modVecFac, 6, 1) = "1" Then chkAutTca.Checked = True Else chkAutTca.Checked = False
        If Mid(modVecFac, 7, 1) = "1" Then chkAutMon.Checked = True Else chkAutMon.Checked = False
        If Mid(modVecFac, 8, 1) = "1" Then chkAutPco.Checked = True Else chkAutPco.Checked = False
        If Mid(modVecFac, 9, 1) = "1" Then chkExhFac.Checked = True Else chkExhFac.Checked = False
        If Mid(modVecFac, 10, 1) = "1" Then chkIntCnt.Checked = True Else chkIntCnt.Checked = False

        txtTp.Text = modTipoF

        ' Leer_TipPol is called only when staCnx is "1"; otherwise the policy-type data is not
        ' read.
        If staCnx = "1" Then Leer_TipPol()

        If Mid(modVecFac, 11, 1) = "1" Then chkPed.Checked = True Else chkPed.Checked = False
        ' Val of one character gives 0 for an empty string or a non-digit, so index 0 is the
        ' default. A digit greater than or equal to cmbPre's item count makes the SelectedIndex
        ' setter throw ArgumentOutOfRangeException.
        cmbPre.SelectedIndex = Val(Mid(modVecFac, 13, 1))
        If Mid(modVecFac, 14, 1) = "1" Then chkAutTipPre.Checked = True Else chkAutTipPre.Checked = False
        If Mid(modVecFac, 15, 1) = "1" Then chkFacZro.Checked = True Else chkFacZro.Checked = False
        If Mid(modVecFac, 16, 1) = "1" Then chkInsZro.Checked = True Else chkInsZro.Checked = False
        If Mid(modVecFac, 19, 1) = "1" Then chkBorPol.Checked = True Else chkBorPol.Checked = False
        If Mid(modVecFac, 20, 1) = "1" Then chkExhExi.Checked = True Else chkExhExi.Checked = False
        If Mid(modVecFac, 21, 1) = "1" Then chkExhPre.Checked = True Else chkExhPre.Checked = False
        If Mid(modVecFac, 22, 1) = "1" Then chkModTxt.Checked = True Else chkModTxt.Checked = False
        If Mid(modVecFac, 23, 1) = "1" Then chkExhNot.Checked = True Else chkExhNot.Checked = False
        If Mid(modVecFac, 24, 1) = "1" Then chkCalc.Checked = True Else chkCalc.Checked = False
        If Mid(modVecFac, 25, 1) = "1" Then chkExiZro.Checked = True Else chkExiZro.Checked = False
        If Mid(modVecFac, 27, 1) = "1" Then chkMosPrm.Checked = True Else chkMosPrm.Checked = False
        If Mid(modVecFac, 32, 1) = "1" Then chkIntCxc.Checked = True Else chkIntCxc.Checked = False
        If Mid(modVecFac, 33, 1) = "1" Then chkCancPol.Checked = True Else chkCancPol.Checked = False
        If Mid(modVecFac, 34, 1) = "1" Then chkTabApl.Checked = True Else chkTabApl.Checked = False
        ' Position 35 works like position 4: only "0" selects radCon, and every other value
        ' selects radCre.
        If Mid(modVecFac, 35, 1) = "0" Then radCon.Checked = True Else radCre.Checked = True
        If Mid(modVecFac, 50, 1) = "1" Then chkAplCon.Checked = True Else chkAplCon.Checked = False 'Matriz Porcentaje
        If Mid(modVecFac, 52, 1) = "1" Then chkMsg.Checked = True Else chkMsg.Checked = False
        If Mid(modVecFac, 53, 1) = "1" Then chkPerModIva.Checked = True Else chkPerModIva.Checked = False

        If Mid(modVecFac, 54, 1) = "1" Then chkPerModDsc.Checked = True Else chkPerModDsc.Checked = False
        If Mid(modVecFac, 55, 1) = "1" Then chkCalcPre.Checked = True Else chkCalcPre.Checked = False
        If Mid(modVecFac, 56, 1) = "1" Then chkFacEle.Checked = True Else chkFacEle.Checked = False
        If Mid(modVecFac, 58, 1) = "1" Then chkPdf.Checked = True Else chkPdf.Checked = False

        If Mid(modVecFac, 59, 1) = "1" Then chkMail.Checked = True Else chkMail.Checked = False
        If Mid(modVecFac, 60, 1) = "1" Then chkMail2.Checked = True Else chkMail2.Checked = False
        If Mid(modVecFac, 61, 1) = "1" Then chkNoValCer.Checked = True Else chkNoValCer.Checked = False
        If Mid(modVecFac, 62, 1) = "1" Then chkImpNot.Checked = True Else chkImpNot.Checked = False 'Matriz
        'Grabado en modVecCom
        If Mid(modVecCom, 63, 1) = "1" Then chkSie.Checked = True Else chkSie.Checked = False 'A
        ' This reads position 63 of modVecFac. The line above reads position 63 of modVecCom,
        ' which is a separate string, so the two flags are independent.
        If Mid(modVecFac, 63, 1) = "1" Then chkEmaZon.Checked = True Else chkEmaZon.Checked = False

        If Mid(modVecFac, 64, 1) = "1" Then chkCfdi.Checked = True Else chkCfdi.Checked = False
        Exhibe_Pac()

        If Mid(modVecFac, 66, 1) = "1" Then chkFolVta.Checked = True Else chkFolVta.Checked = False
        If Mid(modVecFac, 67, 1) = "1" Then chkTabApl3.Checked = True Else chkTabApl3.Checked = False
        If Mid(modVecFac, 68, 1) = "1" Then chkDesCxc.Checked = True Else chkDesCxc.Checked = False
        If Mid(modVecFac, 69, 1) = "1" Then chkMsgFel.Checked = True Else chkMsgFel.Checked = False
        If Mid(modVecFac, 70, 1) = "1" Then chkForAltFac.Checked = True Else chkForAltFac.Checked = False
        If Mid(modVecFac, 72, 1) = "1" Then chkLimCre.Checked = True Else chkLimCre.Checked = False
        If Mid(modVecFac, 73, 1) = "1" Then chkNoMsgTim.Checked = True Else chkNoMsgTim.Checked = False
        If Mid(modVecFac, 74, 1) = "1" Then chkDemo.Checked = True Else chkDemo.Checked = False
        If Mid(modVecFac, 77, 1) = "1" Then chkExhNotVta.Checked = True Else chkExhNotVta.Checked = False
        If Mid(modVecFac, 78, 1) = "1" Then chkHabBotFacCfdi.Checked = True Else chkHabBotFacCfdi.Checked = False
        If Mid(modVecFac, 79, 1) = "1" Then chkHabBotNotVta.Checked = True Else chkHabBotNotVta.Checked = False
        If Mid(modVecFac, 80, 1) = "1" Then chkUpcNotVta.Checked = True Else chkUpcNotVta.Checked = False
        If Mid(modVecFac, 81, 1) = "1" Then chkNotCred.Checked = True Else chkNotCred.Checked = False
        If Mid(modVecFac, 82, 1) = "1" Then chkAgrFec.Checked = True Else chkAgrFec.Checked = False
        If Mid(modVecFac, 83, 1) = "1" Then chkForPag.Checked = True Else chkForPag.Checked = False
        If Mid(modVecFac, 84, 1) = "1" Then chkMetPag.Checked = True Else chkMetPag.Checked = False
        If Mid(modVecFac, 86, 1) = "1" Then chkCBB.Checked = True Else chkCBB.Checked = False
        If Mid(modVecFac, 87, 1) = "1" Then chkTca.Checked = True Else chkTca.Checked = False
        If Mid(modVecFac, 88, 1) = "1" Then chkPaqDes.Checked = True Else chkPaqDes.Checked = False
        If Mid(modVecFac, 90, 1) = "1" Then chkTipFac.Checked = True Else chkTipFac.Checked = False
        If Mid(modVecFac, 93, 1) = "1" Then chkMono.Checked = True Else chkMono.Checked = False
        If Mid(modVecFac, 94, 1) = "1" Then chkNoValCert.Checked = True Else chkNoValCert.Checked = False
        If Mid(modVecFac, 95, 1) = "1" Then chkNa.Checked = True Else chkNa.Checked = False
        If Mid(modVecFac, 96, 1) = "1" Then chkV33.Checked = True Else chkV33.Checked = False
        ' The line above is overridden here, so chkV33 always ends checked, whatever position 96
        ' holds.
        chkV33.Checked = True
        If Mid(modVecFac, 97, 1) = "1" Then chkNoValOpc.Checked = True Else chkNoValOpc.Checked = False
        If Mid(modVecFac, 105, 1) = "1" Then chkSal.Checked = True Else chkSal.Checked = False
        If Mid(modVecFac, 106, 1) = "1" Then chkAplIva.Checked = True Else chkAplIva.Checked = False
        If Mid(modVecFac, 107, 1) = "1" Then chkHabEstFis.Checked = True Else chkHabEstFis.Checked = False
        If Mid(modVecFac, 109, 1) = "1" Then chkEnvFacSuc.Checked = True Else chkEnvFacSuc.Checked = False
        If Mid(modVecFac, 110, 1) = "1" Then chkCp.Checked = True Else chkCp.Checked = False
        If Mid(modVecFac, 113, 1) = "1" Then chkNoIniFac.Checked = True Else chkNoIniFac.Checked = False
        'grabado en modVecCom

        If Mid(modVecCom, 107, 1) = "1" Then chkNomCom.Checked = True Else chkNomCom.Checked = False 'a
        ' Val turns mTipFac into the combo index, and non-numeric text yields 0. The same
        ' out-of-range rule as for cmbPre applies.
        cmbTipoFac.SelectedIndex = Val(mTipFac)
        ' Both retention rates are shown with six decimals, for example 0.106667 stays "0.106667".
        txtIsrRet.Text = Format(mdecPorRetIsr, "#0.000000")
        txtIvaRet.Text = Format(mdecPorRetIva, "#0.000000")

        ' txtFac is disabled every time the parameters are shown, so the user cannot edit it from
        ' this screen.
        txtFac.Enabled = False

        ' Position 128 is read from modVecCom, not modVecFac.
        If Mid(modVecCom, 128, 1) = "1" Then chkCtaPred.Checked = True Else chkCtaPred.Checked = False

    End Sub

    ''' <summary>
    ''' Runs the statement in strDatos with ExecuteNonQuery and discards the affected-row count.
    ''' Failures are shown to the user in a message box and are not rethrown, so the caller cannot
    ''' tell whether the update succeeded.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try

            ' The connection string is assigned again before every Open, so cnnBDOpe must be
            ' closed when this method is entered.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' A new SqlCommand is created on each call and bound to the connection just opened.
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            ' The message is built from the VB Err object, which the runtime fills in when the
            ' Catch block is entered.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block runs after success and after failure, disposing the command and
            ' closing and disposing the connection.
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

End Class
