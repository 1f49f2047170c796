Public Class MenuTests
    <Fact>
    Public Sub MainWindowHoldsTheJobMenus()
        Using frm As New frmFac_MenuPrincipal
            Dim lstMenus = frm.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text.Replace("&", "")).ToList()
            Assert.Contains("Altas", lstMenus)
            Assert.Contains("Reportes", lstMenus)
            Assert.Contains("Mantenimiento", lstMenus)
            Assert.Contains(frm.AltasToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem), Function(i) i Is frm.AltFacturarToolStripMenuItem)
        End Using
    End Sub
End Class
