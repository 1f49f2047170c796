''' <summary>
''' Ventana de información del cierre anual (botón Ayuda de frmFac_ManCierreAnual).
''' </summary>
Public Class frmFac_ManInformacion

    ''' <summary>
    ''' Builds the help text each time the window loads, using the current fiscal year held in
    ''' modAno.
    ''' </summary>
    Private Sub frmFac_ManInformacion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Pressing Esc clicks btnCerrar and closes the window.
        CancelButton = btnCerrar
        ' The new year is Val(modAno) + 1 padded to four digits, so "24" gives "0025"; text that
        ' Val cannot read as a number gives 0, so "0001".
        txtInf.Text = "CIERRE ANUAL" & vbCrLf & vbCrLf &
            "El cierre crea la base de datos del ejercicio " & Format(Val(modAno) + 1, "0000") & " como copia de la del ejercicio " & modAno & "." & vbCrLf & vbCrLf &
            "1. Si la base del nuevo ejercicio ya existe, el cierre no se realiza." & vbCrLf &
            "2. Se copia la base de operación y se registra el nuevo ejercicio en los años autorizados." & vbCrLf &
            "3. En la nueva base se borran los movimientos y documentos del ejercicio anterior y la bitácora de seguridad; los catálogos se conservan." & vbCrLf &
            "4. Se reinician los folios." & vbCrLf &
            "5. Los inventarios finales del ejercicio anterior pasan como inventarios iniciales del nuevo." & vbCrLf & vbCrLf &
            "Antes de iniciar, haga un respaldo de la información y verifique que nadie más esté trabajando en el sistema." & vbCrLf &
            "Al terminar se cierra la aplicación; al volver a entrar se trabaja en el nuevo ejercicio."
        ' Clears any selection so the help text does not open highlighted.
        txtInf.SelectionLength = 0
    End Sub
End Class
