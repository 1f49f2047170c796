Imports System.Data.SqlClient

''' <summary>
''' Writes one row of the security log (BDSeg..SegSeguridad) with the values that
''' Module1.Registra_seguridad sets: the user, the kind of activity and its description.
''' </summary>
Public Class claseRegistraSeguridad
    Public NumeroUsuario, NombreUsuario, Tipo, Actividad As String

    Public Sub Registra_Seguridad()
        Try
            Using cnnBDSeg As New SqlConnection(modstrCnnBDSEG)
                Dim cmdSeg As New SqlCommand("INSERT INTO SegSeguridad (SegSeguridad_Fecha, SegSeguridad_ClaveUsuario, SegSeguridad_NombreUsuario, SegSeguridad_Tipo, SegSeguridad_Actividad) VALUES (@Fecha, @Clave, @Nombre, @Tipo, @Actividad)", cnnBDSeg)
                cmdSeg.Parameters.AddWithValue("@Fecha", Now)
                cmdSeg.Parameters.AddWithValue("@Clave", If(NumeroUsuario, ""))
                cmdSeg.Parameters.AddWithValue("@Nombre", If(NombreUsuario, ""))
                cmdSeg.Parameters.AddWithValue("@Tipo", If(Tipo, ""))
                cmdSeg.Parameters.AddWithValue("@Actividad", If(Actividad, ""))
                cnnBDSeg.Open()
                cmdSeg.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox("No se pudo registrar la seguridad: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
