Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Strings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("EvsaZa.AgenteTrazador.Strings", GetType(Strings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  ricerche di risorse eseguite utilizzando questa classe di risorse fortemente tipizzata.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Agente activo.
        '''</summary>
        Friend Shared ReadOnly Property agente_activo() As String
            Get
                Return ResourceManager.GetString("agente_activo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Agente inactivo.
        '''</summary>
        Friend Shared ReadOnly Property agente_inactivo() As String
            Get
                Return ResourceManager.GetString("agente_inactivo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Alemán.
        '''</summary>
        Friend Shared ReadOnly Property aleman() As String
            Get
                Return ResourceManager.GetString("aleman", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Alturas.
        '''</summary>
        Friend Shared ReadOnly Property alturas() As String
            Get
                Return ResourceManager.GetString("alturas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Arranque manual.
        '''</summary>
        Friend Shared ReadOnly Property arranque_manual() As String
            Get
                Return ResourceManager.GetString("arranque_manual", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Guardado correctamente.
        '''</summary>
        Friend Shared ReadOnly Property aviso_guardado_correctamente() As String
            Get
                Return ResourceManager.GetString("aviso_guardado_correctamente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Campo modificado no válido en lectura.
        '''</summary>
        Friend Shared ReadOnly Property aviso_modificacion_lectura() As String
            Get
                Return ResourceManager.GetString("aviso_modificacion_lectura", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a El puerto actual está cerrado.
        '''</summary>
        Friend Shared ReadOnly Property aviso_puerto_cerrado() As String
            Get
                Return ResourceManager.GetString("aviso_puerto_cerrado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Campos Por Defecto son obligatorios.
        '''</summary>
        Friend Shared ReadOnly Property aviso_referencia_lectura() As String
            Get
                Return ResourceManager.GetString("aviso_referencia_lectura", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a En caso de cambio de puerto COM, es necesario reiniciar el ELRELIX.
        '''</summary>
        Friend Shared ReadOnly Property aviso_reinicio_elrelix() As String
            Get
                Return ResourceManager.GetString("aviso_reinicio_elrelix", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Bits de datos.
        '''</summary>
        Friend Shared ReadOnly Property bits_de_datos() As String
            Get
                Return ResourceManager.GetString("bits_de_datos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Bits de stop.
        '''</summary>
        Friend Shared ReadOnly Property bits_de_stop() As String
            Get
                Return ResourceManager.GetString("bits_de_stop", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Guardado correctamente; en caso de error, mande por favor esta calibración.
        '''</summary>
        Friend Shared ReadOnly Property calibracion_guardada_correctamente() As String
            Get
                Return ResourceManager.GetString("calibracion_guardada_correctamente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Configuración grabada correctamente.
        '''</summary>
        Friend Shared ReadOnly Property configuracion_guardada_correctamente() As String
            Get
                Return ResourceManager.GetString("configuracion_guardada_correctamente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Parametros de Velocidad, Bits de Datos, Bits de Stop y Paridad correctamente  actualizados en el establecimiento de lectura.
        '''</summary>
        Friend Shared ReadOnly Property confirmacion_parametros_trazador_escojido() As String
            Get
                Return ResourceManager.GetString("confirmacion_parametros_trazador_escojido", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Salvando la configuración se eliminan todos los datos. ¿Desea continuar?.
        '''</summary>
        Friend Shared ReadOnly Property confirmacion_salida_y_borradura() As String
            Get
                Return ResourceManager.GetString("confirmacion_salida_y_borradura", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Datos.
        '''</summary>
        Friend Shared ReadOnly Property datos() As String
            Get
                Return ResourceManager.GetString("datos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Detalle de lectura.
        '''</summary>
        Friend Shared ReadOnly Property detalle_lectura() As String
            Get
                Return ResourceManager.GetString("detalle_lectura", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error en la apertura de la base de datos del establecimiento.
        '''</summary>
        Friend Shared ReadOnly Property error_abriendo_bd() As String
            Get
                Return ResourceManager.GetString("error_abriendo_bd", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a  Error en el acceso a la base de datos del establecimiento:.
        '''</summary>
        Friend Shared ReadOnly Property error_acceso_bd() As String
            Get
                Return ResourceManager.GetString("error_acceso_bd", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a La base de datos está cerrada.
        '''</summary>
        Friend Shared ReadOnly Property error_bd_cerrada() As String
            Get
                Return ResourceManager.GetString("error_bd_cerrada", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a La base de datos no existe.
        '''</summary>
        Friend Shared ReadOnly Property error_bd_no_existe() As String
            Get
                Return ResourceManager.GetString("error_bd_no_existe", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a La clave es Indefinida.
        '''</summary>
        Friend Shared ReadOnly Property error_calibracion_password_indefinida() As String
            Get
                Return ResourceManager.GetString("error_calibracion_password_indefinida", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a El usuario es Indefinido.
        '''</summary>
        Friend Shared ReadOnly Property error_calibracion_usuario_indefinido() As String
            Get
                Return ResourceManager.GetString("error_calibracion_usuario_indefinido", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a  El usuario está mal puesto.
        '''</summary>
        Friend Shared ReadOnly Property error_calibracion_usuario_mal_puesto() As String
            Get
                Return ResourceManager.GetString("error_calibracion_usuario_mal_puesto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a  Error en el sistema de configuración.
        '''</summary>
        Friend Shared ReadOnly Property error_configuracion() As String
            Get
                Return ResourceManager.GetString("error_configuracion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a  Error en el sistema de grabación de configuración del trazador. No esta conectado.
        '''</summary>
        Friend Shared ReadOnly Property error_configuracion_grabacion() As String
            Get
                Return ResourceManager.GetString("error_configuracion_grabacion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Puede que la Configuración del trazador no haya enviado canal de comunicación. Verifique los parámetros o su conexión.
        '''</summary>
        Friend Shared ReadOnly Property error_configuracion_lectura() As String
            Get
                Return ResourceManager.GetString("error_configuracion_lectura", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error en la consulta a la base de datos del establecimiento:.
        '''</summary>
        Friend Shared ReadOnly Property error_consulta_bd() As String
            Get
                Return ResourceManager.GetString("error_consulta_bd", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a No se guardara la calibración, la diferencia de Perimetro es mayor a 2% en ambos ojos.
        '''</summary>
        Friend Shared ReadOnly Property error_Diferencia_Perimetro() As String
            Get
                Return ResourceManager.GetString("error_Diferencia_Perimetro", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error en el envio de la calibración.
        '''</summary>
        Friend Shared ReadOnly Property error_envio_calibracion() As String
            Get
                Return ResourceManager.GetString("error_envio_calibracion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error en el protocolo.
        '''</summary>
        Friend Shared ReadOnly Property error_protocolo() As String
            Get
                Return ResourceManager.GetString("error_protocolo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a No está conectado el puerto.
        '''</summary>
        Friend Shared ReadOnly Property error_puerto_cambiado() As String
            Get
                Return ResourceManager.GetString("error_puerto_cambiado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Ningún puerto COM disponible:.
        '''</summary>
        Friend Shared ReadOnly Property error_puerto_ningun_disponible() As String
            Get
                Return ResourceManager.GetString("error_puerto_ningun_disponible", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a El puerto no existe.
        '''</summary>
        Friend Shared ReadOnly Property error_puerto_no_existe() As String
            Get
                Return ResourceManager.GetString("error_puerto_no_existe", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a El puerto de comunicaciones está ocupado.
        '''</summary>
        Friend Shared ReadOnly Property error_puerto_ocupado() As String
            Get
                Return ResourceManager.GetString("error_puerto_ocupado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error de recepción del puerto: Buffer lleno.
        '''</summary>
        Friend Shared ReadOnly Property error_recibido_puerto_buffer_lleno() As String
            Get
                Return ResourceManager.GetString("error_recibido_puerto_buffer_lleno", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error de recepción en el puerto de comunicaciones: Desbordamiento.
        '''</summary>
        Friend Shared ReadOnly Property error_recibido_puerto_desbordamiento() As String
            Get
                Return ResourceManager.GetString("error_recibido_puerto_desbordamiento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error de recepción en el puerto: paridad.
        '''</summary>
        Friend Shared ReadOnly Property error_recibido_puerto_paridad() As String
            Get
                Return ResourceManager.GetString("error_recibido_puerto_paridad", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error de recepción en el puerto: Se excedió el máximo permitido.
        '''</summary>
        Friend Shared ReadOnly Property error_recibido_puerto_saturacion_buffer() As String
            Get
                Return ResourceManager.GetString("error_recibido_puerto_saturacion_buffer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error de recepción en el puerto: Trama.
        '''</summary>
        Friend Shared ReadOnly Property error_recibido_puerto_trama() As String
            Get
                Return ResourceManager.GetString("error_recibido_puerto_trama", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a  Error en el sistema de trazador.
        '''</summary>
        Friend Shared ReadOnly Property error_trazador() As String
            Get
                Return ResourceManager.GetString("error_trazador", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Falta grabar la Marca, Modelo o Version del trazador.
        '''</summary>
        Friend Shared ReadOnly Property error_trazador_falta_de_datos() As String
            Get
                Return ResourceManager.GetString("error_trazador_falta_de_datos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error al recuperar la instancia del objeto Trazador.
        '''</summary>
        Friend Shared ReadOnly Property error_trazador_instancia() As String
            Get
                Return ResourceManager.GetString("error_trazador_instancia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error en la resolución del trazador.
        '''</summary>
        Friend Shared ReadOnly Property error_trazador_resolucion() As String
            Get
                Return ResourceManager.GetString("error_trazador_resolucion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Español.
        '''</summary>
        Friend Shared ReadOnly Property espanol() As String
            Get
                Return ResourceManager.GetString("espanol", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Francés.
        '''</summary>
        Friend Shared ReadOnly Property frances() As String
            Get
                Return ResourceManager.GetString("frances", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Grados.
        '''</summary>
        Friend Shared ReadOnly Property grados() As String
            Get
                Return ResourceManager.GetString("grados", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Hora.
        '''</summary>
        Friend Shared ReadOnly Property hora() As String
            Get
                Return ResourceManager.GetString("hora", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Error al enviar el comando al Trazador - ELRELIX no comunicará con el indonet.
        '''</summary>
        Friend Shared ReadOnly Property ELRELIX_no_comunicara() As String
            Get
                Return ResourceManager.GetString("ELRELIX_no_comunicara", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Inglés.
        '''</summary>
        Friend Shared ReadOnly Property ingles() As String
            Get
                Return ResourceManager.GetString("ingles", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Lectura guardada correctamente.
        '''</summary>
        Friend Shared ReadOnly Property lectura_guardada_correctamente() As String
            Get
                Return ResourceManager.GetString("lectura_guardada_correctamente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Lecturas.
        '''</summary>
        Friend Shared ReadOnly Property lecturas() As String
            Get
                Return ResourceManager.GetString("lecturas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Ninguna lectura por hacer Calibración.
        '''</summary>
        Friend Shared ReadOnly Property ninguna_lectura_orden_calibracion() As String
            Get
                Return ResourceManager.GetString("ninguna_lectura_orden_calibracion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Orden de Calibración.
        '''</summary>
        Friend Shared ReadOnly Property orden_calibracion() As String
            Get
                Return ResourceManager.GetString("orden_calibracion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Orden de Calibración: {0} .
        '''</summary>
        Friend Shared ReadOnly Property orden_calibracion_numero() As String
            Get
                Return ResourceManager.GetString("orden_calibracion_numero", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Parametros de Velocidad, Bits de Datos, Bits de Stop y Paridad Escogidos:.
        '''</summary>
        Friend Shared ReadOnly Property parametros_trazador_escojido() As String
            Get
                Return ResourceManager.GetString("parametros_trazador_escojido", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Parámetros de Com.. Están por defecto... Configúrelos correctamente y vuelva a interrogar. Sila dirección de Calibración está Vacía: Puede que la configuración de INDONET no tenga canal de comunicación o... No ha configurado los parámetros para que pueda comunicar con el trazador..
        '''</summary>
        Friend Shared ReadOnly Property parametros_trazador_por_defecto() As String
            Get
                Return ResourceManager.GetString("parametros_trazador_por_defecto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Paridad.
        '''</summary>
        Friend Shared ReadOnly Property paridad() As String
            Get
                Return ResourceManager.GetString("paridad", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Perímetro DD.
        '''</summary>
        Friend Shared ReadOnly Property perimetro_OD() As String
            Get
                Return ResourceManager.GetString("perimetro_OD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Perímetro DI.
        '''</summary>
        Friend Shared ReadOnly Property perimetro_OI() As String
            Get
                Return ResourceManager.GetString("perimetro_OI", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Petición de Código de Borradura.
        '''</summary>
        Friend Shared ReadOnly Property petición_codigo_borradura() As String
            Get
                Return ResourceManager.GetString("petición_codigo_borradura", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a  Petición de ID {0} del trazador recibio y respondida: {1}.
        '''</summary>
        Friend Shared ReadOnly Property peticion_ID_respondida() As String
            Get
                Return ResourceManager.GetString("peticion_ID_respondida", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Petición recibida y respondida: {0}.
        '''</summary>
        Friend Shared ReadOnly Property peticion_respondida() As String
            Get
                Return ResourceManager.GetString("peticion_respondida", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Portugués.
        '''</summary>
        Friend Shared ReadOnly Property portugues() As String
            Get
                Return ResourceManager.GetString("portugues", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a El puerto de Comunicaciones ha cambiado. Quieres continuar.
        '''</summary>
        Friend Shared ReadOnly Property pregunta_cambio_port() As String
            Get
                Return ResourceManager.GetString("pregunta_cambio_port", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Puerto abierto sin error con ElreLix y Trazador.
        '''</summary>
        Friend Shared ReadOnly Property puerto_abierto() As String
            Get
                Return ResourceManager.GetString("puerto_abierto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Puerto COM cerrado.
        '''</summary>
        Friend Shared ReadOnly Property puerto_cerrado() As String
            Get
                Return ResourceManager.GetString("puerto_cerrado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Radios.
        '''</summary>
        Friend Shared ReadOnly Property radios() As String
            Get
                Return ResourceManager.GetString("radios", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Ruso.
        '''</summary>
        Friend Shared ReadOnly Property ruso() As String
            Get
                Return ResourceManager.GetString("ruso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a ¿Esta seguro de querer salir?.
        '''</summary>
        Friend Shared ReadOnly Property salida_del_programa() As String
            Get
                Return ResourceManager.GetString("salida_del_programa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Introduzca el Código del Cliente.
        '''</summary>
        Friend Shared ReadOnly Property tooltip_codigo_cliente() As String
            Get
                Return ResourceManager.GetString("tooltip_codigo_cliente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a ¿Sabía usted que...?.
        '''</summary>
        Friend Shared ReadOnly Property tooltip_titulo_atencion() As String
            Get
                Return ResourceManager.GetString("tooltip_titulo_atencion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Trazador.
        '''</summary>
        Friend Shared ReadOnly Property trazador() As String
            Get
                Return ResourceManager.GetString("trazador", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Velocidad.
        '''</summary>
        Friend Shared ReadOnly Property velocidad() As String
            Get
                Return ResourceManager.GetString("velocidad", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Ver opciones.
        '''</summary>
        Friend Shared ReadOnly Property ver_opciones() As String
            Get
                Return ResourceManager.GetString("ver_opciones", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Versión del Elrelix.
        '''</summary>
        Friend Shared ReadOnly Property version_oma() As String
            Get
                Return ResourceManager.GetString("version_oma", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
