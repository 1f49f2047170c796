' Copies the values on the parameters form into shared fields and saves them as one row of the
' OpePrm table. Text boxes feed the scalar fields first. Check boxes and radio buttons then set
' single '0'/'1' characters at fixed positions of the flag strings modVecFac and modVecCom, and
' each string is stored whole in one column. A digit-count check can stop the method before any
' flag is written or the database is touched. The UPDATE text is handed to Actualiza_datos through
' strDatos, and Grabar_Folios follows once the check has passed, even if the update raised an
' error.
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared


Partial Public Class frmFac_ManParametros
    Inherits Form


    ''' <summary>
    ''' Order matters here: the fields taken from text boxes are assigned before the digit check, so
    ''' a rejected digit count leaves those fields already changed while the flags and the table
    ''' keep their old values.
    ''' </summary>
    Private Sub Grabar_parametros()
        modAlmVta = txtAlmVta.Text
        ' CDec is not wrapped in Try here, so non-numeric text in txtTca, the txtIva boxes or
        ' txtInteres throws out of the method before the flags or the table are touched; the later
        ' numeric fields fall back to defaults instead.
        modTca = CDec(txtTca.Text)
        mIva0 = CDec(txtIva0.Text)
        mIva1 = CDec(txtIva1.Text)
        mIva2 = CDec(txtIva2.Text)
        mIva3 = CDec(txtIva3.Text)
        modInteres = CDec(txtInteres.Text)
        mLugExp = txtLugExp.Text.Trim
        modImpNot = txtImpNot.Text.Trim
        modAdu = txtAdu.Text
        modCliPub = txtCli.Text
        ' The two text boxes are joined with no separator, e.g. 'A' and 'B' are saved as 'AB' in a
        ' single column.
        modComent = txtTipIns.Text & txtIns.Text
        modForFac = txtForFac.Text
        modForPre = txtForPre.Text
        modForNot = txtForNot.Text
        modCarLin = txtCar.Text
        modLinFac = txtLin.Text
        ModAge = txtAge.Text

        Try
            ' Non-numeric text falls back to 8, which lies inside the allowed range, so only an
            ' explicit out-of-range number is rejected below.
            modintDigFac = CInt(txtDig.Text)
        Catch ex As Exception
            modintDigFac = 8
        End Try

        ' The accepted range is 6 through 12 inclusive: '5' or '13' shows the warning, returns
        ' focus to txtDig and leaves without saving anything.
        If modintDigFac < 6 Or modintDigFac > 12 Then
            MessageBox.Show("El número de digitos de la factura no puede ser < de 6, ni > de 12", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtDig.Focus()
            Exit Sub
        End If


        ' Used as a statement, Mid$ overwrites characters in place and never lengthens the string,
        ' so modVecFac must already be at least as long as the highest position written here. Each
        ' line maps one control to one fixed 1-based position, and positions not listed keep
        ' whatever value they had.
        If chkForCve.Checked = True Then Mid$(modVecFac, 1, 1) = "1" Else Mid$(modVecFac, 1, 1) = "0"

        ' Only the first character of txtTabIva is copied into position 2, because the replacement
        ' length is 1.
        Mid$(modVecFac, 2, 1) = txtTabIva.Text

        If chkIva.Checked = True Then Mid$(modVecFac, 3, 1) = "1" Else Mid$(modVecFac, 3, 1) = "0"

        ' Radio buttons are inverted relative to the check boxes: radP checked writes '0',
        ' otherwise '1'.
        If radP.Checked = True Then Mid$(modVecFac, 4, 1) = "0" Else Mid$(modVecFac, 4, 1) = "1"

        If chkAutIva.Checked = True Then Mid$(modVecFac, 5, 1) = "1" Else Mid$(modVecFac, 5, 1) = "0"

        If chkAutTca.Checked = True Then Mid$(modVecFac, 6, 1) = "1" Else Mid$(modVecFac, 6, 1) = "0"

        If chkAutMon.Checked = True Then Mid$(modVecFac, 7, 1) = "1" Else Mid$(modVecFac, 7, 1) = "0"

        If chkAutPco.Checked = True Then Mid$(modVecFac, 8, 1) = "1" Else Mid$(modVecFac, 8, 1) = "0"

        If chkExhFac.Checked = True Then Mid$(modVecFac, 9, 1) = "1" Else Mid$(modVecFac, 9, 1) = "0"

        If chkIntCnt.Checked = True Then Mid$(modVecFac, 10, 1) = "1" Else Mid$(modVecFac, 10, 1) = "0"

        If chkPed.Checked = True Then Mid$(modVecFac, 11, 1) = "1" Else Mid$(modVecFac, 11, 1) = "0"

        ' The selected index becomes the character at position 13. Only its first character is
        ' kept, so an index of 10 or more writes '1' and no selection (-1) writes '-'.
        Mid$(modVecFac, 13, 1) = Me.cmbPre.SelectedIndex.ToString

        If chkAutTipPre.Checked = True Then Mid$(modVecFac, 14, 1) = "1" Else Mid$(modVecFac, 14, 1) = "0"

        If chkFacZro.Checked = True Then Mid$(modVecFac, 15, 1) = "1" Else Mid$(modVecFac, 15, 1) = "0"

        If chkInsZro.Checked = True Then Mid$(modVecFac, 16, 1) = "1" Else Mid$(modVecFac, 16, 1) = "0"

        If chkBorPol.Checked = True Then Mid$(modVecFac, 19, 1) = "1" Else Mid$(modVecFac, 19, 1) = "0"

        If chkExhExi.Checked = True Then Mid$(modVecFac, 20, 1) = "1" Else Mid$(modVecFac, 20, 1) = "0"

        If chkExhPre.Checked = True Then Mid$(modVecFac, 21, 1) = "1" Else Mid$(modVecFac, 21, 1) = "0"

        If chkModTxt.Checked = True Then Mid$(modVecFac, 22, 1) = "1" Else Mid$(modVecFac, 22, 1) = "0"

        If chkExhNot.Checked = True Then Mid$(modVecFac, 23, 1) = "1" Else Mid$(modVecFac, 23, 1) = "0"

        If chkCalc.Checked = True Then Mid$(modVecFac, 24, 1) = "1" Else Mid$(modVecFac, 24, 1) = "0"

        If chkExiZro.Checked = True Then Mid$(modVecFac, 25, 1) = "1" Else Mid$(modVecFac, 25, 1) = "0"

        If chkMosPrm.Checked = True Then Mid$(modVecFac, 27, 1) = "1" Else Mid$(modVecFac, 27, 1) = "0"

        If chkIntCxc.Checked = True Then Mid$(modVecFac, 32, 1) = "1" Else Mid$(modVecFac, 32, 1) = "0"

        If chkCancPol.Checked = True Then Mid$(modVecFac, 33, 1) = "1" Else Mid$(modVecFac, 33, 1) = "0"

        If chkTabApl.Checked = True Then Mid$(modVecFac, 34, 1) = "1" Else Mid$(modVecFac, 34, 1) = "0"

        ' Inverted like radP: radCon checked writes '0' at position 35, otherwise '1'.
        If radCon.Checked = True Then Mid$(modVecFac, 35, 1) = "0" Else Mid$(modVecFac, 35, 1) = "1"

        If chkAplCon.Checked = True Then Mid$(modVecFac, 50, 1) = "1" Else Mid$(modVecFac, 50, 1) = "0"

        If chkMsg.Checked = True Then Mid$(modVecFac, 52, 1) = "1" Else Mid$(modVecFac, 52, 1) = "0"

        ' This flag goes into modVecCom, not modVecFac, at position 63; position 63 of modVecFac
        ' is set separately from chkEmaZon.
        If chkSie.Checked = True Then Mid$(modVecCom, 63, 1) = "1" Else Mid$(modVecCom, 63, 1) = "0"

        If chkPerModIva.Checked = True Then Mid$(modVecFac, 53, 1) = "1" Else Mid$(modVecFac, 53, 1) = "0"

        If chkPerModDsc.Checked = True Then Mid$(modVecFac, 54, 1) = "1" Else Mid$(modVecFac, 54, 1) = "0"

        If chkCalcPre.Checked = True Then Mid$(modVecFac, 55, 1) = "1" Else Mid$(modVecFac, 55, 1) = "0"

        If chkFacEle.Checked = True Then Mid$(modVecFac, 56, 1) = "1" Else Mid$(modVecFac, 56, 1) = "0"

        Mid$(modVecFac, 56, 1) = "1"

        If chkPdf.Checked = True Then Mid$(modVecFac, 58, 1) = "1" Else Mid$(modVecFac, 58, 1) = "0"

        If chkMail.Checked = True Then Mid$(modVecFac, 59, 1) = "1" Else Mid$(modVecFac, 59, 1) = "0"

        If chkMail2.Checked = True Then Mid$(modVecFac, 60, 1) = "1" Else Mid$(modVecFac, 60, 1) = "0"

        If chkNoValCer.Checked = True Then Mid$(modVecFac, 61, 1) = "1" Else Mid$(modVecFac, 61, 1) = "0"

        If chkImpNot.Checked = True Then Mid$(modVecFac, 62, 1) = "1" Else Mid$(modVecFac, 62, 1) = "0"

        If chkEmaZon.Checked = True Then Mid$(modVecFac, 63, 1) = "1" Else Mid$(modVecFac, 63, 1) = "0"

        If chkCfdi.Checked = True Then Mid$(modVecFac, 64, 1) = "1" Else Mid$(modVecFac, 64, 1) = "0"

        Mid$(modVecFac, 64, 1) = "1"

        If chkFolVta.Checked = True Then Mid$(modVecFac, 66, 1) = "1" Else Mid$(modVecFac, 66, 1) = "0"

        If chkTabApl3.Checked = True Then Mid$(modVecFac, 67, 1) = "1" Else Mid$(modVecFac, 67, 1) = "0"

        If chkDesCxc.Checked = True Then Mid$(modVecFac, 68, 1) = "1" Else Mid$(modVecFac, 68, 1) = "0"

        If chkMsgFel.Checked = True Then Mid$(modVecFac, 69, 1) = "1" Else Mid$(modVecFac, 69, 1) = "0"

        If chkForAltFac.Checked = True Then Mid$(modVecFac, 70, 1) = "1" Else Mid$(modVecFac, 70, 1) = "0"

        If chkLimCre.Checked = True Then Mid$(modVecFac, 72, 1) = "1" Else Mid$(modVecFac, 72, 1) = "0"

        If chkNoMsgTim.Checked = True Then Mid$(modVecFac, 73, 1) = "1" Else Mid$(modVecFac, 73, 1) = "0"

        If chkDemo.Checked = True Then Mid$(modVecFac, 74, 1) = "1" Else Mid$(modVecFac, 74, 1) = "0"

        If chkExhNotVta.Checked = True Then Mid$(modVecFac, 77, 1) = "1" Else Mid$(modVecFac, 77, 1) = "0"

        If chkHabBotFacCfdi.Checked = True Then Mid$(modVecFac, 78, 1) = "1" Else Mid$(modVecFac, 78, 1) = "0"

        If chkHabBotNotVta.Checked = True Then Mid$(modVecFac, 79, 1) = "1" Else Mid$(modVecFac, 79, 1) = "0"

        If chkUpcNotVta.Checked = True Then Mid$(modVecFac, 80, 1) = "1" Else Mid$(modVecFac, 80, 1) = "0"

        If chkNotCred.Checked = True Then Mid$(modVecFac, 81, 1) = "1" Else Mid$(modVecFac, 81, 1) = "0"

        If chkAgrFec.Checked = True Then Mid$(modVecFac, 82, 1) = "1" Else Mid$(modVecFac, 82, 1) = "0"

        If chkForPag.Checked = True Then Mid$(modVecFac, 83, 1) = "1" Else Mid$(modVecFac, 83, 1) = "0"

        If chkMetPag.Checked = True Then Mid$(modVecFac, 84, 1) = "1" Else Mid$(modVecFac, 84, 1) = "0"

        If chkCBB.Checked = True Then Mid$(modVecFac, 86, 1) = "1" Else Mid$(modVecFac, 86, 1) = "0"

        Mid$(modVecFac, 86, 1) = "0"

        If chkTca.Checked = True Then Mid$(modVecFac, 87, 1) = "1" Else Mid$(modVecFac, 87, 1) = "0"

        If chkPaqDes.Checked = True Then Mid$(modVecFac, 88, 1) = "1" Else Mid$(modVecFac, 88, 1) = "0"

        If chkTipFac.Checked = True Then Mid$(modVecFac, 90, 1) = "1" Else Mid$(modVecFac, 90, 1) = "0"

        If chkMono.Checked = True Then Mid$(modVecFac, 93, 1) = "1" Else Mid$(modVecFac, 93, 1) = "0"

        If chkNoValCert.Checked = True Then Mid$(modVecFac, 94, 1) = "1" Else Mid$(modVecFac, 94, 1) = "0"

        If chkNa.Checked = True Then Mid$(modVecFac, 95, 1) = "1" Else Mid$(modVecFac, 95, 1) = "0"

        If chkV33.Checked = True Then Mid$(modVecFac, 96, 1) = "1" Else Mid$(modVecFac, 96, 1) = "0"

        Mid$(modVecFac, 96, 1) = "1"

        If chkNoValOpc.Checked = True Then Mid$(modVecFac, 97, 1) = "1" Else Mid$(modVecFac, 97, 1) = "0"

        If chkSal.Checked = True Then Mid$(modVecFac, 105, 1) = "1" Else Mid$(modVecFac, 105, 1) = "0"

        If chkAplIva.Checked = True Then Mid$(modVecFac, 106, 1) = "1" Else Mid$(modVecFac, 106, 1) = "0"

        If chkHabEstFis.Checked = True Then Mid$(modVecFac, 107, 1) = "1" Else Mid$(modVecFac, 107, 1) = "0"

        If chkEnvFacSuc.Checked = True Then Mid$(modVecFac, 109, 1) = "1" Else Mid$(modVecFac, 109, 1) = "0"

        If chkCp.Checked = True Then Mid$(modVecFac, 110, 1) = "1" Else Mid$(modVecFac, 110, 1) = "0"

        If chkNoIniFac.Checked = True Then Mid$(modVecFac, 113, 1) = "1" Else Mid$(modVecFac, 113, 1) = "0"

        ' The last two flags also target modVecCom, at positions 128 and 107, so modVecCom needs
        ' at least 128 characters.
        If chkCtaPred.Checked = True Then Mid$(modVecCom, 128, 1) = "1" Else Mid$(modVecCom, 128, 1) = "0"

        If chkNomCom.Checked = True Then Mid$(modVecCom, 107, 1) = "1" Else Mid$(modVecCom, 107, 1) = "0"

        Try
            ' SelectedIndex is -1 when nothing is selected, and that value is saved as it stands.
            mNumPac = Me.cmbPac.SelectedIndex
        Catch ex As Exception
            mNumPac = 0
        End Try

        Try
            mUsuPac = txtUsuPac.Text.Trim()
        Catch ex As Exception
            mUsuPac = ""
        End Try

        Try
            mPswPac = txtPswPac.Text.Trim()
        Catch ex As Exception
            mPswPac = ""
        End Try

        ' Stored as the index text, e.g. the third entry gives '2'.
        mTipFac = Me.cmbTipoFac.SelectedIndex.ToString

        Try
            ' Each Try from here on replaces unparseable text with a fixed default: 0 for both
            ' retention percentages, 100 for mdecPorDes, and 4 for mdecPorRecRes and mdecPorFle.
            mdecPorRetIsr = CDec(txtIsrRet.Text)

        Catch ex As Exception
            mdecPorRetIsr = 0
        End Try

        Try
            mdecPorRetIva = CDec(txtIvaRet.Text)
        Catch ex As Exception
            mdecPorRetIva = 0
        End Try

        mCveIdeCli = txtIdeCli.Text
        mCveIdePrv = txtIdePrv.Text

        Try
            mdecPorDes = CDec(txtPorDes.Text)
        Catch ex As Exception
            mdecPorDes = 100
        End Try

        Try
            mdecPorRecRes = CDec(txtPorRecRes.Text)
        Catch ex As Exception
            mdecPorRecRes = 4
        End Try

        Try
            mdecPorFle = CDec(txtPorFle.Text)
        Catch ex As Exception
            mdecPorFle = 4
        End Try

        Try
            mRfcPac = txtRfcPac.Text.Trim()
        Catch ex As Exception
            mRfcPac = "XEXX010101000"
        End Try


        '********************************************* Actualiza Parametros ****************************************************
        Try
            ' A single UPDATE sets every listed OpePrm column from the fields above and touches
            ' only the row whose OpePrm_Cve is '0001'. Each value goes through PreparaStr; numbers
            ' are converted first with CStr, which formats by the current culture. modTipoF is not
            ' set in this method, so its current value is written.
            strPrm = "UPDATE OpePrm SET OpePrm_Alv = " & PreparaStr(modAlmVta) & " ,OpePrm_Tca = " & PreparaStr(CStr(modTca)) & " ,OpePrm_VecCom = " & PreparaStr(modVecCom) & " ,OpePrm_VecFac = " & PreparaStr(modVecFac) & " ,OpePrm_Adu = " & PreparaStr(modAdu) & " ,OpePrm_TipPolF = " & PreparaStr(modTipoF) & " ,OpePrm_Int = " & PreparaStr(CStr(modInteres)) & " ,OpePrm_LugExp = " & PreparaStr(mLugExp) & " ,OpePrm_ImpNot = " & PreparaStr(modImpNot) & " ,OpePrm_CliPub = " & PreparaStr(modCliPub) & " ,OpePrm_Coment = " & PreparaStr(modComent) & " ,OpePrm_NumFac = " & PreparaStr(modForFac) & " ,OpePrm_NumPre = " & PreparaStr(modForPre) & " ,OpePrm_NumNot = " & PreparaStr(modForNot) & " ,OpePrm_NumAge = " & PreparaStr(ModAge) & " ,OpePrm_NumCar = " & PreparaStr(modCarLin) & " ,OpePrm_NumLin = " & PreparaStr(modLinFac) & " ,OpePrm_Dig = " & PreparaStr(CStr(modintDigFac)) & " ,OpePrm_Iva0 = " & PreparaStr(CStr(mIva0)) & " ,OpePrm_Iva1 = " & PreparaStr(CStr(mIva1)) & " ,OpePrm_Iva2 = " & PreparaStr(CStr(mIva2)) & " ,OpePrm_Iva3 = " & PreparaStr(CStr(mIva3)) & " ,OpePrm_Pac = " & PreparaStr(CStr(mNumPac)) & " ,OpePrm_Usuario = " & PreparaStr(mUsuPac) & " ,OpePrm_Password = " & PreparaStr(mPswPac) & " ,OpePrm_TipFac = " & PreparaStr(mTipFac) & " ,OpePrm_RetIsr = " & PreparaStr(CStr(mdecPorRetIsr)) & " ,OpePrm_RetIva = " & PreparaStr(CStr(mdecPorRetIva)) & " ,OpePrm_IdeCli = " & PreparaStr(mCveIdeCli) & " ,OpePrm_IdePrv = " & PreparaStr(mCveIdePrv) & " ,OpePrm_PorcDesp = " & PreparaStr(CStr(mdecPorDes)) & " ,OpePrm_PorcRecRes = " & PreparaStr(CStr(mdecPorRecRes)) & " ,OpePrm_PorcFlet = " & PreparaStr(CStr(mdecPorFle)) & " ,OpePrm_RfcPac = " & PreparaStr(mRfcPac) & " WHERE OpePrm_Cve = " & PreparaStr("0001")
            ' The command is attached to dapOpe as its UpdateCommand, and the same text is copied
            ' into strDatos before Actualiza_datos, which takes no arguments, is called.
            dapOpe.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)

            strDatos = strPrm
            Call Actualiza_datos()
            ' Beep is reached only when building and running the update raised no exception.
            Beep()

        Catch ex As Exception
            ' The error is shown and then swallowed, so execution still continues to
            ' Grabar_Folios.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Hand)

        Finally
            ' Runs on both success and error, so dapOpe is disposed every time the update is
            ' attempted.
            dapOpe.Dispose()
        End Try

        ' Called after the parameter update whether or not it succeeded, but never reached when
        ' the digit check has already left the method.
        Call Grabar_Folios()

    End Sub

End Class
