''' <summary>
''' Ajusta una forma disenada para intAncho x intAlto (mWidht x mHeight) a la pantalla actual, y con
''' ResizeGrid las columnas del DataGrid que este en mGrd con la misma proporcion.
''' </summary>
Public Class claseResizeForm
    Private sngFactorX As Single = 1
    Private sngFactorY As Single = 1

    Public Sub ResizeForm(ByVal frmForma As Form, ByVal intAncho As Integer, ByVal intAlto As Integer)
        Dim recPantalla As Rectangle = Screen.PrimaryScreen.Bounds
        sngFactorX = CSng(recPantalla.Width / intAncho)
        sngFactorY = CSng(recPantalla.Height / intAlto)
        frmForma.Scale(New SizeF(sngFactorX, sngFactorY))
    End Sub

    Public Sub ResizeGrid()
        If mGrd Is Nothing Then Exit Sub
        For Each tbsEstilo As DataGridTableStyle In mGrd.TableStyles
            For Each colEstilo As DataGridColumnStyle In tbsEstilo.GridColumnStyles
                colEstilo.Width = CInt(colEstilo.Width * sngFactorX)
            Next
        Next
    End Sub
End Class
