Imports System.Reflection

Public Class MenuTests
    ''' <summary>
    ''' Binding flags for every reflective access in this class: private instance members of the
    ''' form and of Control, so the tests can run the form's Load steps and Control's protected
    ''' event raisers without going through the real start.
    ''' </summary>
    Private Const Privado = BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' xUnit's per-test output. EveryMenuItemRunsWithoutFailing writes its report here, so even a
    ''' passing run shows what each click opened and which messages it answered.
    ''' </summary>
    Private ReadOnly salida As Abstractions.ITestOutputHelper

    Public Sub New(ByVal salida As Abstractions.ITestOutputHelper)
        Me.salida = salida
    End Sub

    <Fact>
    Public Sub MainWindowHoldsTheJobMenus()
        ' The form is only constructed, never shown, and Menu is not used. Only the items built by
        ' the designer are checked, not what the Load later enables or disables.
        Using frm As New frmFac_MenuPrincipal
            ' Accelerator ampersands are removed, so "&Altas" compares equal to "Altas".
            Dim lstMenus = frm.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text.Replace("&", "")).ToList()
            Assert.Contains("Altas", lstMenus)
            Assert.Contains("Reportes", lstMenus)
            Assert.Contains("Mantenimiento", lstMenus)
            ' Compared by reference, so the Facturar item must sit directly in the Altas
            ' drop-down. An item elsewhere with the same text would not pass.
            Assert.Contains(frm.AltasToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem), Function(i) i Is frm.AltFacturarToolStripMenuItem)
        End Using
    End Sub

    ''' <summary>The main window past its start, behind the licence: the Load's objects, the user's options and the parameters read as the Load reads them.</summary>
    Private Function Menu(ByVal strUsuario As String, ByVal strVector As String) As frmFac_MenuPrincipal
        Conectar()
        ' Deletes the user's SegOpciones row before inserting it again, so every call starts from
        ' exactly the vector passed and repeated runs never leave two rows for one user.
        ' OptionAtZeroDisablesItsMenuItem relies on each character of the vector acting as one
        ' option's flag.
        Ejecutar(modstrCnnBDSEG, "DELETE FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = @p0; INSERT INTO SegOpciones VALUES (@p0, @p1, @p2)", strUsuario, "Usuario " & strUsuario, strVector)
        modClaveUsuarioAcceso = strUsuario : modNombreUsuarioAcceso = "Usuario " & strUsuario : modNombreEmpresa = "Empresa de prueba"
        Dim frm As New frmFac_MenuPrincipal
        ' Each private field whose type is a SqlClient class with a parameterless constructor gets
        ' a new instance. This mirrors the Load creating them, so the routines invoked below do
        ' not find them Nothing.
        For Each fld In GetType(frmFac_MenuPrincipal).GetFields(Privado).Where(Function(f) f.FieldType.Namespace = "System.Data.SqlClient" AndAlso f.FieldType.GetConstructor(Type.EmptyTypes) IsNot Nothing)
            fld.SetValue(frm, Activator.CreateInstance(fld.FieldType))
        Next
        ' The private fields the start would otherwise fill are set directly here: the user key,
        ' the year and company keys "0001", and the program-files and Sie folders.
        For Each par In New Dictionary(Of String, Object) From {{"claManUsu", New claseManualUsuario}, {"strUsuarioSistema", strUsuario}, {"intMaxOpc", 66}, {"strClaveAnos", "0001"}, {"strClaveCnt", "0001"},
                         {"strPF", Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)}, {"strDirSie", modPathDirSie}}
            GetType(frmFac_MenuPrincipal).GetField(par.Key, Privado).SetValue(frm, par.Value)
        Next
        ' Reset to four "0" characters, so state left by another test does not carry into the
        ' routines below.
        mVecCnx = StrDup(4, "0")
        ' The routines run in this order, each one inside Responder, and the returned list must be
        ' empty, so none of them may show a message. If a routine is renamed, GetMethod returns
        ' Nothing and the test fails here.
        For Each strRutina In {"Leer_Opciones", "Autoriza_Opciones", "Verifica_Version", "Carga_Combos", "Leer_Parametros", "Nombre_Mes"}
            Assert.Empty(Responder(Sub() GetType(frmFac_MenuPrincipal).GetMethod(strRutina, Privado).Invoke(frm, Nothing)))
        Next
        ' The form is returned unshown; each caller disposes it through Using.
        Return frm
    End Function

    <Fact>
    Public Sub OptionAtZeroDisablesItsMenuItem()
        ' The vector is "1", then "0", then 98 ones, which makes 100 characters with only the
        ' second one zero. Only the second menu item checked is expected to be disabled.
        Using frm = Menu("0031", "10" & StrDup(98, "1"))
            Assert.True(frm.AltFacturarToolStripMenuItem.Enabled)
            Assert.False(frm.AltPresupuestarToolStripMenuItem.Enabled)
            Assert.True(frm.AltInsumosToolStripMenuItem.Enabled)
        End Using
    End Sub

    ''' <summary>Clicks every menu item and picture shortcut of the main window, answering message boxes and closing what opens.</summary>
    <Fact>
    Public Sub EveryMenuItemRunsWithoutFailing()
        ' lstFallas gathers both exceptions thrown out of the click and those that reach
        ' Application.ThreadException, which is where an exception from an event handler run
        ' inside a nested message loop, such as a dialog's, ends up.
        Dim lstFallas As New List(Of String), lstInforme As New List(Of String)
        Dim hndFalla As Threading.ThreadExceptionEventHandler = Sub(s, e) lstFallas.Add(e.Exception.ToString)
        AddHandler Application.ThreadException, hndFalla
        ' All 100 options are on, so every item is enabled and reachable.
        Using frm = Menu("0030", StrDup(100, "1"))
            ' The annual reports select type 5, "Todos", after the five insumo types of OpeTip.
            Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeTip; INSERT INTO OpeTip VALUES ('0', 'Tipo 0'), ('1', 'Tipo 1'), ('2', 'Tipo 2'), ('3', 'Tipo 3'), ('4', 'Tipo 4')")
            Dim lstItems As New List(Of ToolStripMenuItem)
            ' Declared as Nothing first so the lambda can call itself while walking nested
            ' drop-downs.
            Dim agregar As Action(Of ToolStripItemCollection) = Nothing
            agregar = Sub(col)
                          For Each itm In col.OfType(Of ToolStripMenuItem)
                              ' Only leaf items are clicked. An item that opens a submenu is
                              ' descended into instead of being clicked.
                              If itm.DropDownItems.Count = 0 Then lstItems.Add(itm) Else agregar(itm.DropDownItems)
                          Next
                      End Sub
            agregar(frm.MenuStrip1.Items)
            ' Each action keeps its item's name for the report and for the Catch filter that
            ' recognises the items which open a browser.
            Dim lstClics As List(Of KeyValuePair(Of String, Action)) = lstItems.Select(Function(i) New KeyValuePair(Of String, Action)(i.Name, AddressOf i.PerformClick)).ToList()
            For Each pic In {frm.PicLogo, frm.PicFacEle}
                Dim p = pic
                ' A PictureBox has no PerformClick, so Control's protected OnClick is invoked on
                ' it.
                lstClics.Add(New KeyValuePair(Of String, Action)(p.Name, Sub() GetType(Control).GetMethod("OnClick", Privado).Invoke(p, {EventArgs.Empty})))
            Next
            ' picNet responds to a double-click, so OnDoubleClick is raised instead.
            lstClics.Add(New KeyValuePair(Of String, Action)("picNet", Sub() GetType(Control).GetMethod("OnDoubleClick", Privado).Invoke(frm.picNet, {EventArgs.Empty})))
            For Each clic In lstClics
                Dim lstAbiertas As New List(Of String), lstTextos As New List(Of String)
                ' While a click blocks in a modal form or a message box, this Windows Forms timer
                ' still ticks inside the nested loop and dismisses whatever appeared. A new timer
                ' is made for each item.
                Dim tmr As New Timer With {.Interval = 300}
                AddHandler tmr.Tick, Sub()
                                         Dim lstForms = Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot frm).ToList()
                                         ' Message boxes are recognised by their internal form
                                         ' type name. Their text is read from the private field
                                         ' msgbox_text, and ?. gives Nothing if that field does
                                         ' not exist.
                                         Dim msg = lstForms.FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                         If msg IsNot Nothing Then
                                             lstTextos.Add(CStr(msg.GetType().GetField("msgbox_text", Privado)?.GetValue(msg)))
                                             ' "No" is pressed when the box offers it, so
                                             ' confirmations are declined rather than carried out.
                                             ' A box without a No button is simply closed.
                                             Dim btn = msg.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "No")
                                             If btn Is Nothing Then msg.Close() Else btn.PerformClick()
                                         ElseIf lstForms.Any(Function(f) f.Visible) Then
                                             ' Each tick closes only the most recently opened
                                             ' visible form, and the following ticks close the
                                             ' ones beneath it.
                                             Dim f = lstForms.Last(Function(x) x.Visible)
                                             lstAbiertas.Add(f.GetType().Name) : f.Close()
                                         End If
                                     End Sub
                tmr.Start()
                ' The count taken before the click lets the report line flag only failures that
                ' this click raised.
                Dim intFallas = lstFallas.Count
                Try
                    clic.Value.Invoke()
                Catch ex As ComponentModel.Win32Exception When clic.Key.StartsWith("ManValidar") OrElse clic.Key.StartsWith("ManSolicitar")
                    lstTextos.Add(ex.Message) ' The SAT pages open in a browser; this machine has none.
                Catch ex As Exception
                    lstFallas.Add(clic.Key & ": " & ex.ToString)
                Finally
                    ' Stopping the timer in Finally keeps it from ticking into the next item's
                    ' click, even when the click threw.
                    tmr.Stop()
                End Try
                ' Each report line reads "name -> forms closed | message texts", followed by the
                ' last failure if this click added one.
                lstInforme.Add(clic.Key & " -> " & String.Join(", ", lstAbiertas) & " | " & String.Join(" / ", lstTextos) & If(lstFallas.Count > intFallas, " | FALLA " & lstFallas.Last(), ""))
            Next
        End Using
        ' The handler is removed before the assertions, so a failing assert does not leave it
        ' attached for later tests.
        RemoveHandler Application.ThreadException, hndFalla
        salida.WriteLine(String.Join(vbLf, lstInforme))
        Assert.Empty(lstFallas)
        ' Assert.Contains on a list needs an exact element, so the whole line must equal this
        ' text. That means the item opened exactly that one form, raised no message and added no
        ' failure.
        For Each strItem In {"ManAltaTablaXmlToolStripMenuItem -> frmFac_AltaTabXml", "ManCostoDeVentaToolStripMenuItem -> frmFac_AsignarCtoVta", "RepServiciosToolStripMenuItem -> frmFac_ConsultarServicios"}
            Assert.Contains(strItem & " | ", lstInforme)
        Next
    End Sub
End Class
