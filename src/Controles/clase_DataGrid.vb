''' <summary>
''' Rejilla (DataGrid) de las formas. Su renglon actual es la posicion de su CurrencyManager, como lo define
''' .NET: -1 sin renglones, y asignarlo solo mueve esa posicion. La DataGrid de Mono lo toma de su celda
''' actual (0 sin renglones) y, de solo lectura sin renglones, edita al recibir el foco o una tecla un
''' renglon que no tiene (IndexOutOfRangeException en DataGrid.Edit): sin renglones no hay nada que editar.
''' Una rejilla oculta (sin handle) de Mono no acepta mover su celda actual: se le crea el handle antes.
''' </summary>
Public Class clase_DataGrid
    Inherits System.Windows.Forms.DataGrid

    ''' <summary>
    ''' Asignado desde otro hilo (el DoWork de un BackgroundWorker) se mueve en el hilo de la ventana: la de Mono,
    ''' al desplazarse a la celda desde otro hilo, espera en X11 un evento que consume el hilo de la ventana.
    ''' </summary>
    Public Shadows Property CurrentRowIndex() As Integer
        Get
            If ListManager Is Nothing Then Return -1
            Return ListManager.Position
        End Get
        Set(ByVal value As Integer)
            If Not IsHandleCreated Then CreateHandle()
            ListManager.Position = value
            If InvokeRequired Then Invoke(Sub() ListManager.Position = value) Else ListManager.Position = value
        End Set
    End Property

    ''' <summary>
    ''' Asignar de nuevo la misma fuente, despues de vaciar y llenar su tabla, vuelve a leer sus renglones
    ''' (en .NET la rejilla los sigue sola; la de Mono conserva los de antes de vaciarla).
    ''' Una fuente nueva no conserva renglones seleccionados (Select): la de Mono los conserva y, con menos
    ''' renglones, los busca fuera de su arreglo al limpiar la seleccion (IndexOutOfRangeException en InvalidateSelection).
    ''' </summary>
    Public Shadows Property DataSource() As Object
        Get
            Return MyBase.DataSource
        End Get
        Set(ByVal value As Object)
            If value IsNot Nothing AndAlso value Is MyBase.DataSource AndAlso ListManager IsNot Nothing Then
                If Not IsHandleCreated Then CreateHandle()
                ListManager.Refresh()
            Else
                ResetSelection()
                MyBase.DataSource = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Estilos de la rejilla. Agregar un estilo que ya tiene no hace nada, como en .NET; la coleccion de Mono
    ''' lo rechaza por tener ya un estilo con ese MappingName (ArgumentException).
    ''' </summary>
    Public Shadows ReadOnly Property TableStyles() As clase_DataGridEstilos
        Get
            Return New clase_DataGridEstilos(MyBase.TableStyles)
        End Get
    End Property

    Private Function SinRenglones() As Boolean
        Return [ReadOnly] AndAlso ListManager IsNot Nothing AndAlso ListManager.Count = 0
    End Function

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        If Not SinRenglones() Then MyBase.OnEnter(e)
    End Sub

    ''' <summary>
    ''' Un clic en un renglon lo hace el actual. La de Mono deja de mover su celda actual en cuanto moverla falla una
    ''' vez (al agregar el primer renglon a su lista vacia ya enlazada aun no lo tiene): se mueve entonces la posicion.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        Dim hti = HitTest(e.X, e.Y)
        MyBase.OnMouseDown(e)
        If (hti.Type = HitTestType.Cell OrElse hti.Type = HitTestType.RowHeader) AndAlso CurrentCell.RowNumber <> hti.Row Then CurrentRowIndex = hti.Row
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If SinRenglones() Then Return False
        Return MyBase.ProcessDialogKey(keyData)
    End Function
End Class

Public Class clase_DataGridEstilos
    Private ReadOnly colEstilos As GridTableStylesCollection

    Friend Sub New(ByVal col As GridTableStylesCollection)
        colEstilos = col
    End Sub

    Default Public ReadOnly Property Item(ByVal intI As Integer) As DataGridTableStyle
        Get
            Return colEstilos(intI)
        End Get
    End Property

    Public Sub Add(ByVal estilo As DataGridTableStyle)
        If Not colEstilos.Contains(estilo) Then colEstilos.Add(estilo)
    End Sub

    Public Sub AddRange(ByVal estilos() As DataGridTableStyle)
        For Each estilo In estilos : Add(estilo) : Next
    End Sub
End Class
