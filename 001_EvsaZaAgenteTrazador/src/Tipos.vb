''' <summary>
''' What the closing of the main window is to do.
''' </summary>
Public Enum eSalidaAplicacion
    eNOSalir
    eConfirmacion
    eNOConfirmacion
    eCerrarAgenteYBorrarBBDD
End Enum

''' <summary>
''' The UI-thread writers that the port and socket handlers hand their text to.
''' </summary>
Public Delegate Sub EscribeLectura(ByVal texto As String)
Public Delegate Sub EscribeRespuesta(ByVal texto As String)
Public Delegate Sub EscribeClausura(ByVal texto As String)
Public Delegate Sub ReinicioEstructuras()
Public Delegate Sub LimpiarPantalla()
